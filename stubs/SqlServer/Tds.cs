// Stand-in for Microsoft SQL Server: the TDS wire format (packets and tokens) that
// System.Data.SqlClient speaks.
using System.Net.Sockets;
using System.Text;

namespace SqlServerStandIn;

/// <summary>
/// Moves whole TDS messages between a stream and byte arrays, and builds reply token streams.
/// TdsChannel gathers packets until one has the end-of-message bit set, keeping a separate buffer
/// per SMP session id, or under -1 for plain unframed traffic. Outgoing payloads are split into
/// packets of PacketSize bytes. TdsReader walks a received payload with a moving position, and
/// TdsWriter appends tokens into a memory buffer that is then passed to Send.
/// </summary>
static class PacketType
{
    public const byte SqlBatch = 1, Rpc = 3, Reply = 4, Attention = 6, TransactionManager = 14, Login7 = 16, PreLogin = 18;
}

/// <summary>Reads and writes whole TDS messages (one or more packets). With MARS, each packet
/// travels in an SMP frame that names its session (SID).</summary>
sealed class TdsChannel
{
    readonly Stream _stream;
    public int PacketSize = 4096;
    readonly Dictionary<int, MemoryStream> _pending = new();
    readonly Dictionary<int, (byte type, byte status)> _pendingHeader = new();
    readonly Dictionary<int, uint> _sendSeq = new(), _recvSeq = new();
    public TdsChannel(Stream stream) { _stream = stream; }

    public bool ReadMessage(out byte type, out byte status, out byte[] payload, out int sid)
    {
        type = 0; status = 0; payload = null; sid = -1;
        var header = new byte[8];
        while (true)
        {
            if (!ReadExact(header, 1)) return false;
            if (header[0] == 0x53)
            {
                var smp = new byte[16];
                smp[0] = 0x53;
                if (!ReadExact(smp, 15, 1)) return false;
                byte flags = smp[1];
                int id = BitConverter.ToUInt16(smp, 2);
                int length = BitConverter.ToInt32(smp, 4);
                uint seq = BitConverter.ToUInt32(smp, 8);
                if ((flags & 0x08) == 0) continue;   // SYN, ACK, FIN
                var packet = new byte[length - 16];
                if (!ReadExact(packet, packet.Length)) return false;
                _recvSeq[id] = seq;
                if (!_pending.TryGetValue(id, out var body)) { _pending[id] = body = new MemoryStream(); _pendingHeader[id] = (packet[0], packet[1]); }
                body.Write(packet, 8, packet.Length - 8);
                if ((packet[1] & 1) == 0) { SendSmp(0x02, id, Array.Empty<byte>()); continue; }
                (type, status) = _pendingHeader[id];
                payload = body.ToArray();
                _pending.Remove(id);
                sid = id;
                return true;
            }
            if (!ReadExact(header, 7, 1)) return false;
            int len = (header[2] << 8) | header[3];
            var data = new byte[len - 8];
            if (!ReadExact(data, data.Length)) return false;
            if (!_pending.TryGetValue(-1, out var raw)) { _pending[-1] = raw = new MemoryStream(); _pendingHeader[-1] = (header[0], header[1]); }
            raw.Write(data);
            if ((header[1] & 1) == 0) continue;
            (type, status) = _pendingHeader[-1];
            payload = raw.ToArray();
            _pending.Remove(-1);
            return true;
        }
    }

    bool ReadExact(byte[] buffer, int count, int offset = 0)
    {
        int read = 0;
        while (read < count)
        {
            int n = _stream.Read(buffer, offset + read, count - read);
            if (n <= 0) return false;
            read += n;
        }
        return true;
    }

    void SendSmp(byte flags, int sid, byte[] data)
    {
        uint seq = _sendSeq.GetValueOrDefault(sid);
        if ((flags & 0x08) != 0) _sendSeq[sid] = ++seq;
        var frame = new byte[16 + data.Length];
        frame[0] = 0x53; frame[1] = flags;
        BitConverter.GetBytes((ushort)sid).CopyTo(frame, 2);
        BitConverter.GetBytes(frame.Length).CopyTo(frame, 4);
        BitConverter.GetBytes(seq).CopyTo(frame, 8);
        BitConverter.GetBytes(_recvSeq.GetValueOrDefault(sid) + 4).CopyTo(frame, 12);
        data.CopyTo(frame, 16);
        _stream.Write(frame, 0, frame.Length);
    }

    public void Send(byte type, byte[] payload, int sid = -1)
    {
        int max = PacketSize - 8, offset = 0;
        byte id = 1;
        do
        {
            int n = Math.Min(max, payload.Length - offset);
            bool last = offset + n >= payload.Length;
            var packet = new byte[n + 8];
            packet[0] = type;
            // Bytes 4 and 5 of each header, the SPID, stay zero here, while SQL Server fills them
            // with the session's process id.
            packet[1] = (byte)(last ? 1 : 0);
            packet[2] = (byte)((n + 8) >> 8);
            packet[3] = (byte)(n + 8);
            packet[6] = id++;
            Buffer.BlockCopy(payload, offset, packet, 8, n);
            if (sid >= 0) SendSmp(0x08, sid, packet);
            else _stream.Write(packet, 0, packet.Length);
            offset += n;
        } while (offset < payload.Length);
        _stream.Flush();
    }
}

