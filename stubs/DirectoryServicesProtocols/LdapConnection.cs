// Stand-in for System.DirectoryServices.Protocols under Mono, whose LdapConnection.Bind throws
// NotImplementedException: only the members VerifyCredentials uses. Bind does a real LDAP
// simple bind through Novell.Directory.Ldap (shipped with Mono), over TLS (LDAPS) when
// SessionOptions.SecureSocketLayer is set, and throws if it is refused.
using System.Net;
using System.Reflection;
using System.Threading;

namespace System.DirectoryServices.Protocols
{
    public enum AuthType
    {
        Basic = 1
    }

    public class LdapDirectoryIdentifier
    {
        // "server:port"; the port is 389 when left out.
        public LdapDirectoryIdentifier(string server)
        {
            string[] parts = server.Split(':');
            Server = parts[0];
            Port = parts.Length > 1 ? int.Parse(parts[1]) : 389;
        }

        internal string Server { get; private set; }
        internal int Port { get; private set; }
    }

    public class LdapSessionOptions
    {
        internal LdapSessionOptions()
        {
        }

        // Novell checks the server's certificate against Mono's trust store and its host name.
        public bool SecureSocketLayer { get; set; }
    }

    public class LdapConnection : IDisposable
    {
        readonly LdapDirectoryIdentifier identifier;
        readonly Novell.Directory.Ldap.LdapConnection connection = new Novell.Directory.Ldap.LdapConnection();

        public LdapConnection(LdapDirectoryIdentifier identifier)
        {
            this.identifier = identifier;
        }

        public NetworkCredential Credential { get; set; }

        public AuthType AuthType { get; set; }

        public LdapSessionOptions SessionOptions { get; } = new LdapSessionOptions();

        // Simple bind as Credential's user name (a DN) with its password; an LdapException
        // (result code 49 for a wrong password) when the directory refuses it.
        public void Bind()
        {
            connection.SecureSocketLayer = SessionOptions.SecureSocketLayer;
            connection.Connect(identifier.Server, identifier.Port);
            connection.Bind(Novell.Directory.Ldap.LdapConnection.Ldap_V3, Credential.UserName, Credential.Password);
        }

        // Under Mono, Novell's reader thread dies of an ObjectDisposedException, which ends the
        // whole program, when Disconnect closes the stream just as the reader comes back to read
        // after a reply: the reader is stopped first.
        public void Dispose()
        {
            if (connection.Connected)
            {
                object conn = typeof(Novell.Directory.Ldap.LdapConnection).GetField("conn", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(connection);
                Thread reader = (Thread)conn.GetType().GetField("reader", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(conn);
                if (reader != null)
                {
                    reader.Abort();
                    reader.Join();
                }
                connection.Disconnect();
            }
        }
    }
}
