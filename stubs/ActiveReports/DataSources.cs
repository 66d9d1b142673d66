// Stand-in for DataDynamics ActiveReports, written for this project from its callers:
// the SQL data source that a report reads its records from.
using System.Data;
using System.Data.SqlClient;

namespace DataDynamics.ActiveReports.DataSources
{
    public class SqlDBDataSource
    {
        public string ConnectionString { get; set; } = "";
        public string SQL { get; set; } = "";
        public int CommandTimeout { get; set; } = 30;

        internal DataTable Read()
        {
            var table = new DataTable();
            try
            {
                using (var cn = new SqlConnection(ConnectionString))
                using (var cmd = new SqlCommand(SQL, cn) { CommandTimeout = CommandTimeout })
                using (var da = new SqlDataAdapter(cmd))
                    da.Fill(table);
            }
            catch (SqlException ex) { throw new ReportException(ex.Message, ex); }
            return table;
        }
    }
}
