// Stand-in for the DTS package runtime (there is no COM here): the package object behind
// DTS.Package2 (New DTS.Package2 creates one through the CoClass attribute). It loads and saves
// packages in the text format of PackageFile.cs; "SQL Server" storage is the package folder
// <folder of servers>/<server name>/, the folder of servers named by the environment variable
// DTS_SERVERS, which the SQL Server stand-in lists from. Without the trusted-connection flag, a load
// or save first logs in to the named server with the given login, and fails as the server refuses it.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.IO;
using System.Runtime.InteropServices;

namespace DTS
{
    public class Package2Class : Package2
    {
        private const string PasswordMessage = "Cannot load encrypted package without a password.";

        // The package's own properties, and the header lines that stand for them in the file.
        private static readonly string[] Own = { "Name", "PackageID", "VersionID", "CreationDate", "Description" };
        private static readonly string[] Keys = { "Package", "PackageID", "VersionID", "CreationDate", "Description" };

        private PackageObject package;
        private ConnectionList connections;
        private TaskList tasks;
        private GlobalVariableList globalVariables;
        private StepList steps;
        private string owner, ownerPassword;

        public Package2Class()
        {
            Clear();
        }

        public string Name { get { return package.Name; } }
        public Properties Properties { get { return package.Props; } }
        public Connections Connections { get { return connections; } }
        public Tasks Tasks { get { return tasks; } }
        public GlobalVariables GlobalVariables { get { return globalVariables; } }
        public Steps Steps { get { return steps; } }

        public void LoadFromStorageFile(string UNCFile, string Password, string PackageID, string VersionID, string Name, ref object pVarPersistStgOfHost)
        {
            var file = PackageFile.Read(UNCFile);
            if (!Holds(file, PackageID, VersionID, Name)) throw new COMException("The file " + UNCFile + " holds no such package.");
            Load(file, Password);
        }

        /// <summary>Loads the package of that id (and version), or else of that name, from the server's folder.</summary>
        public void LoadFromSQLServer(string ServerName, string ServerUserName, string ServerPassword, DTSSQLServerStorageFlags Flags, string PackagePassword, string PackageGuid, string PackageVersionGuid, string PackageName, ref object pVarPersistStgOfHost)
        {
            LogIn(ServerName, ServerUserName, ServerPassword, Flags);
            foreach (string path in PackagePaths(ServerName))
            {
                var file = PackageFile.Read(path);
                if (PackageGuid != "" ? Holds(file, PackageGuid, PackageVersionGuid, "") : Holds(file, "", "", PackageName))
                {
                    Load(file, PackagePassword);
                    return;
                }
            }
            throw new COMException("Package " + PackageName + " was not found on " + ServerName + ".");
        }

        /// <summary>
        /// The OperatorPassword argument is ignored and no operator password is kept, whereas DTS
        /// stores one so the package can be opened to run with it; the file written is text, not
        /// the structured storage file DTS writes.
        /// </summary>
        public void SaveToStorageFile(string UNCFile, string OwnerPassword, string OperatorPassword, ref object pVarPersistStgOfHost, bool bReusePasswords)
        {
            Save(UNCFile, bReusePasswords ? ownerPassword : OwnerPassword);
        }

        /// <summary>Writes "name.dts" into the server's folder, in place of the file that held a package of this name.</summary>
        public void SaveToSQLServer(string ServerName, string ServerUserName, string ServerPassword, DTSSQLServerStorageFlags Flags, string PackageOwnerPassword, string PackageOperatorPassword, string PackageCategoryID, ref object pVarPersistStgOfHost, bool bReusePasswords)
        {
            // PackageOperatorPassword is ignored and no operator password is stored, whereas DTS
            // saves one with the package.
            LogIn(ServerName, ServerUserName, ServerPassword, Flags);
            string[] old = PackagePaths(ServerName);
            string target = Path.Combine(ServerFolder(ServerName), Name + ".dts");
            Save(target, bReusePasswords ? ownerPassword : PackageOwnerPassword);
            foreach (string path in old)
                if (path != target && Same(PackageFile.Header(PackageFile.Read(path), "Package"), Name)) File.Delete(path);
        }

        private void Clear()
        {
            package = new PackageObject(this, "");
            for (int i = 1; i < Own.Length; i++) package.Set(Own[i], "");
            connections = new ConnectionList(this);
            tasks = new TaskList(this);
            globalVariables = new GlobalVariableList(this);
            steps = new StepList(this);
            owner = "";
            ownerPassword = "";
        }