/// <summary>Little-endian reader over a message payload.</summary>
sealed class TdsReader
{
    public readonly byte[] Data;
    public int Pos;
    public TdsReader(byte[] data, int pos = 0) { Data = data; Pos = pos; }
    public bool AtEnd => Pos >= Data.Length;
    public byte Byte() => Data[Pos++];
    public ushort UShort() { var v = BitConverter.ToUInt16(Data, Pos); Pos += 2; return v; }
    public int Int() { var v = BitConverter.ToInt32(Data, Pos); Pos += 4; return v; }
    public uint UInt() { var v = BitConverter.ToUInt32(Data, Pos); Pos += 4; return v; }
    public long Long() { var v = BitConverter.ToInt64(Data, Pos); Pos += 8; return v; }
    public byte[] Bytes(int n) { var b = new byte[n]; Buffer.BlockCopy(Data, Pos, b, 0, n); Pos += n; return b; }
    public string Unicode(int chars) { var s = Encoding.Unicode.GetString(Data, Pos, chars * 2); Pos += chars * 2; return s; }
    public string BVarChar() => Unicode(Byte());
    public string UsVarChar() => Unicode(UShort());
    public void SkipAllHeaders()
    {
        if (Data.Length - Pos < 4) return;
        int total = BitConverter.ToInt32(Data, Pos);
        if (total >= 4 && total <= Data.Length - Pos) Pos += total;
    }
}

/// <summary>Builds a reply message out of tokens.</summary>
sealed class TdsWriter
{
    public readonly MemoryStream Buffer = new();
    public void Byte(byte b) => Buffer.WriteByte(b);
    public void UShort(int v) { Byte((byte)v); Byte((byte)(v >> 8)); }
    public void Int(int v) => Buffer.Write(BitConverter.GetBytes(v));
    public void UInt(uint v) => Buffer.Write(BitConverter.GetBytes(v));
    public void Long(long v) => Buffer.Write(BitConverter.GetBytes(v));
    public void Bytes(byte[] b) => Buffer.Write(b);
    public void BVarChar(string s) { s ??= ""; Byte((byte)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void UsVarChar(string s) { s ??= ""; UShort(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public long Length => Buffer.Length;
    public byte[] ToArray() => Buffer.ToArray();

    // SQL_Latin1_General_CP1_CI_AS
    public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

    public void EnvChange(byte type, string newValue, string oldValue)
    {
        var body = new TdsWriter();
        body.Byte(type); body.BVarChar(newValue); body.BVarChar(oldValue);
        Token(0xE3, body);
    }

    public void EnvChangeBytes(byte type, byte[] newValue, byte[] oldValue)
    {
        var body = new TdsWriter();
        body.Byte(type);
        body.Byte((byte)newValue.Length); body.Bytes(newValue);
        body.Byte((byte)oldValue.Length); body.Bytes(oldValue);
        Token(0xE3, body);
    }

    void Token(byte token, TdsWriter body)
    {
        Byte(token); UShort((int)body.Length); Bytes(body.ToArray());
    }

    public void Message(bool error, int number, byte state, byte cls, string text, string server, string proc, int line)
    {
        var body = new TdsWriter();
        body.Int(number); body.Byte(state); body.Byte(cls);
        body.UsVarChar(text); body.BVarChar(server); body.BVarChar(proc ?? ""); body.Int(line);
        Token(error ? (byte)0xAA : (byte)0xAB, body);
    }

    public void LoginAck(uint tdsVersion)
    {
        var body = new TdsWriter();
        body.Byte(1);
        body.Byte((byte)(tdsVersion >> 24)); body.Byte((byte)(tdsVersion >> 16)); body.Byte((byte)(tdsVersion >> 8)); body.Byte((byte)tdsVersion);
        body.BVarChar("Microsoft SQL Server");
        // The server version is a fixed byte sequence in this stub, so clients always see the same
        // version, whereas SQL Server reports its own build.
        body.Byte(15); body.Byte(0); body.Byte(0x07); body.Byte(0xD0);
        Token(0xAD, body);
    }

    public const ushort DoneMore = 0x1, DoneError = 0x2, DoneCount = 0x10, DoneAttention = 0x20;
    public const byte DoneToken = 0xFD, DoneProcToken = 0xFE, DoneInProcToken = 0xFF;

    public void Done(byte token, ushort status, ushort curCmd, long count)
    {
        Byte(token); UShort(status); UShort(curCmd); Long(count);
    }

    public void ReturnStatus(int value) { Byte(0x79); Int(value); }
}
