// Stand-in for Microsoft SQL Server: one client connection (PRELOGIN, LOGIN7, SQL batches, RPC,
// transaction-manager requests, attention).
using System.Net.Sockets;
using System.Text;

namespace SqlServerStandIn;

/// <summary>
/// Reads TDS messages one at a time and answers each with one reply message. PRELOGIN, LOGIN7 and
/// attention are handled here. After a successful login the Session runs SQL batches, RPC calls,
/// transaction-manager requests and bulk rows, writing its tokens into the reply's TdsWriter. Any
/// other message before login ends the connection.
/// </summary>
sealed class Connection
{
    readonly Server _server;
    readonly TcpClient _client;
    readonly TdsChannel _channel;
    Session _session;
    uint _tdsVersion = 0x74000004;

    public Connection(Server server, TcpClient client)
    {
        _server = server; _client = client;
        _channel = new TdsChannel(client.GetStream());
    }

    public void Run()
    {
        try
        {
            while (_channel.ReadMessage(out byte type, out byte status, out byte[] payload, out int sid))
            {
                var w = new TdsWriter();
                switch (type)
                {
                    case PacketType.PreLogin: PreLogin(payload, w); break;
                    case PacketType.Login7: Login(payload, w); break;
                    case PacketType.Attention:
                        w.Done(TdsWriter.DoneToken, TdsWriter.DoneAttention, 0, 0);
                        break;
                    default:
                        if (_session == null) return;
                        if ((status & 0x08) != 0) _session.Reset();
                        _session.Out = w;
                        if (type == PacketType.SqlBatch)
                        {
                            var r = new TdsReader(payload);
                            r.SkipAllHeaders();
                            _session.RunBatch(Encoding.Unicode.GetString(payload, r.Pos, payload.Length - r.Pos));
                        }
                        else if (type == PacketType.Rpc) Rpc(payload);
                        else if (type == PacketType.TransactionManager) TransactionManager(payload);
                        else if (type == 7) _session.BulkLoad(payload);
                        else return;
                        break;
                }
                _channel.Send(PacketType.Reply, w.ToArray(), sid);
            }
        }
        catch (IOException) { }
        catch (SocketException) { }
        catch (Exception e) { Console.Error.WriteLine(e); }
        finally
        {
            _session?.Dispose();
            _client.Close();
        }
    }

