// Stand-in for Microsoft SQL Server: speaks TDS on 127.0.0.1 and runs the work on SQLite.
// Usage: SqlServer <port> <database-file> <db-folder>
using System.Net;
using System.Net.Sockets;
using System.Text.RegularExpressions;

int port = int.Parse(args[0]);
string file = Path.GetFullPath(args[1]), folder = args[2];
if (!File.Exists(file))
{
    using var s = new Session(file);
    s.Out = new Tds(null, s);
    foreach (var f in Directory.GetFiles(folder, "*.sql").OrderBy(x => Path.GetFileName(x), StringComparer.Ordinal))
        foreach (var batch in Regex.Split(File.ReadAllText(f), @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
        {
            if (batch.Trim() == "") continue;
            s.Out.Clear();
            s.RunBatch(batch, null);
            foreach (var e in s.Out.Errors) Console.Error.WriteLine(Path.GetFileName(f) + ": " + e + "\n  in: " + batch.Trim().Split('\n')[0]);
        }
}
var listener = new TcpListener(IPAddress.Loopback, port);
listener.Start();
Console.WriteLine("listening on " + port);
while (true)
{
    var client = listener.AcceptTcpClient();
    client.NoDelay = true;
    new Thread(() =>
    {
        try { using var s = new Session(file); new Tds(client, s).Run(); }
        catch (Exception e) { Console.Error.WriteLine(e.Message); }
        finally { client.Close(); }
    }) { IsBackground = true }.Start();
}
