// Stand-in for the maker's usage-report service. The program reports each start (Usage) and each
// unlock (Register); here nothing is sent anywhere: each report is appended as one line to
// usage.log in the user's local application data folder (DTSPowerSearch/usage.log).
using System;
using System.IO;

public enum TrackerMode
{
    Usage,
    Register
}

public static class Tracker
{
    public static void Track(TrackerMode mode)
    {
        string folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "DTSPowerSearch");
        Directory.CreateDirectory(folder);
        File.AppendAllText(Path.Combine(folder, "usage.log"),
            DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " " + mode + Environment.NewLine);
    }
}
