// Stand-in for System.Data.OleDb.OleDbDataAdapter.Fill(DataSet, Object, String), which Mono does not
// implement: reads an ADO Recordset into a DataTable. In the global namespace OleDb, so that Form1's
// OleDb.OleDbDataAdapter binds to it.
using System;
using System.Data;

namespace OleDb
{
    public class OleDbDataAdapter
    {
        /// <summary>Adds a row to table srcTable for each record from the current one on, a column for each field.</summary>
        public int Fill(DataSet dataSet, object ADODBRecordSet, string srcTable)
        {
            var rs = (ADODB.Recordset)ADODBRecordSet;
            DataTable table = dataSet.Tables[srcTable] ?? dataSet.Tables.Add(srcTable);
            foreach (ADODB.Field f in rs.Fields)
                if (!table.Columns.Contains(f.Name))
                    table.Columns.Add(f.Name, f.Type == ADODB.DataTypeEnum.adVarWChar ? typeof(string) : typeof(object));
            int count = 0;
            for (; !rs.EOF; rs.MoveNext(), count++)
            {
                DataRow row = table.NewRow();
                foreach (ADODB.Field f in rs.Fields) row[f.Name] = f.Value;
                table.Rows.Add(row);
            }
            return count;
        }
    }
}
