// Stands in for SQL Server: opens a connection to the local MariaDB that plays its part, in the
// MSSQL sql_mode ([bracketed] names) with backslashes taken literally in strings, as T-SQL does.
using MySqlConnector;

namespace SqlServerStandIn
{
    public static class Server
    {
        public const string SqlMode = "MSSQL,NO_BACKSLASH_ESCAPES";

        /// <summary>Opens a connection to database db (none when empty) of the server host:port.</summary>
        public static MySqlConnection Open(string host, int port, string user, string password, string db)
        {
            MySqlConnectionStringBuilder b = new MySqlConnectionStringBuilder()
            {
                Server = host,
                Port = (uint)port,
                UserID = user,
                Password = password,
                Database = db ?? "",
                AllowUserVariables = true,
                ConvertZeroDateTime = true,
                NoBackslashEscapes = true,
                CharacterSet = "utf8mb4"
            };
            MySqlConnection c = new MySqlConnection(b.ConnectionString);
            c.Open();
            using (MySqlCommand cmd = new MySqlCommand("set session sql_mode='" + SqlMode + "'", c))
            {
                cmd.ExecuteNonQuery();
            }
            return c;
        }
    }
}
