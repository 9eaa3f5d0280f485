/*
 * Shows a small fixed dialog that collects a SQL Server account and password, then runs queries
 * against the server and database given to the constructor. GetDataSet reads the login from the
 * dialog's text boxes. TestDS takes the login and server as arguments and keeps only the stored
 * database. Both build their connection string through ConnString, and neither lets an exception
 * escape to the caller.
 */
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Windows.Forms;

namespace SuxServerData
{
    /// <summary>
    /// Asks for the login of a SQL Server and runs queries there.
    /// </summary>
    public class FrmLoginFig : Form
    {
        /// <summary>
        /// These are fixed at construction: ConnString always uses _DataBase, and only GetDataSet
        /// uses _Server.
        /// </summary>
        private string _Server;
        private string _DataBase;
        private TextBox txt_Account = new TextBox();
        private TextBox txt_Pwd = new TextBox();

        public FrmLoginFig(string Server, string DataBase)
        {
            _Server = Server;
            _DataBase = DataBase;

            Label L_Account = new Label();
            L_Account.AutoSize = true;
            L_Account.Location = new Point(12, 15);
            L_Account.Text = "账号:";
            txt_Account.Location = new Point(60, 12);
            txt_Account.Size = new Size(170, 21);
            Label L_Pwd = new Label();
            L_Pwd.AutoSize = true;
            L_Pwd.Location = new Point(12, 44);
            L_Pwd.Text = "密码:";
            txt_Pwd.Location = new Point(60, 41);
            txt_Pwd.Size = new Size(170, 21);
            txt_Pwd.PasswordChar = '*';
            Button btn_Ok = new Button();
            btn_Ok.Location = new Point(155, 72);
            btn_Ok.Text = "确定";
            // With DialogResult set, the button ends a modal ShowDialog with OK without needing a
            // click handler, and AcceptButton below makes Enter do the same.
            btn_Ok.DialogResult = DialogResult.OK;

            this.ClientSize = new Size(244, 106);
            this.Controls.AddRange(new Control[] { L_Account, txt_Account, L_Pwd, txt_Pwd, btn_Ok });
            this.AcceptButton = btn_Ok;
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.StartPosition = FormStartPosition.CenterScreen;
            // The title carries the server name, so the user can tell which server the login is
            // for.
            this.Text = "服务器 " + Server;
        }

        /// <summary>
        /// The base constructor runs first and lays out the text boxes, so they already exist when
        /// they are prefilled here.
        /// </summary>
        public FrmLoginFig(string Server, string Account, string Pwd, string DataBase) : this(Server, DataBase)
        {
            txt_Account.Text = Account;
            txt_Pwd.Text = Pwd;
        }

        /// <summary>
        /// Runs the query with the login given in the dialog; an empty table when it fails.
        /// </summary>
        public DataTable GetDataSet(string Sql, string TableName)
        {
            DataTable Dt = new DataTable(TableName);
            try
            {
                // Fill opens and closes the connection itself; on any exception, such as a bad
                // login or bad SQL, the error is swallowed and Dt is returned as it stands.
                using (SqlDataAdapter Da = new SqlDataAdapter(Sql, ConnString(_Server, txt_Account.Text, txt_Pwd.Text)))
                {
                    Da.Fill(Dt);
                }
            }
            catch
            {
            }
            return Dt;
        }

        /// <summary>
        /// Runs the query on Server; false, with the reason in Msg, when it fails.
        /// </summary>
        public bool TestDS(string Sql, string Account, string Pwd, ref string Msg, string Server)
        {
            try
            {
                using (SqlDataAdapter Da = new SqlDataAdapter(Sql, ConnString(Server, Account, Pwd)))
                {
                    // The rows are thrown away; the result depends only on whether the query runs.
                    Da.Fill(new DataTable());
                }
                return true;
            }
            catch (System.Exception ex)
            {
                // Msg is set only on failure and keeps the caller's value on success.
                Msg = ex.Message;
                return false;
            }
        }

        private string ConnString(string Server, string Account, string Pwd)
        {
            SqlConnectionStringBuilder Sb = new SqlConnectionStringBuilder();
            Sb.DataSource = Server;
            Sb.InitialCatalog = _DataBase;
            Sb.UserID = Account;
            Sb.Password = Pwd;
            return Sb.ConnectionString;
        }
    }
}