        private void Load(List<PropertyObject> file, string password)
        {
            Clear();
            string filePassword = PackageFile.Header(file, "OwnerPassword");
            // Only the owner password opens a protected package in this stub; DTS also accepts the
            // operator password, which gives run-only access.
            if (filePassword != "" && filePassword != password) throw new COMException(PasswordMessage);
            foreach (PropertyObject line in file)
            {
                int own = Array.IndexOf(Keys, line.Name);
                if (own >= 0) package.Set(Own[own], Convert.ToString(line.Value));
                else if (line.Name == "Owner") owner = Convert.ToString(line.Value);
                else if (line.Name == "OwnerPassword") ownerPassword = filePassword;
                else if (line.Name == "Connection") connections.Add(Fill(new ConnectionObject(connections, Convert.ToString(line.Value)), line));
                else if (line.Name == "Task") tasks.Add(Fill(new TaskObject(tasks, Convert.ToString(line.Value)), line));
                else if (line.Name == "GlobalVariable") globalVariables.Add(Fill(new GlobalVariableObject(globalVariables, Convert.ToString(line.Value)), line));
                else if (line.Name == "Step") steps.Add(Fill(new StepObject(steps, Convert.ToString(line.Value)), line));
                else package.Props.Add(line);
            }
        }

        private static T Fill<T>(T o, PropertyObject line) where T : PackageObject
        {
            if (line.Nested != null) foreach (Property p in line.Nested) o.Props.Add(p);
            return o;
        }

        private void Save(string path, string password)
        {
            using (var w = new StreamWriter(path))
            {
                for (int i = 0; i < Own.Length; i++) PackageFile.Write(w, Keys[i], package.Text(Own[i]), 0);
                if (owner != "") PackageFile.Write(w, "Owner", owner, 0);
                if (password != "") PackageFile.Write(w, "OwnerPassword", password, 0);
                foreach (Property p in package.Props)
                    if (Array.IndexOf(Own, p.Name) < 0) PackageFile.Write(w, p, 0);
                Write(w, "Connection", connections);
                Write(w, "Task", tasks);
                Write(w, "GlobalVariable", globalVariables);
                Write(w, "Step", steps);
            }
        }

        private static void Write(TextWriter w, string kind, System.Collections.IEnumerable objects)
        {
            foreach (PackageObject o in objects)
            {
                w.WriteLine();
                PackageFile.Write(w, kind, o.Name, 0);
                foreach (Property p in o.Props)
                    if (p.Name != "Name") PackageFile.Write(w, p, 1);
            }
        }

        private static bool Holds(List<PropertyObject> file, string id, string versionId, string name)
        {
            return (id == "" || Same(PackageFile.Header(file, "PackageID"), id))
                && (versionId == "" || Same(PackageFile.Header(file, "VersionID"), versionId))
                && (name == "" || Same(PackageFile.Header(file, "Package"), name));
        }

        /// <summary>Ids compare as GUIDs (any case, braces or not), names without regard to case.</summary>
        private static bool Same(string a, string b)
        {
            Guid x, y;
            if (Guid.TryParse(a, out x) && Guid.TryParse(b, out y)) return x == y;
            return string.Equals(a, b, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>The trusted connection stands for the Windows login, which can't be checked here.</summary>
        private static void LogIn(string serverName, string userName, string password, DTSSQLServerStorageFlags flags)
        {
            if (flags == DTSSQLServerStorageFlags.DTSSQLStgFlag_UseTrustedConnection) return;
            var login = new SqlConnectionStringBuilder { DataSource = serverName, InitialCatalog = "msdb", UserID = userName, Password = password };
            using (var connection = new SqlConnection(login.ConnectionString)) connection.Open();
        }

        private static string ServerFolder(string serverName)
        {
            string servers = Environment.GetEnvironmentVariable("DTS_SERVERS");
            if (string.IsNullOrEmpty(servers)) throw new COMException("DTS_SERVERS names no folder of servers.");
            string folder = Path.Combine(servers, serverName);
            if (!Directory.Exists(folder)) throw new COMException("SQL Server " + serverName + " does not exist: no folder " + folder + ".");
            return folder;
        }

        private static string[] PackagePaths(string serverName)
        {
            string[] paths = Directory.GetFiles(ServerFolder(serverName), "*.dts");
            Array.Sort(paths, StringComparer.Ordinal);
            return paths;
        }
    }
}
