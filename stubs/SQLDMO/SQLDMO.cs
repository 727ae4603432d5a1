// Stand-in for SQL-DMO, with only what the server scan uses: Application.ListAvailableSQLServers
// asks the SQL Server browser port (UDP 1434) on this machine ("localhost") and returns the name of
// each server that answers within a short time, as a one-based NameList. It does not search the
// network; with no answer the list is empty.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Runtime.CompilerServices;
using System.Text;

namespace SQLDMO
{
    public interface Application
    {
        NameList ListAvailableSQLServers();
    }

    public class ApplicationClass : Application
    {
        public NameList ListAvailableSQLServers()
        {
            var names = new List<string>();
            using (var udp = new UdpClient(AddressFamily.InterNetwork))
            {
                udp.Client.ReceiveTimeout = 1000;
                udp.Send(new byte[] { 3 }, 1, "localhost", 1434);    // CLNT_UCAST_EX
                try
                {
                    while (true)
                    {
                        var from = new IPEndPoint(IPAddress.Any, 0);
                        byte[] reply = udp.Receive(ref from);
                        if (reply.Length < 3 || reply[0] != 5) continue;   // SVR_RESP
                        // "ServerName;X;InstanceName;Y;...;;" once for each instance.
                        string text = Encoding.ASCII.GetString(reply, 3, Math.Min(reply.Length - 3, reply[1] | reply[2] << 8));
                        foreach (string instance in text.Split(new[] { ";;" }, StringSplitOptions.RemoveEmptyEntries))
                        {
                            string[] f = instance.Split(';');
                            var values = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                            for (int i = 0; i + 1 < f.Length; i += 2) values[f[i]] = f[i + 1];
                            if (!values.ContainsKey("ServerName")) continue;
                            string name = values["ServerName"];
                            if (values.ContainsKey("InstanceName") && !values["InstanceName"].Equals("MSSQLSERVER", StringComparison.OrdinalIgnoreCase))
                                name += "\\" + values["InstanceName"];
                            if (!names.Contains(name, StringComparer.OrdinalIgnoreCase)) names.Add(name);
                        }
                    }
                }
                catch (SocketException) { }     // timed out, or nothing listens there
            }
            return new NameList(names);
        }
    }

    public class NameList
    {
        private readonly List<string> names;

        public NameList(List<string> names)
        {
            this.names = names;
        }

        public int Count
        {
            get { return names.Count; }
        }

        // One-based, as in SQL-DMO.
        [IndexerName("Item")]
        public string this[int index]
        {
            get { return names[index - 1]; }
        }
    }
}
