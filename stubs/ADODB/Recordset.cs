// Stand-in for ADODB (ActiveX Data Objects): the Recordset that the Pervasive import paths open with a
// query and an OLE DB connection string. There is no COM here; Open runs the query through
// System.Data.OleDb and keeps the rows; a provider that is missing fails there, as ADO's Open would.
using System;
using System.Data;
using System.Data.OleDb;
using System.Runtime.InteropServices;

namespace ADODB
{
    public enum CursorLocationEnum { adUseNone = 1, adUseServer = 2, adUseClient = 3 }
    public enum CursorTypeEnum { adOpenUnspecified = -1, adOpenForwardOnly = 0, adOpenKeyset = 1, adOpenDynamic = 2, adOpenStatic = 3 }
    public enum LockTypeEnum { adLockUnspecified = -1, adLockReadOnly = 1, adLockPessimistic = 2, adLockOptimistic = 3, adLockBatchOptimistic = 4 }
    public enum ObjectStateEnum { adStateClosed = 0, adStateOpen = 1 }

    public class Recordset
    {
        public CursorLocationEnum CursorLocation { get; set; } = CursorLocationEnum.adUseServer;
        internal DataTable Rows { get; private set; }
        public ObjectStateEnum State => Rows == null ? ObjectStateEnum.adStateClosed : ObjectStateEnum.adStateOpen;

        public void Open(object Source, object ActiveConnection, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified,
            LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1)
        {
            try
            {
                using (var cn = new OleDbConnection(Convert.ToString(ActiveConnection)))
                using (var da = new OleDbDataAdapter(Convert.ToString(Source), cn))
                {
                    var t = new DataTable();
                    da.Fill(t);
                    Rows = t;
                }
            }
            catch (Exception e) when (!(e is COMException))
            {
                throw new COMException(e.Message, e);
            }
        }

        public void Close()
        {
            if (Rows == null) throw new COMException("Operation is not allowed when the object is closed.");
            Rows = null;
        }
    }
}
