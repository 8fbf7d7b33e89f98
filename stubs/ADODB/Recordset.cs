// Stand-in for ADODB (ActiveX Data Objects): a Recordset opened from a query and a connection string, read through System.Data.Odbc.
using System.Data;
using System.Data.Common;
using System.Data.Odbc;

namespace ADODB
{
    #region Enums
    public enum CursorLocationEnum { adUseServer = 2, adUseClient = 3 }
    public enum CursorTypeEnum { adOpenDynamic = 2 }
    public enum LockTypeEnum { adLockOptimistic = 3 }
    public enum ObjectStateEnum { adStateClosed = 0, adStateOpen = 1 }
    #endregion

    /// <summary>
    /// The rows of one query. OLE DB is not available under Mono, so an OLE DB connection string
    /// ("Provider=…;Data Source=X;User ID=…;Password=…") is opened as the ODBC data source X; an ODBC
    /// string (DSN= or Driver=) is used as it is. All rows are read on Open, whatever the cursor asked.
    /// </summary>
    public class Recordset
    {
        private DataTable dtRows;
        private int nPos;

        public CursorLocationEnum CursorLocation { get; set; }

        public void Open(object Source, object ActiveConnection, CursorTypeEnum CursorType, LockTypeEnum LockType, int Options = -1)
        {
            var csbIn = new DbConnectionStringBuilder { ConnectionString = (string)ActiveConnection };
            var csbOdbc = new OdbcConnectionStringBuilder();
            if (csbIn.ContainsKey("DSN") || csbIn.ContainsKey("Driver")) csbOdbc.ConnectionString = csbIn.ConnectionString;
            else
            {
                if (csbIn.TryGetValue("Data Source", out object objDsn)) csbOdbc.Dsn = (string)objDsn;
                if (csbIn.TryGetValue("User ID", out object objUid)) csbOdbc["UID"] = objUid;
                if (csbIn.TryGetValue("Password", out object objPwd)) csbOdbc["PWD"] = objPwd;
            }
            dtRows = new DataTable();
            using (var daOdbc = new OdbcDataAdapter((string)Source, csbOdbc.ConnectionString)) daOdbc.Fill(dtRows);
            nPos = 0;
        }

        #region Reading
        public bool EOF => dtRows == null || nPos >= dtRows.Rows.Count;
        public void MoveNext() { nPos++; }
        public Fields Fields => new Fields(dtRows, EOF ? null : dtRows.Rows[nPos]);
        public void Close() { dtRows = null; }
        #endregion
    }

    /// <summary>The current row's fields, by name or position; at EOF the names stand but a value can't be read.</summary>
    public class Fields
    {
        private readonly DataTable dtTable;
        private readonly DataRow drRow;
        internal Fields(DataTable dtRows, DataRow drCurrent) { dtTable = dtRows; drRow = drCurrent; }
        public int Count => dtTable.Columns.Count;
        public Field this[object Index]
        {
            get
            {
                DataColumn dcColumn = Index is string strName ? dtTable.Columns[strName] : dtTable.Columns[System.Convert.ToInt32(Index)];
                return new Field(dcColumn, drRow);
            }
        }
    }

    public class Field
    {
        private readonly DataColumn dcColumn;
        private readonly DataRow drRow;
        internal Field(DataColumn dcField, DataRow drCurrent) { dcColumn = dcField; drRow = drCurrent; }
        public string Name => dcColumn.ColumnName;
        public object Value => drRow != null ? drRow[dcColumn] : throw new System.InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.");
    }
}
