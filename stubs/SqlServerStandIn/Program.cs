// Stand-in for SQL Server (the sign-in's "PWD" database), for tries and tests on this machine.
// A small TDS server on a loopback port: it answers SqlClient's PRELOGIN (no encryption) and
// LOGIN7, runs each SQL batch and each sp_executesql call (with its parameters) on an SQLite file
// through Mono.Data.Sqlite, and returns the real columns and rows, or an ERROR token.
// Usage: mono SqlServerStandIn.exe PORT DBFILE [INITSQL]   (INITSQL makes DBFILE when it is missing)
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using Mono.Data.Sqlite;

/// <summary>
/// Serves SqlClient over TDS on the loopback address. Each accepted connection gets its own
/// background thread, which reads whole messages, dispatches on the message type, builds one reply
/// in memory and sends it back in packets of at most 4096 bytes. Unlike SQL Server, it runs every
/// statement on SQLite through a fresh connection per message, so only SQL that SQLite accepts
/// works.
/// </summary>
static class Program
{
    const int PacketSize = 4096;
    // Latin1_General_CI_AS
    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
    static string dbFile;

    static void Main(string[] args)
    {
        int port = int.Parse(args[0]);
        dbFile = Path.GetFullPath(args[1]);
        if (args.Length > 2 && !File.Exists(dbFile))
        {
            using (var connection = Open())
            using (var command = connection.CreateCommand())
            {
                command.CommandText = File.ReadAllText(args[2]);
                command.ExecuteNonQuery();
            }
        }
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:{0}, data {1}", port, dbFile);
        while (true)
        {
            var client = listener.AcceptTcpClient();
            new Thread(() => Serve(client)) { IsBackground = true }.Start();
        }
    }

    static SqliteConnection Open()
    {
        var connection = new SqliteConnection("Data Source=" + dbFile);
        connection.Open();
        return connection;
    }

    static void Serve(TcpClient client)
    {
        using (client)
        using (var stream = client.GetStream())
        {
            try
            {
                byte type;
                byte[] message;
                while ((message = ReadMessage(stream, out type)) != null)
                {
                    var reply = new MemoryStream();
                    switch (type)
                    {
                        case 0x12: PreLogin(reply); break;
                        case 0x10: Login(reply); break;
                        case 0x01: Batch(reply, message); break;
                        case 0x03: Rpc(reply, message); break;
                        default: Error(reply, "TDS message type " + type + " is not handled", 0xFD); break;
                    }
                    Send(stream, reply.ToArray());
                }
            }
            catch (IOException) { }
        }
    }

    // A message is one or more packets; the last has the end-of-message bit (status 0x01). The
    // reset-connection bits (0x08, 0x10) need nothing here: the stand-in keeps no session state.
    static byte[] ReadMessage(Stream stream, out byte type)
    {
        var message = new MemoryStream();
        type = 0;
        while (true)
        {
            byte[] header = ReadExactly(stream, 8);
            if (header == null) return null;
            type = header[0];
            int length = (header[2] << 8) | header[3];
            byte[] body = ReadExactly(stream, length - 8);
            if (body == null) return null;
            message.Write(body, 0, body.Length);
            if ((header[1] & 0x01) != 0) return message.ToArray();
        }
    }

    static byte[] ReadExactly(Stream stream, int count)
    {
        var buffer = new byte[count];
        int done = 0;
        while (done < count)
        {
            int n = stream.Read(buffer, done, count - done);
            if (n == 0) return null;
            done += n;
        }
        return buffer;
    }

    // Replies go out as tabular-result packets (type 0x04).
    static void Send(Stream stream, byte[] data)
    {
        int offset = 0;
        byte packetId = 1;
        do
        {
            int size = Math.Min(PacketSize - 8, data.Length - offset);
            bool last = offset + size == data.Length;
            int length = size + 8;
            stream.Write(new byte[] { 0x04, (byte)(last ? 1 : 0), (byte)(length >> 8), (byte)length, 0, 0, packetId++, 0 }, 0, 8);
            stream.Write(data, offset, size);
            offset += size;
        } while (offset < data.Length);
        stream.Flush();
    }

