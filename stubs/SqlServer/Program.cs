// Stand-in for Microsoft SQL Server: the server program. It listens on 127.0.0.1 and keeps one
// SQLite file per database in its data folder.
//   dotnet SqlServer.dll [--port N] [--data DIR] [--sa-password P]
// Settings: SqlServer.json beside the program ({"Port":1433,"DataFolder":"data","Logins":{"sa":"..."}}),
// then the environment (SQLSERVER_PORT, SQLSERVER_DATA, SQLSERVER_SA_PASSWORD), then the arguments.
using System.Net;
using System.Net.Sockets;
using System.Text.Json;

namespace SqlServerStandIn;

sealed class Settings
{
    public int Port { get; set; } = 1433;
    public string DataFolder { get; set; } = "data";
    public Dictionary<string, string> Logins { get; set; } = new(StringComparer.OrdinalIgnoreCase);

    public static Settings Load(string[] args)
    {
        string file = Path.Combine(AppContext.BaseDirectory, "SqlServer.json");
        var s = File.Exists(file) ? JsonSerializer.Deserialize<Settings>(File.ReadAllText(file)) : new Settings();
        s.Logins = new Dictionary<string, string>(s.Logins ?? new(), StringComparer.OrdinalIgnoreCase);
        if (!Path.IsPathRooted(s.DataFolder)) s.DataFolder = Path.Combine(AppContext.BaseDirectory, s.DataFolder);
        string v;
        if ((v = Environment.GetEnvironmentVariable("SQLSERVER_PORT")) != null) s.Port = int.Parse(v);
        if ((v = Environment.GetEnvironmentVariable("SQLSERVER_DATA")) != null) s.DataFolder = Path.GetFullPath(v);
        if ((v = Environment.GetEnvironmentVariable("SQLSERVER_SA_PASSWORD")) != null) s.Logins["sa"] = v;
        for (int i = 0; i + 1 < args.Length; i += 2)
        {
            switch (args[i])
            {
                case "--port": s.Port = int.Parse(args[i + 1]); break;
                case "--data": s.DataFolder = Path.GetFullPath(args[i + 1]); break;
                case "--sa-password": s.Logins["sa"] = args[i + 1]; break;
                default: throw new ArgumentException("unknown option " + args[i]);
            }
        }
        return s;
    }
}

static class Program
{
    static int Main(string[] args)
    {
        var settings = Settings.Load(args);
        var server = new Server(settings);
        // Binds to the loopback address only, so no other machine can connect, whereas SQL Server
        // listens on whichever addresses its network configuration enables.
        var listener = new TcpListener(IPAddress.Loopback, settings.Port);
        listener.Start();
        Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1,{((IPEndPoint)listener.LocalEndpoint).Port}, data in {settings.DataFolder}");
        while (true)
        {
            var client = listener.AcceptTcpClient();
            client.NoDelay = true;
            var thread = new Thread(() => new Connection(server, client).Run()) { IsBackground = true };
            thread.Start();
        }
    }
}
