/*
 * Defines an in-memory appointments data set with two typed tables that share one column list, and
 * an adapter that fills the second table from a stored procedure. TerminColumns fixes the names,
 * types and order of the appointment columns. TerminDataTable adds them with defaults, while
 * spg_GetTermknnForTimerCtrlDataTable adds them without defaults, plus three columns of its own.
 * TerminRow wraps each column in a typed property: the getter turns a database null into "" or the
 * type's default, and the setter turns null into a database null. FromRow copies a row of any
 * table, such as a procedure row, into a detached TerminRow by column name. GetDataForTimerCtrl
 * opens its own connection per call and returns a fresh table.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace Elledex.Core
{
    /// <summary>How far an appointment of the appointments table could be read from its Outlook item.</summary>
    public enum eOLApItemLoaded
    {
        /// <summary>
        /// A new Termin row's Error column starts at this 0 value, because its default is the
        /// enum's default instance, so a row reads Loaded until TerminNotFound is set.
        /// </summary>
        Loaded = 0,
        TerminNotFound = 1
    }

    /// <summary>
    /// The appointments data set: the table Termin holds one row per appointment of the configured
    /// calendars (its Outlook fields, the contact's fields and the Elledex user properties), as
    /// Common.TblAppointments, the appointment views, the timer and the resource planning use it;
    /// spg_GetTermknnForTimerCtrl is the answer of the stored procedure of that name.
    /// </summary>
    public class dsTermin : DataSet
    {
        /// <summary>
        /// Both tables start empty; GetDataForTimerCtrl returns a table of its own rather than
        /// filling the one added here.
        /// </summary>
        public dsTermin()
        {
            DataSetName = "dsTermin";
            Tables.Add(new TerminDataTable());
            Tables.Add(new spg_GetTermknnForTimerCtrlDataTable());
        }

        /// <summary>
        /// Looks the table up by name on each read; the procedure's table has no such property and
        /// is read through Tables["spg_GetTermknnForTimerCtrl"].
        /// </summary>
        public TerminDataTable Termin => (TerminDataTable)Tables["Termin"];

        /// <summary>
        /// The one list of appointment columns: its order is the column order of both tables, and
        /// an entry added here becomes a column of both and needs a TerminRow property to be read
        /// by name. Each non-string type listed must be creatable without arguments, since
        /// TerminDataTable makes an instance of it as the default.
        /// </summary>
        internal static readonly (string Name, Type Type)[] TerminColumns =
        {
            ("EntryID", typeof(string)), ("StoreID", typeof(string)), ("FolderEntryId", typeof(string)), ("FolderPathName", typeof(string)),
            ("Subject", typeof(string)), ("Location", typeof(string)), ("Categories", typeof(string)), ("Start", typeof(DateTime)), ("End", typeof(DateTime)),
            ("Duration", typeof(TimeSpan)), ("DurationMinutes", typeof(int)), ("AllDayEvent", typeof(bool)), ("BusyStatus", typeof(int)), ("Label", typeof(int)),
            ("Creator", typeof(string)), ("IsRecurring", typeof(bool)), ("HatRecurrenceState", typeof(bool)), ("FullLoaded", typeof(bool)),
            ("Error", typeof(eOLApItemLoaded)), ("IsMarkedForDeletion", typeof(bool)), ("Link", typeof(string)), ("OxElementId", typeof(int)),
            ("OITaskID", typeof(string)), ("OIAppointmentID", typeof(string)), ("OIContactID", typeof(string)), ("FKVorgang", typeof(int)),
            ("CompanyName", typeof(string)), ("Department", typeof(string)), ("FirstName", typeof(string)), ("LastName", typeof(string)), ("FullName", typeof(string)),
            ("MailingAddressCity", typeof(string)), ("OfficeLocation", typeof(string)),
            ("Index1", typeof(string)), ("Index2", typeof(string)), ("Index3", typeof(string)), ("Index4", typeof(string)), ("Index5", typeof(string)), ("Index6", typeof(string)),
            ("VorgangBetreff", typeof(string)), ("VorgangZustaendig", typeof(string)), ("Zustaendig", typeof(string)),
            ("TerminAbrechnungsStatus", typeof(string)), ("TerminTaetigkeit", typeof(string)), ("TerminText", typeof(string)), ("TerminType", typeof(string)),
            ("TerminDifferenz", typeof(TimeSpan)), ("TerminDifferenzMinutes", typeof(int)), ("TerminFahrzeit", typeof(TimeSpan)), ("TerminFahrzeitMinutes", typeof(int)),
            ("TerminIntern", typeof(bool)), ("TerminCreateReport", typeof(bool)), ("ReportCreationTyp", typeof(int)), ("TerminRabatt", typeof(double)),
            ("TerminKm", typeof(decimal)), ("TerminKostenKm", typeof(decimal)), ("TerminKostenh", typeof(decimal)), ("TerminKostensatz", typeof(decimal)),
            ("TerminKostensatzIntern", typeof(decimal)), ("TerminKostensatzMA", typeof(decimal)), ("Spesen", typeof(decimal)), ("SpesenTextKurz", typeof(string))
        };

        /// <summary>
        /// GetRowType and NewRowFromBuilder make every row this table creates a TerminRow, which
        /// keeps the casts of the indexer and NewTerminRow valid.
        /// </summary>
        public class TerminDataTable : TypedTableBase<TerminRow>
        {
            public TerminDataTable() : this("Termin") { }

            /// <summary>
            /// Protected so that a derived table can pass its own name; the public constructor
            /// passes "Termin", the name the data set's Termin property looks for.
            /// </summary>
            protected TerminDataTable(string tableName)
            {
                TableName = tableName;
                // A new row's value columns start at their type's empty value (a blank timer row is bound as it is).
                foreach (var (name, type) in TerminColumns)
                    Columns.Add(name, type).DefaultValue = type == typeof(string) ? DBNull.Value : Activator.CreateInstance(type);
            }

            /// <summary>
            /// Column objects for callers that work with the DataColumn rather than a row's value;
            /// each is a lookup by name.
            /// </summary>
            public DataColumn EntryIDColumn => Columns["EntryID"];
            public DataColumn CategoriesColumn => Columns["Categories"];
            public DataColumn DurationMinutesColumn => Columns["DurationMinutes"];
            public DataColumn TerminDifferenzMinutesColumn => Columns["TerminDifferenzMinutes"];
            public DataColumn TerminFahrzeitMinutesColumn => Columns["TerminFahrzeitMinutes"];

            /// <summary>
            /// Casts the row at that position; an index outside 0 to Count-1 throws, as Rows[index]
            /// does.
            /// </summary>
            public TerminRow this[int index] => (TerminRow)Rows[index];
            /// <summary>
            /// The new row is detached, with each column at its default (DBNull for text, the
            /// type's empty value otherwise), and joins the table only through AddTerminRow.
            /// </summary>
            public TerminRow NewTerminRow() => (TerminRow)NewRow();
            public void AddTerminRow(TerminRow row) => Rows.Add(row);
            /// <summary>
            /// Rows.Remove takes the row out of the collection at once, with no Deleted state left
            /// to accept or reject.
            /// </summary>
            public void RemoveTerminRow(TerminRow row) => Rows.Remove(row);

            protected override Type GetRowType() => typeof(TerminRow);
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) => new TerminRow(builder);
            /// <summary>
            /// DataTable.Clone and Copy create their result through this, so they yield a
            /// TerminDataTable.
            /// </summary>
            protected override DataTable CreateInstance() => new TerminDataTable();
        }

        /// <summary>
        /// Each property reads and writes its column by name through Get and Set.
        /// </summary>
        public class TerminRow : DataRow
        {
            /// <summary>
            /// Rows are made by the table's NewRowFromBuilder, not constructed directly.
            /// </summary>
            protected internal TerminRow(DataRowBuilder builder) : base(builder) { }

            /// <summary>A detached row of a new appointments table with the values of the columns of the same name in source.</summary>
            public static TerminRow FromRow(DataRow source)
            {
                // A row of a new, separate TerminDataTable: it belongs to that table, so Rows.Add
                // of another table, such as dsTermin.Termin, rejects it.
                var row = new TerminDataTable().NewTerminRow();
                // Copies only names both tables have, DBNull included: from a procedure row,
                // Firma, User, Received and any extra answer columns are dropped, and a column the
                // answer lacked copies its DBNull over the new row's default. Example: a source
                // Start of DBNull makes the copy's Start read DateTime.MinValue, with IsStartNull
                // true.
                foreach (DataColumn column in source.Table.Columns)
                    if (row.Table.Columns.Contains(column.ColumnName))
                        row[column.ColumnName] = source[column];
                return row;
            }

            /// <summary>A column's value; an empty one reads as "" for text, else as the type's default (a blank row, such as
            /// the timer's, is bound to editors before it is filled: Mono's bindings don't catch what a getter throws).</summary>
            protected T Get<T>(string column)
            {
                // An unknown column name throws here; every property passes a name from
                // TerminColumns.
                object value = this[column];
                // Example: an unset Subject reads "", a DBNull Start reads DateTime.MinValue and a
                // DBNull bool reads false, so only the IsNull methods tell an empty column from a
                // stored default.
                if (value is DBNull) return typeof(T) == typeof(string) ? (T)(object)"" : default;
                // Unboxes the stored value, so it must be of type T; the column types in
                // TerminColumns match the property types, which keeps this true.
                return (T)value;
            }

            /// <summary>
            /// A null string is stored as DBNull: after Subject = null, Subject reads "" while
            /// IsSubjectNull is true.
            /// </summary>
            protected void Set(string column, object value) => this[column] = value ?? DBNull.Value;

            public string EntryID { get => Get<string>("EntryID"); set => Set("EntryID", value); }
            public string StoreID { get => Get<string>("StoreID"); set => Set("StoreID", value); }
            public string FolderEntryId { get => Get<string>("FolderEntryId"); set => Set("FolderEntryId", value); }
            public string FolderPathName { get => Get<string>("FolderPathName"); set => Set("FolderPathName", value); }
            public string Subject { get => Get<string>("Subject"); set => Set("Subject", value); }
            public string Location { get => Get<string>("Location"); set => Set("Location", value); }
            public string Categories { get => Get<string>("Categories"); set => Set("Categories", value); }
            public DateTime Start { get => Get<DateTime>("Start"); set => Set("Start", value); }
            /// <summary>
            /// Reads and writes the End column; its null check, Is_EndNull, follows the property's
            /// name.
            /// </summary>
            public DateTime _End { get => Get<DateTime>("End"); set => Set("End", value); }
            public TimeSpan Duration { get => Get<TimeSpan>("Duration"); set => Set("Duration", value); }
            public int DurationMinutes { get => Get<int>("DurationMinutes"); set => Set("DurationMinutes", value); }
            public bool AllDayEvent { get => Get<bool>("AllDayEvent"); set => Set("AllDayEvent", value); }
            public int BusyStatus { get => Get<int>("BusyStatus"); set => Set("BusyStatus", value); }
            public int Label { get => Get<int>("Label"); set => Set("Label", value); }
            public string Creator { get => Get<string>("Creator"); set => Set("Creator", value); }
            public bool IsRecurring { get => Get<bool>("IsRecurring"); set => Set("IsRecurring", value); }
            public bool HatRecurrenceState { get => Get<bool>("HatRecurrenceState"); set => Set("HatRecurrenceState", value); }
            public bool FullLoaded { get => Get<bool>("FullLoaded"); set => Set("FullLoaded", value); }
            public eOLApItemLoaded Error { get => Get<eOLApItemLoaded>("Error"); set => Set("Error", value); }
            public bool IsMarkedForDeletion { get => Get<bool>("IsMarkedForDeletion"); set => Set("IsMarkedForDeletion", value); }
            public string Link { get => Get<string>("Link"); set => Set("Link", value); }
            public int OxElementId { get => Get<int>("OxElementId"); set => Set("OxElementId", value); }
            public string OITaskID { get => Get<string>("OITaskID"); set => Set("OITaskID", value); }
            public string OIAppointmentID { get => Get<string>("OIAppointmentID"); set => Set("OIAppointmentID", value); }
            public string OIContactID { get => Get<string>("OIContactID"); set => Set("OIContactID", value); }
            public int FKVorgang { get => Get<int>("FKVorgang"); set => Set("FKVorgang", value); }
            public string CompanyName { get => Get<string>("CompanyName"); set => Set("CompanyName", value); }
            public string Department { get => Get<string>("Department"); set => Set("Department", value); }
            public string FirstName { get => Get<string>("FirstName"); set => Set("FirstName", value); }
            public string LastName { get => Get<string>("LastName"); set => Set("LastName", value); }
            public string FullName { get => Get<string>("FullName"); set => Set("FullName", value); }
            public string MailingAddressCity { get => Get<string>("MailingAddressCity"); set => Set("MailingAddressCity", value); }
            public string OfficeLocation { get => Get<string>("OfficeLocation"); set => Set("OfficeLocation", value); }
            public string Index1 { get => Get<string>("Index1"); set => Set("Index1", value); }
            public string Index2 { get => Get<string>("Index2"); set => Set("Index2", value); }
            public string Index3 { get => Get<string>("Index3"); set => Set("Index3", value); }
            public string Index4 { get => Get<string>("Index4"); set => Set("Index4", value); }
            public string Index5 { get => Get<string>("Index5"); set => Set("Index5", value); }
            public string Index6 { get => Get<string>("Index6"); set => Set("Index6", value); }
            public string VorgangBetreff { get => Get<string>("VorgangBetreff"); set => Set("VorgangBetreff", value); }
            public string VorgangZustaendig { get => Get<string>("VorgangZustaendig"); set => Set("VorgangZustaendig", value); }
            public string Zustaendig { get => Get<string>("Zustaendig"); set => Set("Zustaendig", value); }
            public string TerminAbrechnungsStatus { get => Get<string>("TerminAbrechnungsStatus"); set => Set("TerminAbrechnungsStatus", value); }
            public string TerminTaetigkeit { get => Get<string>("TerminTaetigkeit"); set => Set("TerminTaetigkeit", value); }
            public string TerminText { get => Get<string>("TerminText"); set => Set("TerminText", value); }
            public string TerminType { get => Get<string>("TerminType"); set => Set("TerminType", value); }
            public TimeSpan TerminDifferenz { get => Get<TimeSpan>("TerminDifferenz"); set => Set("TerminDifferenz", value); }
            public int TerminDifferenzMinutes { get => Get<int>("TerminDifferenzMinutes"); set => Set("TerminDifferenzMinutes", value); }
            public TimeSpan TerminFahrzeit { get => Get<TimeSpan>("TerminFahrzeit"); set => Set("TerminFahrzeit", value); }
            public int TerminFahrzeitMinutes { get => Get<int>("TerminFahrzeitMinutes"); set => Set("TerminFahrzeitMinutes", value); }
            public bool TerminIntern { get => Get<bool>("TerminIntern"); set => Set("TerminIntern", value); }
            public bool TerminCreateReport { get => Get<bool>("TerminCreateReport"); set => Set("TerminCreateReport", value); }
            public int ReportCreationTyp { get => Get<int>("ReportCreationTyp"); set => Set("ReportCreationTyp", value); }
            public double TerminRabatt { get => Get<double>("TerminRabatt"); set => Set("TerminRabatt", value); }
            public decimal TerminKm { get => Get<decimal>("TerminKm"); set => Set("TerminKm", value); }
            public decimal TerminKostenKm { get => Get<decimal>("TerminKostenKm"); set => Set("TerminKostenKm", value); }
            public decimal TerminKostenh { get => Get<decimal>("TerminKostenh"); set => Set("TerminKostenh", value); }
            public decimal TerminKostensatz { get => Get<decimal>("TerminKostensatz"); set => Set("TerminKostensatz", value); }
            public decimal TerminKostensatzIntern { get => Get<decimal>("TerminKostensatzIntern"); set => Set("TerminKostensatzIntern", value); }
            public decimal TerminKostensatzMA { get => Get<decimal>("TerminKostensatzMA"); set => Set("TerminKostensatzMA", value); }
            public decimal Spesen { get => Get<decimal>("Spesen"); set => Set("Spesen", value); }
            public string SpesenTextKurz { get => Get<string>("SpesenTextKurz"); set => Set("SpesenTextKurz", value); }

            /// <summary>
            /// On a row from NewTerminRow only the text columns start null: IsEntryIDNull,
            /// IsSubjectNull and IsOITaskIDNull are true there, while IsStartNull and Is_EndNull
            /// stay false, because those columns default to DateTime.MinValue until a DBNull is
            /// copied or filled in.
            /// </summary>
            public bool IsEntryIDNull() => IsNull("EntryID");
            public bool IsSubjectNull() => IsNull("Subject");
            public bool IsStartNull() => IsNull("Start");
            public bool Is_EndNull() => IsNull("End");
            public bool IsOITaskIDNull() => IsNull("OITaskID");
            /// <summary>
            /// These columns default to 0, so these checks are true only for a value that came in
            /// as DBNull, as through FromRow over a procedure row.
            /// </summary>
            public bool IsTerminKostensatzNull() => IsNull("TerminKostensatz");
            public bool IsTerminKostensatzInternNull() => IsNull("TerminKostensatzIntern");
        }

        /// <summary>The answer of spg_GetTermknnForTimerCtrl: the appointment's columns and the company, user and received flag.</summary>
        public class spg_GetTermknnForTimerCtrlDataTable : TypedTableBase<spg_GetTermknnForTimerCtrlRow>
        {
            /// <summary>
            /// Unlike TerminDataTable, the columns get no default values, so a column that the
            /// procedure's answer doesn't fill stays DBNull.
            /// </summary>
            public spg_GetTermknnForTimerCtrlDataTable()
            {
                TableName = "spg_GetTermknnForTimerCtrl";
                foreach (var (name, type) in TerminColumns)
                    Columns.Add(name, type);
                // The three columns after the shared list; Fill matches the answer's columns to
                // the table's by name.
                Columns.Add("Firma", typeof(string));
                Columns.Add("User", typeof(string));
                Columns.Add("Received", typeof(bool));
            }

            /// <summary>
            /// Casts the row at that position, like TerminDataTable's indexer.
            /// </summary>
            public spg_GetTermknnForTimerCtrlRow this[int index] => (spg_GetTermknnForTimerCtrlRow)Rows[index];

            protected override Type GetRowType() => typeof(spg_GetTermknnForTimerCtrlRow);
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) => new spg_GetTermknnForTimerCtrlRow(builder);
            /// <summary>
            /// Makes Clone and Copy yield this table type.
            /// </summary>
            protected override DataTable CreateInstance() => new spg_GetTermknnForTimerCtrlDataTable();
        }

        /// <summary>
        /// Only the three extra columns have properties; the appointment columns are read through
        /// the indexer or copied with TerminRow.FromRow.
        /// </summary>
        public class spg_GetTermknnForTimerCtrlRow : DataRow
        {
            internal spg_GetTermknnForTimerCtrlRow(DataRowBuilder builder) : base(builder) { }
            /// <summary>
            /// DBNull is not a string, so an empty value reads as "".
            /// </summary>
            public string Firma => this["Firma"] as string ?? "";
            public string User => this["User"] as string ?? "";
            /// <summary>
            /// DBNull reads as false.
            /// </summary>
            public bool Received => this["Received"] is bool b && b;
        }
    }

    /// <summary>
    /// The table adapter of the appointment times: runs the stored procedures of the configured SQL
    /// server (Common.OIConfig.SQLConnectionString) and fills dsTermin's tables with the answer.
    /// </summary>
    public class taTerminzeiten
    {
        /// <summary>
        /// Each call opens its own connection from Common.OIConfig.SQLConnectionString and returns
        /// a new, unattached table, which is empty when the procedure returns no rows.
        /// </summary>
        public dsTermin.spg_GetTermknnForTimerCtrlDataTable GetDataForTimerCtrl(string entryID)
        {
            var table = new dsTermin.spg_GetTermknnForTimerCtrlDataTable();
            using (var connection = new SqlConnection(Common.OIConfig.SQLConnectionString))
            using (var command = new SqlCommand("spg_GetTermknnForTimerCtrl", connection) { CommandType = CommandType.StoredProcedure })
            using (var adapter = new SqlDataAdapter(command))
            {
                // The entry ID goes in as @EntryID, typed by AddWithValue from the .NET string.
                command.Parameters.AddWithValue("@EntryID", entryID);
                // Fill opens the closed connection and closes it again, and adds any answer
                // columns the table lacks, as its default schema handling does; an error from the
                // query propagates out of here, with the connection disposed.
                adapter.Fill(table);
            }
            return table;
        }
    }
}