    void PreLogin(byte[] p, TdsWriter w)
    {
        // MARS as the client asks for it
        byte mars = 0;
        for (int i = 0; i + 4 < p.Length && p[i] != 0xFF; i += 5)
            if (p[i] == 4) { int off = (p[i + 1] << 8) | p[i + 2]; if (off < p.Length) mars = p[off]; }
        // VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS
        byte[][] values = { new byte[] { 15, 0, 0x07, 0xD0, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[4], new byte[] { mars } };
        int offset = values.Length * 5 + 1;
        for (int i = 0; i < values.Length; i++)
        {
            w.Byte((byte)i); w.Byte((byte)(offset >> 8)); w.Byte((byte)offset);
            w.Byte((byte)(values[i].Length >> 8)); w.Byte((byte)values[i].Length);
            offset += values[i].Length;
        }
        w.Byte(0xFF);
        foreach (var v in values) w.Bytes(v);
    }

    void Login(byte[] p, TdsWriter w)
    {
        var r = new TdsReader(p);
        _tdsVersion = BitConverter.ToUInt32(p, 4);
        int packetSize = BitConverter.ToInt32(p, 8);
        string Field(int at) { int off = BitConverter.ToUInt16(p, at), len = BitConverter.ToUInt16(p, at + 2); return Encoding.Unicode.GetString(p, off, len * 2); }
        string host = Field(36), user = Field(40), app = Field(48), database = Field(68);
        int pwOff = BitConverter.ToUInt16(p, 44), pwLen = BitConverter.ToUInt16(p, 46);
        var pw = new byte[pwLen * 2];
        for (int i = 0; i < pw.Length; i++) { byte b = (byte)(p[pwOff + i] ^ 0xA5); pw[i] = (byte)((b << 4) | (b >> 4)); }
        string password = Encoding.Unicode.GetString(pw);
        if (!_server.CheckLogin(user, password))
        {
            w.Message(true, 18456, 1, 14, $"Login failed for user '{user}'.", _server.Name, "", 1);
            w.Done(TdsWriter.DoneToken, TdsWriter.DoneError, 0, 0);
            return;
        }
        if (string.IsNullOrEmpty(database)) database = "master";
        string file = _server.FindDatabase(database);
        if (file == null)
        {
            w.Message(true, 4060, 1, 11, $"Cannot open database \"{database}\" requested by the login. The login failed.", _server.Name, "", 1);
            w.Message(true, 18456, 1, 14, $"Login failed for user '{user}'.", _server.Name, "", 1);
            w.Done(TdsWriter.DoneToken, TdsWriter.DoneError, 0, 0);
            return;
        }
        _session = new Session(_server, user, host, app, database);
        _session.Kill = () => _client.Close();
        _session.Out = w;
        w.EnvChange(1, _session.Database, "master");
        w.Message(false, 5701, 2, 0, $"Changed database context to '{_session.Database}'.", _server.Name, "", 1);
        w.EnvChangeBytes(7, TdsWriter.Collation, Array.Empty<byte>());
        w.EnvChange(2, "us_english", "");
        w.Message(false, 5703, 1, 0, "Changed language setting to us_english.", _server.Name, "", 1);
        if (packetSize >= 512 && packetSize <= 32767)
        {
            w.EnvChange(4, packetSize.ToString(), _channel.PacketSize.ToString());
            _channel.PacketSize = packetSize;
        }
        w.LoginAck(_tdsVersion);
        w.Done(TdsWriter.DoneToken, 0, 0, 0);
    }

    void Rpc(byte[] p)
    {
        var r = new TdsReader(p);
        r.SkipAllHeaders();
        while (!r.AtEnd)
        {
            string name;
            int nameLen = r.UShort();
            if (nameLen == 0xFFFF)
            {
                int id = r.UShort();
                name = id switch { 10 => "sp_executesql", 11 => "sp_prepare", 12 => "sp_execute", 13 => "sp_prepexec", 15 => "sp_unprepare", _ => "sp_" + id };
            }
            else name = r.Unicode(nameLen);
            r.UShort();
            var args = new List<RpcParam>();
            while (!r.AtEnd && r.Data[r.Pos] != 0x80 && r.Data[r.Pos] != 0xFF && r.Data[r.Pos] != 0xFE)
            {
                var a = new RpcParam { Name = r.BVarChar() };
                byte flags = r.Byte();
                a.Output = (flags & 1) != 0;
                (a.Type, a.Value) = SqlType.ReadParameter(r);
                args.Add(a);
            }
            _session.RunRpc(name, args);
            if (!r.AtEnd) r.Byte();
        }
    }

    void TransactionManager(byte[] p)
    {
        var r = new TdsReader(p);
        r.SkipAllHeaders();
        int request = r.UShort();
        // names travel with their length in bytes
        string Name() => r.AtEnd ? "" : Encoding.Unicode.GetString(r.Bytes(r.Byte()));
        switch (request)
        {
            // A begin request also carries an isolation level and a transaction name. Neither is
            // read here and a plain BEGIN TRANSACTION runs, whereas SQL Server applies both.
            case 5: _session.RunBatch("BEGIN TRANSACTION"); break;
            case 7: _session.RunBatch("COMMIT TRANSACTION"); break;
            case 8:
            {
                string savepoint = Name();
                _session.RunBatch(savepoint.Length > 0 ? "ROLLBACK TRANSACTION [" + savepoint.Replace("]", "]]") + "]" : "ROLLBACK TRANSACTION");
                break;
            }
            case 9: _session.RunBatch("SAVE TRANSACTION [" + Name().Replace("]", "]]") + "]"); break;
            // Other requests, such as those for distributed transactions, get an empty DONE here;
            // SQL Server carries them out.
            default: _session.Out.Done(TdsWriter.DoneToken, 0, 0, 0); break;
        }
    }
}

sealed class RpcParam
{
    public string Name;
    public bool Output;
    public SqlType Type;
    public object Value;
}
