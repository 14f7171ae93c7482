// Stand-in for the ADOX COM library: Catalog.Create makes the empty SQLite file that stands for a new Jet database.
using System.IO;
using ADODB;
using Mono.Data.Sqlite;

namespace ADOX
{
    public class Catalog
    {
        public object Create(string ConnectString)
        {
            string source = JetSql.DataSource(ConnectString).Replace('\\', '/');
            if (JetSql.FilePath(source) != null) throw JetSql.Error("Database already exists.", 0);
            string dir = JetSql.FilePath(Path.GetDirectoryName(Path.GetFullPath(source)));
            if (dir == null || !Directory.Exists(dir)) throw JetSql.Error("Could not find a part of the path.", 0);
            SqliteConnection.CreateFile(Path.Combine(dir, Path.GetFileName(source)));
            var conn = new Connection();
            conn.Open(ConnectString);
            return conn;
        }
    }
}
