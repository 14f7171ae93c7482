// Stand-in for the MDConvertDB backup/restore library (C_Connection). A backup is a zip of the database files
// added between StartBackupRestore and CloseBackup, each under its path as given, with the backup password's
// SHA-256; restore puts the files of the asked extension back where they came from. SQL Server can't be reached.
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using ADODB;

namespace MDConvertDB
{
    /// <summary>
    /// StartBackupRestore must run first: it makes a fresh temp staging folder and clears the added
    /// list and password hash. CreateAccessBackup copies each database there under its index, so
    /// only one password is kept. CloseBackup zips each copy under the path it was added by, adds
    /// the hash, and deletes the folder. If the target is a folder, the file is named by the time.
    /// A zip without the hash entry reads as empty text, which never equals a hash, so it is
    /// refused.
    /// </summary>
    public class C_Connection
    {
        const string PasswordHashEntry = "password.sha256", NoSqlServer = "SQL Server is not available on this machine.";
        string staging;
        readonly List<string> added = new List<string>();
        string hash;

        static string Hash(string p) => Convert.ToBase64String(SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(p ?? "")));

        // A path as the program writes it (backslashes, any case), as the file system has it.
        static string Resolve(string p)
        {
            p = (p ?? "").Trim();
            string hit = JetSql.FilePath(p);
            if (hit != null || p.Length == 0) return hit ?? p;
            p = p.Replace('\\', '/');
            string dir = Path.GetDirectoryName(p);
            return string.IsNullOrEmpty(dir) ? p : Path.Combine(JetSql.FilePath(dir) ?? dir, Path.GetFileName(p));
        }

        public int StartBackupRestore(ref string msg, string path)
        {
            try
            {
                staging = Path.Combine(Path.GetTempPath(), "MDConvertDB_" + Guid.NewGuid().ToString("N"));
                Directory.CreateDirectory(staging);
                added.Clear(); hash = null; msg = "";
                return 1;
            }
            catch (Exception ex) { msg = ex.Message; return 0; }
        }

        public string CreateAccessBackup(string dbPath, string password)
        {
            string src = Resolve(dbPath);
            if (!File.Exists(src)) return "Database not found: " + dbPath;
            if (hash != null && hash != Hash(password)) return "A backup holds one password: " + dbPath + " not added.";
            try
            {
                File.Copy(src, Path.Combine(staging, added.Count.ToString()), true);
                added.Add(dbPath); hash = Hash(password);
                return "Backup taken: " + dbPath;
            }
            catch (Exception ex) { return ex.Message; }
        }

        public string CreateSQLBackup(string server, string user, string password, string database, string backupPassword) => NoSqlServer;

        public int CloseBackup(string targetPath, ref string msg)
        {
            try
            {
                if (added.Count == 0) { msg = "Nothing to back up."; return 0; }
                string target = Resolve(targetPath);
                if (Directory.Exists(target)) target = Path.Combine(target, "Backup" + DateTime.Now.ToString("yyyyMMddHHmmss") + ".bkp");
                if (File.Exists(target)) File.Delete(target);
                using (var zip = ZipFile.Open(target, ZipArchiveMode.Create))
                {
                    for (int i = 0; i < added.Count; i++) zip.CreateEntryFromFile(Path.Combine(staging, i.ToString()), added[i]);
                    using (var w = new StreamWriter(zip.CreateEntry(PasswordHashEntry).Open())) w.Write(hash);
                }
                Directory.Delete(staging, true);
                added.Clear();
                msg = "Backup saved: " + target;
                return 1;
            }
            catch (Exception ex) { msg = ex.Message; return 0; }
        }

        public int RestoreAccessBackup(string bkpPath, string password, string ext, ref string msg)
        {
            try
            {
                string src = Resolve(bkpPath);
                if (!File.Exists(src)) { msg = "Backup not found: " + bkpPath; return 0; }
                using (var zip = ZipFile.OpenRead(src))
                {
                    var pwd = zip.GetEntry(PasswordHashEntry);
                    using (var r = new StreamReader(pwd == null ? Stream.Null : pwd.Open()))
                        if (r.ReadToEnd() != Hash(password)) { msg = "Wrong password or not a backup file."; return 0; }
                    var files = zip.Entries.Where(e => e.FullName != PasswordHashEntry && e.FullName.EndsWith("." + ext, StringComparison.OrdinalIgnoreCase)).ToList();
                    if (files.Count == 0) { msg = "The backup holds no ." + ext + " files."; return 0; }
                    foreach (var e in files)
                    {
                        string dest = Resolve(e.FullName);
                        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(dest)));
                        e.ExtractToFile(dest, true);
                    }
                    msg = "Restored: " + string.Join(", ", files.Select(e => e.FullName));
                    return 1;
                }
            }
            catch (Exception ex) { msg = ex.Message; return 0; }
        }

        public int RestoreSQLBackup(string backupPassword, string server, string user, string password, string database1, string database2, ref string msg)
        {
            msg = NoSqlServer;
            return 0;
        }
    }
}
