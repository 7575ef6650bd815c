// Stand-in for Microsoft SQL Server: the databases (one SQLite file each in the data folder) and
// the logins.
namespace SqlServerStandIn;

sealed class Server
{
    public readonly Settings Settings;
    public readonly string Name = Environment.MachineName;
    public readonly object Lock = new();
    int _nextSpid = 51;
    public readonly System.Collections.Concurrent.ConcurrentDictionary<int, Session> Sessions = new();

    public Server(Settings settings)
    {
        Settings = settings;
        Directory.CreateDirectory(settings.DataFolder);
        if (FindDatabase("master") == null) CreateDatabase("master");
    }

    public int NextSpid() { lock (Lock) return _nextSpid++; }

    public bool CheckLogin(string user, string password) =>
        Settings.Logins.TryGetValue(user ?? "", out var pw) && pw == password;

    /// <summary>The file of a database, found without regard to case, or null.</summary>
    public string FindDatabase(string name)
    {
        foreach (var f in Directory.GetFiles(Settings.DataFolder, "*.sqlite"))
            if (string.Equals(Path.GetFileNameWithoutExtension(f), name, StringComparison.OrdinalIgnoreCase)) return f;
        return null;
    }

    public IEnumerable<string> DatabaseFiles() =>
        Directory.GetFiles(Settings.DataFolder, "*.sqlite").OrderBy(f => Path.GetFileNameWithoutExtension(f).Equals("master", StringComparison.OrdinalIgnoreCase) ? 0 : 1).ThenBy(f => File.GetCreationTimeUtc(f)).ThenBy(f => f);

    public static string DatabaseName(string file) => Path.GetFileNameWithoutExtension(file);

    public void CreateDatabase(string name)
    {
        lock (Lock)
        {
            if (FindDatabase(name) != null) throw new SqlError(1801, $"Database '{name}' already exists. Choose a different database name.");
            // Names with characters a file name cannot hold fail with error 102, whereas SQL
            // Server accepts them in a delimited name.
            if (name.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 || name.Length == 0 || name.Length > 128) throw new SqlError(102, $"Incorrect syntax near '{name}'.", 15);
            string file = Path.Combine(Settings.DataFolder, name + ".sqlite");
            using var c = new Microsoft.Data.Sqlite.SqliteConnection("Data Source=" + file);
            c.Open();
            using var cmd = c.CreateCommand();
            cmd.CommandText = "PRAGMA journal_mode=WAL; CREATE TABLE IF NOT EXISTS __tsql_objects (name TEXT PRIMARY KEY COLLATE NOCASE, type TEXT, definition TEXT, created TEXT)";
            cmd.ExecuteNonQuery();
        }
    }

    public void DropDatabase(string name)
    {
        lock (Lock)
        {
            // Nothing here refuses to drop master or a database that other sessions have open,
            // whereas SQL Server refuses both.
            string file = FindDatabase(name) ?? throw new SqlError(3701, $"Cannot drop the database '{name}', because it does not exist or you do not have permission.", 11);
            Microsoft.Data.Sqlite.SqliteConnection.ClearAllPools();
            foreach (var f in new[] { file, file + "-wal", file + "-shm" })
                if (File.Exists(f)) File.Delete(f);
        }
    }
}
