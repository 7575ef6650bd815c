// Starts the SQL Server stand-in (stubs/SqlServer) on a free loopback port with a fresh data folder,
// for the tests that go through the program's own data code.
using System;
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using Xunit;

// Mono can crash when several test threads load assemblies at once at start-up: the tests run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Palladium.Tests
{
    /// <summary>
    /// xUnit builds one instance for the "SqlServer" collection and disposes it after the last
    /// class in it. The constructor returns only once the server accepts TCP connections on Port.
    /// </summary>
    public sealed class SqlServerFixture : IDisposable
    {
        /// <summary>
        /// Given to the server as its sa password and used again by ConnectionString, so the two
        /// always agree.
        /// </summary>
        public const string Password = "Palladium#1";
        /// <summary>
        /// Static counter shared by every fixture in the process. Interlocked keeps each database
        /// name unique, so the first CreateDatabase() call gives "paldbTest1".
        /// </summary>
        static int _databases;
        readonly Process _process;
        readonly string _dataFolder;
        /// <summary>
        /// Both output streams append here from their own threads, hence the lock in the handlers
        /// and in Log.
        /// </summary>
        readonly StringBuilder _log = new StringBuilder();

        public int Port { get; }

        public SqlServerFixture()
        {
            string dll = FindServer();
            Port = FreePort();
            // A new GUID folder for each fixture, so no data carries over from an earlier run.
            _dataFolder = Path.Combine(Path.GetTempPath(), "sqlserver-standin-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(_dataFolder);
            var start = new ProcessStartInfo("dotnet", $"\"{dll}\" --port {Port} --data \"{_dataFolder}\" --sa-password \"{Password}\"")
            {
                UseShellExecute = false,
                RedirectStandardOutput = true,
                RedirectStandardError = true,
            };
            _process = Process.Start(start);
            // The handlers are attached before BeginOutputReadLine and BeginErrorReadLine start
            // reading, so early lines are not missed. The null Data at end of stream adds an empty
            // line.
            _process.OutputDataReceived += (s, e) => { lock (_log) _log.AppendLine(e.Data); };
            _process.ErrorDataReceived += (s, e) => { lock (_log) _log.AppendLine(e.Data); };
            _process.BeginOutputReadLine();
            _process.BeginErrorReadLine();
            // Polls every 100 ms for up to 60 seconds. A successful connect means the server is
            // listening.
            var until = DateTime.UtcNow.AddSeconds(60);
            while (true)
            {
                try
                {
                    using (var client = new TcpClient())
                    {
                        client.Connect(IPAddress.Loopback, Port);
                        break;
                    }
                }
                catch (SocketException)
                {
                    // Gives up at once if the process has exited instead of waiting out the full
                    // minute. The message includes the captured output.
                    if (_process.HasExited || DateTime.UtcNow > until)
                        throw new InvalidOperationException("The SQL Server stand-in did not start: " + Log);
                    Thread.Sleep(100);
                }
            }
        }

        /// <summary>What the stand-in wrote (its errors help when a test fails).</summary>
        public string Log { get { lock (_log) return _log.ToString(); } }

        /// <summary>
        /// "host,port" is the SqlClient form for a non-default port.
        /// </summary>
        public string ConnectionString(string database) =>
            $"Data Source=127.0.0.1,{Port};Initial Catalog={database};User ID=sa;Password={Password}";

        /// <summary>Creates an empty database and returns the connection string that opens it.</summary>
        public string CreateDatabase(string prefix = "paldbTest")
        {
            // With the default prefix, the second call names the database "paldbTest2".
            string name = prefix + Interlocked.Increment(ref _databases);
            // The CREATE runs through master because the new database does not exist yet.
            using (var connection = new SqlConnection(ConnectionString("master")))
            using (var command = new SqlCommand("CREATE DATABASE [" + name + "]", connection))
            {
                connection.Open();
                command.ExecuteNonQuery();
            }
            return ConnectionString(name);
        }

        /// <summary>
        /// Looks only in folders whose name starts with "net" under stubs/SqlServer/bin. When
        /// several builds exist, the most recently written SqlServer.dll wins.
        /// </summary>
        static string FindServer()
        {
            for (var dir = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory); dir != null; dir = dir.Parent)
            {
                var bin = new DirectoryInfo(Path.Combine(dir.FullName, "stubs", "SqlServer", "bin"));
                if (!bin.Exists) continue;
                var dll = bin.GetFiles("SqlServer.dll", SearchOption.AllDirectories)
                    .Where(f => f.Directory.Name.StartsWith("net")).OrderByDescending(f => f.LastWriteTimeUtc).FirstOrDefault();
                if (dll != null) return dll.FullName;
            }
            throw new FileNotFoundException("stubs/SqlServer is not built (dotnet build stubs/SqlServer/SqlServer.csproj).");
        }

        /// <summary>
        /// Port 0 lets the OS choose a free loopback port. The listener is stopped so the server
        /// process can bind that port itself.
        /// </summary>
        static int FreePort()
        {
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            int port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            return port;
        }

        public void Dispose()
        {
            // Pooled connections are cleared before the process is killed.
            SqlConnection.ClearAllPools();
            try
            {
                // InvalidOperationException is swallowed so that a process already gone does not
                // fail disposal.
                if (!_process.HasExited) _process.Kill();
                _process.WaitForExit(10000);
            }
            catch (InvalidOperationException) { }
            // Deleting the data folder is best effort: a locked file leaves the folder in place
            // without failing the run.
            try { Directory.Delete(_dataFolder, true); } catch (IOException) { } catch (UnauthorizedAccessException) { }
        }
    }

    /// <summary>Test classes marked [Collection("SqlServer")] share one running stand-in.</summary>
    [CollectionDefinition("SqlServer")]
    public sealed class SqlServerCollection : ICollectionFixture<SqlServerFixture>
    {
    }
}
