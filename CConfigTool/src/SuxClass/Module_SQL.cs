/*
 * Holds one shared SQL connection and replaces it with one built from the server, database and
 * password in SQLConterMod. InterClass.ExecuteScalar opens and closes whatever connection is
 * stored here.
 */
using System.Data.SqlClient;
using TopMod.CodeMod.Object2007;

namespace SuxClass
{
    public static class Module_SQL
    {
        public static SqlConnection SqlConn = new SqlConnection();

        //按 SQLConterMod 的设置连接中间库
        public static void ConnectSql_SuxServer()
        {
            SqlConnectionStringBuilder Sb = new SqlConnectionStringBuilder();
            Sb.DataSource = SQLConterMod.ServerName;
            Sb.InitialCatalog = SQLConterMod.DbName;
            Sb.UserID = "sa";
            Sb.Password = SQLConterMod.PassWord;
            SqlConn = new SqlConnection(Sb.ConnectionString);
        }
    }
}