    static void PreLogin(Stream reply)
    {
        // Options VERSION, ENCRYPTION (2 = not supported), INSTOPT, THREADID, MARS (off).
        byte[][] values = {
            new byte[] { 11, 0, 0x0B, 0xB8, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[0], new byte[] { 0 } };
        int offset = values.Length * 5 + 1;
        for (int i = 0; i < values.Length; i++)
        {
            reply.Write(new byte[] { (byte)i, (byte)(offset >> 8), (byte)offset, 0, (byte)values[i].Length }, 0, 5);
            offset += values[i].Length;
        }
        reply.WriteByte(0xFF);
        foreach (var value in values) reply.Write(value, 0, value.Length);
    }

    /// <summary>
    /// Unlike SQL Server, this stub never reads the LOGIN7 message, so it accepts any user name and
    /// password.
    /// </summary>
    static void Login(Stream reply)
    {
        var ack = new MemoryStream();
        ack.WriteByte(1);
        ack.Write(new byte[] { 0x74, 0x00, 0x00, 0x04 }, 0, 4);
        BVarChar(ack, "SQL Server stand-in");
        ack.Write(new byte[] { 11, 0, 0x0B, 0xB8 }, 0, 4);
        Token(reply, 0xAD, ack);

        // The current database is reported as PWD, whatever database the login asked for.
        EnvChange(reply, 1, BVarChar("PWD"), BVarChar("master"));
        EnvChange(reply, 7, Bytes(new[] { (byte)Collation.Length }, Collation), new byte[] { 0 });
        EnvChange(reply, 4, BVarChar(PacketSize.ToString()), BVarChar(PacketSize.ToString()));
        Done(reply, 0xFD, 0, 0, 0);
    }

    static void Batch(Stream reply, byte[] message)
    {
        int start = BitConverter.ToInt32(message, 0); // ALL_HEADERS
        string sql = Encoding.Unicode.GetString(message, start, message.Length - start);
        Execute(reply, sql, new List<SqliteParameter>(), false);
    }

    // Only sp_executesql (procedure id 10): its first parameter is the statement, the second the
    // parameters' declarations, the rest the parameters by name.
    static void Rpc(Stream reply, byte[] message)
    {
        int pos = BitConverter.ToInt32(message, 0);
        int nameLength = BitConverter.ToUInt16(message, pos);
        pos += 2;
        string procedure;
        if (nameLength == 0xFFFF)
        {
            procedure = BitConverter.ToUInt16(message, pos) == 10 ? "sp_executesql" : "#" + BitConverter.ToUInt16(message, pos);
            pos += 2;
        }
        else
        {
            procedure = Encoding.Unicode.GetString(message, pos, nameLength * 2);
            pos += nameLength * 2;
        }
        pos += 2; // option flags
        if (!procedure.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
        {
            Error(reply, "Could not find stored procedure '" + procedure + "'.", 0xFE);
            return;
        }
        try
        {
            var values = new List<KeyValuePair<string, object>>();
            while (pos < message.Length)
            {
                string name = Encoding.Unicode.GetString(message, pos + 1, message[pos] * 2);
                pos += 1 + message[pos] * 2 + 1; // name, status flags
                values.Add(new KeyValuePair<string, object>(name, ReadValue(message, ref pos)));
            }
            var parameters = new List<SqliteParameter>();
            for (int i = 2; i < values.Count; i++)
                parameters.Add(new SqliteParameter(values[i].Key, values[i].Value));
            Execute(reply, (string)values[0].Value, parameters, true);
        }
        catch (Exception ex)
        {
            Error(reply, ex.Message, 0xFE);
        }
    }

    // TYPE_INFO and value of an RPC parameter, for the types SqlClient sends for strings and numbers.
    static object ReadValue(byte[] m, ref int pos)
    {
        // Any other type, such as a date, decimal or binary parameter, throws here, and Rpc turns
        // that into an error reply. SQL Server would accept such a parameter.
        byte type = m[pos++];
        switch (type)
        {
            case 0xE7: // NVARCHAR
            case 0xEF: // NCHAR
                int maxLength = BitConverter.ToUInt16(m, pos);
                pos += 2 + 5; // max length, collation
                if (maxLength == 0xFFFF) return ReadPlp(m, ref pos);
                int length = BitConverter.ToUInt16(m, pos);
                pos += 2;
                if (length == 0xFFFF) return DBNull.Value;
                string text = Encoding.Unicode.GetString(m, pos, length);
                pos += length;
                return text;
            case 0x26: // INTN
            case 0x68: // BITN
            case 0x6D: // FLTN
                pos++; // max length
                int size = m[pos++];
                int at = pos;
                pos += size;
                if (size == 0) return DBNull.Value;
                if (type == 0x6D) return size == 4 ? (object)BitConverter.ToSingle(m, at) : BitConverter.ToDouble(m, at);
                if (size == 1) return (long)m[at];
                if (size == 2) return (long)BitConverter.ToInt16(m, at);
                if (size == 4) return (long)BitConverter.ToInt32(m, at);
                return BitConverter.ToInt64(m, at);
            default:
                throw new NotSupportedException("The SQL Server stand-in does not take parameters of TDS type 0x" + type.ToString("X2") + ".");
        }
    }

    // NVARCHAR(MAX): total length (all ones for NULL), then chunks, each with its length, up to an empty one.
    static object ReadPlp(byte[] m, ref int pos)
    {
        ulong total = BitConverter.ToUInt64(m, pos);
        pos += 8;
        if (total == ulong.MaxValue) return DBNull.Value;
        var text = new StringBuilder();
        int chunk;
        while ((chunk = BitConverter.ToInt32(m, pos)) != 0)
        {
            text.Append(Encoding.Unicode.GetString(m, pos + 4, chunk));
            pos += 4 + chunk;
        }
        pos += 4;
        return text.ToString();
    }

    // Runs the SQL on the SQLite file: each result set as COLMETADATA, ROWs and DONE (DONEINPROC
    // in a procedure call), then the final DONE (or RETURNSTATUS and DONEPROC).
    static void Execute(Stream reply, string sql, List<SqliteParameter> parameters, bool isRpc)
    {
        byte doneToken = (byte)(isRpc ? 0xFE : 0xFD);
        var tokens = new MemoryStream();
        try
        {
            // A new SQLite connection per message means a transaction or temporary table does not
            // outlast its batch, unlike a SQL Server session.
            using (var connection = Open())
            using (var command = connection.CreateCommand())
            {
                command.CommandText = sql;
                foreach (var parameter in parameters) command.Parameters.Add(parameter);
                using (var reader = command.ExecuteReader())
                {
                    do
                    {
                        if (reader.FieldCount > 0) ResultSet(tokens, reader, isRpc);
                    } while (reader.NextResult());
                    if (isRpc)
                    {
                        tokens.WriteByte(0x79);
                        tokens.Write(BitConverter.GetBytes(0), 0, 4);
                    }
                    int affected = reader.RecordsAffected;
                    Done(tokens, doneToken, (ushort)(affected >= 0 ? 0x10 : 0), 0, Math.Max(affected, 0));
                }
            }
        }
        catch (Exception ex)
        {
            Error(reply, ex.Message, doneToken);
            return;
        }
        tokens.WriteTo(reply);
    }

    static void ResultSet(Stream tokens, SqliteDataReader reader, bool isRpc)
    {
        var rows = new List<object[]>();
        while (reader.Read())
        {
            var row = new object[reader.FieldCount];
            reader.GetValues(row);
            rows.Add(row);
        }
        // Each column is an integer (INTN 8), a real (FLTN 8) or text (NVARCHAR), by its declared
        // type, or else by its first value.
        var kinds = new char[reader.FieldCount];
        var metadata = new MemoryStream();
        metadata.Write(BitConverter.GetBytes((ushort)kinds.Length), 0, 2);
        for (int i = 0; i < kinds.Length; i++)
        {
            // Unlike SQL Server, which reports each column's own type, this stub sends every
            // column as bigint, float or nvarchar, all marked nullable. A column declared DATETIME
            // or BLOB, for example, goes out as nvarchar.
            string declared = (reader.GetDataTypeName(i) ?? "").ToUpperInvariant();
            object first = null;
            foreach (var row in rows) if (first == null && !(row[i] is DBNull)) first = row[i];
            if (declared.Contains("INT") || (declared == "" && (first is long || first is int))) kinds[i] = 'i';
            else if (declared.Contains("REAL") || declared.Contains("FLOA") || declared.Contains("DOUB") || (declared == "" && first is double)) kinds[i] = 'f';
            else kinds[i] = 's';
            metadata.Write(new byte[] { 0, 0, 0, 0, 0x01, 0x00 }, 0, 6); // user type, flags (nullable)
            if (kinds[i] == 'i') metadata.Write(new byte[] { 0x26, 8 }, 0, 2);
            else if (kinds[i] == 'f') metadata.Write(new byte[] { 0x6D, 8 }, 0, 2);
            else
            {
                metadata.Write(new byte[] { 0xE7, 0x40, 0x1F }, 0, 3); // max 8000 bytes
                metadata.Write(Collation, 0, Collation.Length);
            }
            BVarChar(metadata, reader.GetName(i));
        }
        tokens.WriteByte(0x81);
        metadata.WriteTo(tokens);

        foreach (var row in rows)
        {
            tokens.WriteByte(0xD1);
            for (int i = 0; i < kinds.Length; i++)
            {
                object value = row[i];
                if (kinds[i] == 's')
                {
                    byte[] text = value is DBNull ? null : Encoding.Unicode.GetBytes(Convert.ToString(value, CultureInfo.InvariantCulture));
                    tokens.Write(BitConverter.GetBytes((ushort)(text == null ? 0xFFFF : text.Length)), 0, 2);
                    if (text != null) tokens.Write(text, 0, text.Length);
                }
                else if (value is DBNull) tokens.WriteByte(0);
                else
                {
                    tokens.WriteByte(8);
                    byte[] number = kinds[i] == 'i' ? BitConverter.GetBytes(Convert.ToInt64(value)) : BitConverter.GetBytes(Convert.ToDouble(value));
                    tokens.Write(number, 0, 8);
                }
            }
        }
        Done(tokens, (byte)(isRpc ? 0xFF : 0xFD), 0x01 | 0x10, 0xC1, rows.Count); // more, count; SELECT
    }

    static void Error(Stream reply, string message, byte doneToken)
    {
        var error = new MemoryStream();
        error.Write(BitConverter.GetBytes(50000), 0, 4);
        error.WriteByte(1);  // state
        error.WriteByte(16); // class
        byte[] text = Encoding.Unicode.GetBytes(message);
        error.Write(BitConverter.GetBytes((ushort)message.Length), 0, 2);
        error.Write(text, 0, text.Length);
        BVarChar(error, "stand-in");
        BVarChar(error, "");
        error.Write(BitConverter.GetBytes(1), 0, 4); // line
        Token(reply, 0xAA, error);
        Done(reply, doneToken, 0x02, 0, 0);
    }

    static void Done(Stream s, byte token, ushort status, ushort command, long rows)
    {
        s.WriteByte(token);
        s.Write(BitConverter.GetBytes(status), 0, 2);
        s.Write(BitConverter.GetBytes(command), 0, 2);
        s.Write(BitConverter.GetBytes(rows), 0, 8);
    }

    static void EnvChange(Stream s, byte type, byte[] newValue, byte[] oldValue)
    {
        Token(s, 0xE3, new MemoryStream(Bytes(new[] { type }, newValue, oldValue)));
    }

    // A token whose length (2 bytes) follows its type.
    static void Token(Stream s, byte token, MemoryStream body)
    {
        s.WriteByte(token);
        s.Write(BitConverter.GetBytes((ushort)body.Length), 0, 2);
        body.WriteTo(s);
    }

    static void BVarChar(Stream s, string text)
    {
        byte[] bytes = BVarChar(text);
        s.Write(bytes, 0, bytes.Length);
    }

    // UCS-2 text after its length in characters (one byte).
    static byte[] BVarChar(string text)
    {
        return Bytes(new[] { (byte)text.Length }, Encoding.Unicode.GetBytes(text));
    }

    static byte[] Bytes(params byte[][] parts)
    {
        var all = new MemoryStream();
        foreach (var part in parts) all.Write(part, 0, part.Length);
        return all.ToArray();
    }
}
