// Stand-in for the OleDb members that Form1 calls, compiled in where the runtime has no OLE DB
// (Mono). It hands the SQL on to SQLite: "data source" in the connection string names the data
// file, the ? parameters bind in the order they were added, and engine errors come back as
// OleDbException.
namespace System.Data.OleDb {
    using System.Collections.Generic;
    using System.Data.Common;
    using System.IO;
    using System.Text.RegularExpressions;
    using Mono.Data.Sqlite;

    internal sealed class OleDbConnection {
        internal readonly SqliteConnection Engine;

        public OleDbConnection(string connectionString) {
            // Only the data source is read; a real OleDbConnection requires a Provider key, which
            // is ignored here along with any other key.
            string path = Regex.Match(connectionString, "data source=([^;]*)", RegexOptions.IgnoreCase).Groups[1].Value;
            this.Engine = new SqliteConnection(new SqliteConnectionStringBuilder {
                DataSource = path.Replace('\\', Path.DirectorySeparatorChar),
                FailIfMissing = true
            }.ToString());
        }

        public ConnectionState State {
            get { return this.Engine.State; }
        }

        public void Open() {
            OleDbException.Run(() => this.Engine.Open());
        }

        public void Close() {
            this.Engine.Close();
        }
    }

    internal sealed class OleDbCommand {
        public OleDbConnection Connection { get; set; }

        public string CommandText { get; set; }

        public OleDbParameterCollection Parameters { get; } = new OleDbParameterCollection();

        public int ExecuteNonQuery() {
            int count = 0;
            using (SqliteCommand command = this.ToEngine()) {
                OleDbException.Run(() => count = command.ExecuteNonQuery());
            }
            return count;
        }

        internal SqliteCommand ToEngine() {
            SqliteCommand command = new SqliteCommand(this.CommandText, this.Connection.Engine);
            foreach (object value in this.Parameters.Values) {
                command.Parameters.Add(new SqliteParameter { Value = value });
            }
            return command;
        }
    }

    internal sealed class OleDbParameterCollection {
        internal readonly List<object> Values = new List<object>();

        public void Clear() {
            this.Values.Clear();
        }

        // OLE DB binds by position: the name is ignored.
        public void AddWithValue(string parameterName, object value) {
            this.Values.Add(value);
        }
    }

    internal sealed class OleDbDataAdapter : IDisposable {
        public OleDbDataAdapter() {
        }

        public OleDbDataAdapter(string selectCommandText, OleDbConnection selectConnection) {
            this.SelectCommand = new OleDbCommand { CommandText = selectCommandText, Connection = selectConnection };
        }

        public OleDbCommand SelectCommand { get; set; }

        public int Fill(DataSet dataSet, string srcTable) {
            int count = 0;
            using (SqliteCommand command = this.SelectCommand.ToEngine())
            using (SqliteDataAdapter engine = new SqliteDataAdapter(command)) {
                OleDbException.Run(() => count = engine.Fill(dataSet, srcTable));
            }
            return count;
        }

        public void Dispose() {
        }
    }

    internal sealed class OleDbException : DbException {
        private OleDbException(string message, Exception inner) : base(message, inner) {
        }

        internal static void Run(Action action) {
            try {
                action();
            } catch (SqliteException e) {
                // The message is SQLite's, such as "no such table: data", not the Access engine's
                // wording that OleDb would pass on.
                throw new OleDbException(e.Message, e);
            }
        }
    }
}
