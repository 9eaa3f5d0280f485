using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;

namespace CConfigTool
{
    public static class InterClass
    {
        //设置文件，在程序目录下
        public static string AccessSttType = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AccessSttType.ini");
        public static string WebFDTaxCode = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WebFDTaxCode.ini");

        public static bool IsWebFDChange;
        public static string ApiUrl;

        /// <summary>
        /// Appends a dated line with the title and message to a log beside the settings files: with
        /// Mode true to Logs.txt, which every entry goes to; with false to ChangeLogs.txt, which
        /// only the data-source switches write to.
        /// </summary>
        public static void Public_Logs(string Title, string Msg, bool Mode)
        {
            File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Mode ? "Logs.txt" : "ChangeLogs.txt"),
                DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " " + Title + ": " + Msg + Environment.NewLine);
        }

        /// <summary>
        /// Runs the command on the connection SuxClass.Module_SQL holds; null when it cannot be run.
        /// </summary>
        public static object ExecuteScalar(string DataName, string Sql, SqlParameter[] Parms, CommandType CmdType)
        {
            try
            {
                using (SqlCommand cmd = new SqlCommand(Sql, SuxClass.Module_SQL.SqlConn))
                {
                    cmd.CommandType = CmdType;
                    if (Parms != null)
                        cmd.Parameters.AddRange(Parms);
                    cmd.Connection.Open();
                    try
                    {
                        return cmd.ExecuteScalar();
                    }
                    finally
                    {
                        cmd.Connection.Close();
                    }
                }
            }
            catch
            {
                return null;
            }
        }
    }
}
