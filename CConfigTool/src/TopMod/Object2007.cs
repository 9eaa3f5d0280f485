/*
 * Shared settings from which Module_SQL.ConnectSql_SuxServer builds its connection.
 */
namespace TopMod.CodeMod.Object2007
{
    public static class SQLConterMod
    {
        public static string ServerName;
        public static string DbName;
        public static string PassWord;
    }
}
