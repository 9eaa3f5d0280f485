/*
 * A settings dialog that edits and tests how the client reaches its server, either by a direct
 * TCP/IP database connection or through a web (HTTP) service. On load, ReadSetting fills the
 * controls from the "Sys" section of the settings file through the shared
 * TopMod.CodeMod.AccessFile.AccessWrite collection. OK validates with CheckData; for TCP/IP it
 * then queries the server through SuxServerData.FrmLoginFig, records whether the source is an
 * Express edition in FrmLogin.DataBaseMssql, and saves. Test validates with message boxes, logs in
 * through TestLoginClient and, for TCP/IP, runs TestDataConnection. InterClass.IsWebFDChange is
 * shared state: a successful TCP/IP test sets it, edits to cb2 or Tb1 clear it, and the
 * web-service test reads it.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;
using System.Linq;

using System.Windows.Forms;
namespace CConfigTool
{
    public partial class FrmDataConnection : System.Windows.Forms.Form
    {


        #region "设计器 生成代码"
        /// <summary>
        /// Parameterless constructor; it leaves _ServerChangeBool false, so the server fields stay
        /// editable.
        /// </summary>
        public FrmDataConnection()
        {
            //此调用是设计器所必需的。
            InitializeComponent();
        }

        // 覆盖 dispose 以清理组件列表。
        [System.Diagnostics.DebuggerNonUserCode()] protected override void Dispose(bool disposing)
        {
            // The finally block makes sure the base form is disposed even if disposing the
            // component container throws.
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        //Windows 窗体设计器所必需的
        private System.ComponentModel.IContainer components;
        #endregion

        /// <summary>
        /// Set only by the constructor; when true, Load disables both address boxes and cb2 so the
        /// server cannot be changed from this dialog.
        /// </summary>
        private bool _ServerChangeBool;

        public FrmDataConnection(bool SettingBool)
        {
            //此调用是设计器所必需的。
            InitializeComponent();

            this._ServerChangeBool = SettingBool;
        }

        /// <summary>
        /// Fills the controls from the saved settings, applies the lock from _ServerChangeBool,
        /// then shows the address box that matches the checked protocol. Any exception from
        /// ReadSetting is ignored, so the form still opens with designer defaults. If neither radio
        /// button is checked after reading, neither visibility branch runs and both address boxes
        /// keep their current visibility.
        /// </summary>
        private void FrmDataConnection_Load(System.Object sender, System.EventArgs e)
        {
            try
            {
                ReadSetting();
            }
            catch
            {
            }

            //如果是在登录界面设置服务器，禁止更改服务器的验证方式
            if (this._ServerChangeBool == true)
            {
                this.txt_ServerIP.Enabled = false;
                this.txt_ServerHttp.Enabled = false;
                this.cb2.Enabled = false;
            }
            if (this.rb_protocol1.Checked == true)
            {
                txt_ServerIP.Visible = true;
                txt_ServerHttp.Visible = false;
            }
            if (this.rb_protocol2.Checked == true)
            {
                txt_ServerIP.Visible = false;
                txt_ServerHttp.Visible = true;
            }
        }

        /// <summary>
        /// Visibility is synced first so the box that matches the protocol shows even when
        /// validation fails. CheckData returns false without a message, so an invalid entry just
        /// leaves the dialog open.
        /// </summary>
        private void btn_Ok_Click(System.Object sender, System.EventArgs e)
        {

            if (this.rb_protocol1.Checked == true)
            {
                txt_ServerIP.Visible = true;
                txt_ServerHttp.Visible = false;
            }
            if (this.rb_protocol2.Checked == true)
            {
                txt_ServerIP.Visible = false;
                txt_ServerHttp.Visible = true;
            }



            if (!CheckData())
                return;

            if (this.rb_protocol1.Checked == true)
            {
                string stringIP = txt_ServerIP.Text.Trim();

                //先检查是否已经加入了端口号
                if (stringIP.Length >= stringIP.IndexOf(":") + 1)
                {
                    string PortNew = stringIP.Substring(stringIP.IndexOf(":") + 1);

                    if (string.IsNullOrEmpty(PortNew))
                    {
                        stringIP = stringIP.Substring(0, stringIP.Length - 1);
                    }
                }

                //去服务器查相关信息
                SuxServerData.FrmLoginFig frm = new SuxServerData.FrmLoginFig(stringIP, tb3.Text);
                System.Data.DataTable Dt = null;
                // The dialog runs modally first; the property query below runs on the same frm
                // object after it closes, and frm is disposed only after that query.
                frm.ShowDialog();
                // Taken from the box text, not from the colon-stripped stringIP; FormatIp may also
                // write the text back into txt_ServerIP.
                string formattedIp = FormatIp(txt_ServerIP.Text.Trim());
                // The database name from tb3 has its single quotes doubled before being placed
                // into the SQL literal. The selected columns are later read by index (0 =
                // ServerName, 4 = 产品名) and by alias ("CodemudSource", "版本", "产品名", "字符集").
                Dt = frm.GetDataSet("SELECT SERVERPROPERTY('ServerName') as ServerName, SERVERPROPERTY('InstanceName') as InstanceName, @@LANGUAGE as 语言, DATABASEPROPERTYEX('" + tb3.Text.Replace("'", "''") + "', 'Collation') as 字符集, SERVERPROPERTY('ProductVersion') as 产品名, @@VERSION as 版本,CodemudSource=(SELECT CodemudSource FROM CodemoduleData)", "CodemoduleData");
                frm.Dispose();
                // With zero rows the method returns before SaveSetting, so nothing is saved and
                // the dialog stays open.
                if (Dt.Rows.Count <= 0)
                {
                    return;
                }
                if (Dt.Rows.Count > 0)
                {
                    //如果Dt.Rows(0)(0).ToString IsNot DBNull.Value 是为了防止弹出错误提示
                    if ((Dt.Rows[0][0] != null)) 
                    {
                        if ((Dt.Rows[0][0].ToString() != ""))
                        {
                            if ((Dt.Rows[0][0].ToString() != System.DBNull.Value.ToString()))

                            {
                                // LoadAccount receives the formatted address as its Account, the
                                // server name as ServerName, and column 4 (产品名) as its Pwd. So cb1
                                // ends up with the server name, Tb2 with the product-version text,
                                // and tb3 with the default database name.
                                LoadAccount(formattedIp, Dt.Rows[0][0].ToString(), Dt.Rows[0][4].ToString());
                            }

                        }

                    }
                    try
                    {
                        // The source text is lower-cased first, so "Express" and "EXPRESS" both
                        // match. DataBaseMssql is changed, and logged twice (flag true, then
                        // false), only when it flips; a value already in the right state writes no
                        // log.
                        if (Dt.Rows[0]["CodemudSource"].ToString().ToLower().Contains("express") == true)
                        {
                          
                            if (TopMod.CodeMod.SuxClientControls.FrmLogin.DataBaseMssql == false)
                            {
                                
                                TopMod.CodeMod.SuxClientControls.FrmLogin.DataBaseMssql = true;
                                //日志
                                InterClass.Public_Logs("数据库连接", "数据连接方式>>选择.Net Framework 数据提供程序; *   MSSQL Server 2008Express 数据源", true);
                                
                                InterClass.Public_Logs("数据库连接", "数据连接方式>>选择.Net Framework 数据提供程序; *   MSSQL Server 2008Express 数据源", false);
                            }
                        }
                        else
                        {
                            if (TopMod.CodeMod.SuxClientControls.FrmLogin.DataBaseMssql == true)
                            {
                                TopMod.CodeMod.SuxClientControls.FrmLogin.DataBaseMssql = false;

                                InterClass.Public_Logs("数据库连接", "数据连接方式>>选择.Net Framework 数据提供程序; *   MSSQL Server 2008 数据源", true);

                                InterClass.Public_Logs("数据库连接", "数据连接方式>>选择.Net Framework 数据提供程序; *  MSSQL Server 2008 数据源", false);
                            }
                        }

                        InterClass.Public_Logs("数据连接", "版本信息["+Dt.Rows[0]["版本"].ToString() + "], 产品名[" + Dt.Rows[0]["产品名"].ToString() + "], 字符集[" + Dt.Rows[0]["字符集"].ToString() + "]", true);




                    }
                    catch
                    {
                        // A missing column or any other error returns before SaveSetting. Any
                        // change already made to DataBaseMssql stays, but no settings are written
                        // and the dialog stays open.
                        return;
                    }
                }
                // Settings are saved before the login form's button is enabled and this dialog
                // closes.
                SaveSetting();
                TopMod.CodeMod.SuxClientControls.FrmLogin.btn_Login.Enabled = true;
                this.Close();
                return;
            }
            if (this.rb_protocol2.Checked == true)
            {
                string stringHttp = txt_ServerHttp.Text.Trim();
                if (stringHttp.Length > 0 && stringHttp.Substring(stringHttp.Length - 1, 1) != "/")
                {
                    stringHttp += "/";
                    txt_ServerHttp.Text = stringHttp;
                }

            }
            SaveSetting();
            TopMod.CodeMod.SuxClientControls.FrmLogin.btn_Login.Enabled = true;
            this.Close();
            return;

        }

        private void btn_Cancel_Click(System.Object sender, System.EventArgs e)
        {
            this.Close();
        }

        #region "私有函数"

        /// <summary>
        /// Writes control values back into AccessWrite and then into the settings files. Text and
        /// combo entries are updated only when their key already exists. The protocol keys are
        /// always stored as 1 or 0 and are added if missing. Each file write passes the whole
        /// AccessWrite collection through BasFunction.GetValueType.
        /// </summary>
        private void SaveSetting()
        {
            try
            {
                bool sysKeyFound = false;
                bool FDcheck = false;
                string WebFD = null;

                if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("txt_ServerIP"))
                {
                    TopMod.CodeMod.AccessFile.AccessWrite["txt_ServerIP"] = txt_ServerIP.Text;
                    sysKeyFound = true;
                }
                if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("txt_ServerHttp"))
                {
                    TopMod.CodeMod.AccessFile.AccessWrite["txt_ServerHttp"] = txt_ServerHttp.Text;
                    sysKeyFound = true;
                }
                if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("tb3"))
                {
                    TopMod.CodeMod.AccessFile.AccessWrite["tb3"] = tb3.Text;
                    sysKeyFound = true;
                }

                if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("rb_protocol1"))
                {
                    if (rb_protocol1.Checked == true)
                    {
                        //通讯协议
                        TopMod.CodeMod.AccessFile.AccessWrite["rb_protocol1"] = 1;
                    }
                    else
                    {
                        TopMod.CodeMod.AccessFile.AccessWrite["rb_protocol1"] = 0;
                    }
                }
                else
                {
                    if (rb_protocol1.Checked == true)
                    {
                        //通讯协议
                        TopMod.CodeMod.AccessFile.AccessWrite.Add("rb_protocol1", 1);
                    }
                    else
                    {
                        TopMod.CodeMod.AccessFile.AccessWrite.Add("rb_protocol1", 0);
                    }
                }
                if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("rb_protocol2"))
                {
                    if (rb_protocol2.Checked == true)
                    {
                        //通讯协议
                        TopMod.CodeMod.AccessFile.AccessWrite["rb_protocol2"] = 1;
                    }
                    else
                    {
                        TopMod.CodeMod.AccessFile.AccessWrite["rb_protocol2"] = 0;
                    }
                }
                else
                {
                    if (rb_protocol2.Checked == true)
                    {
                        //通讯协议
                        TopMod.CodeMod.AccessFile.AccessWrite.Add("rb_protocol2", 1);
                    }
                    else
                    {
                        TopMod.CodeMod.AccessFile.AccessWrite.Add("rb_protocol2", 0);
                    }
                }

                if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("Tb1"))
                {
                    TopMod.CodeMod.AccessFile.AccessWrite["Tb1"] = Tb1.Text;
                    sysKeyFound = true;
                }
                if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("Tb2"))
                {
                    TopMod.CodeMod.AccessFile.AccessWrite["Tb2"] = Tb2.Text;
                    sysKeyFound = true;
                }
                if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("cb1"))
                {
                    TopMod.CodeMod.AccessFile.AccessWrite["cb1"] = cb1.Text;
                    sysKeyFound = true;
                }
                if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("cb2"))
                {
                    TopMod.CodeMod.AccessFile.AccessWrite["cb2"] = cb2.Text;
                    sysKeyFound = true;
                }

                // The Sys section is written only if at least one text or combo key already
                // existed. A change to the protocol keys alone does not set sysKeyFound.
                if (sysKeyFound == true)
                {
                    TopMod.CodeMod.IniDataAccess.IniWriteValue(InterClass.AccessSttType, "Sys", TopMod.CodeMod.BasFunction.GetValueType(TopMod.CodeMod.AccessFile.AccessWrite));
                }


                // Reads the web address entry from the collection, not from the text box. If that
                // entry is missing and the lookup throws, the catch below ends the method quietly,
                // after the Sys section has already been written.
                WebFD = TopMod.CodeMod.AccessFile.AccessWrite["txt_ServerHttp"].ToString();
                WebFD = TopMod.CodeMod.Services.FrmLoginClientMod.RemoveEndHttp(WebFD);


                // The FD section in the InterClass.WebFDTaxCode file is written only when a
                // "WebFD" key already exists; a new key is never added here.
                if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("WebFD"))
                {
                    TopMod.CodeMod.AccessFile.AccessWrite["WebFD"] = WebFD;
                    FDcheck = true;
                }
                if (FDcheck == true)
                {
                    TopMod.CodeMod.IniDataAccess.IniWriteValue(InterClass.WebFDTaxCode, "FD", TopMod.CodeMod.BasFunction.GetValueType(TopMod.CodeMod.AccessFile.AccessWrite));
                }
            }
            catch 
            {
                
                return;
            }
        }





        /// <summary>
        /// Does nothing unless the file named by InterClass.AccessSttType exists. ReadToStruct
        /// fills the shared AccessWrite collection from the "Sys" section, which SaveSetting later
        /// reuses, and present keys are then copied into the controls.
        /// </summary>
        private void ReadSetting()
        {
            try
            {
                System.IO.FileInfo fileUp = new System.IO.FileInfo(InterClass.AccessSttType);
                if (fileUp.Exists == true)
                {
                    TopMod.CodeMod.IniDataAccess.ReadToStruct(InterClass.AccessSttType, "Sys", TopMod.CodeMod.AccessFile.AccessWrite);
                    if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("txt_ServerIP"))
                    {
                        txt_ServerIP.Text = TopMod.CodeMod.AccessFile.AccessWrite["txt_ServerIP"].ToString();
                    }
                    if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("txt_ServerHttp"))
                    {
                        txt_ServerHttp.Text = TopMod.CodeMod.AccessFile.AccessWrite["txt_ServerHttp"].ToString();
                    }

                    // Uses Visual Basic object comparison rather than reference equality. Setting
                    // Checked raises CheckedChanged, which switches the address boxes. Because the
                    // two radio buttons share GroupBox1, a stored 1 for rb_protocol2 unchecks
                    // rb_protocol1 again, so if both are stored as 1 the web protocol wins.
                    if (Operators.ConditionalCompareObjectEqual(TopMod.CodeMod.AccessFile.AccessWrite["rb_protocol1"], 1, false))
                        rb_protocol1.Checked = true;
                    else
                        rb_protocol1.Checked = false;

                    if (Operators.ConditionalCompareObjectEqual(TopMod.CodeMod.AccessFile.AccessWrite["rb_protocol2"], 1, false))
                        rb_protocol2.Checked = true;
                    else
                        rb_protocol2.Checked = false;

                    // Setting Tb1 or cb2 text here raises their TextChanged handlers, which clears
                    // InterClass.IsWebFDChange during Load.
                    if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("Tb1"))
                        Tb1.Text = TopMod.CodeMod.AccessFile.AccessWrite["Tb1"].ToString();
                    if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("Tb2"))
                        Tb2.Text = TopMod.CodeMod.AccessFile.AccessWrite["Tb2"].ToString();
                    if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("cb1"))
                        cb1.Text = TopMod.CodeMod.AccessFile.AccessWrite["cb1"].ToString();
                    if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("cb2"))
                        cb2.Text = TopMod.CodeMod.AccessFile.AccessWrite["cb2"].ToString();
                    if (TopMod.CodeMod.AccessFile.AccessWrite.Contains("tb3"))
                        tb3.Text = TopMod.CodeMod.AccessFile.AccessWrite["tb3"].ToString();
                }
            }
            catch 
            {
                return;
            }
        }

        /// <summary>
        /// The Account value only decides the password box state; cb1 is overwritten with
        /// ServerName near the end. A value starting with "sql" in any case is kept as typed;
        /// anything else is upper-cased, e.g. "myhost" becomes "MYHOST".
        /// </summary>
        private void LoadAccount(string Account, string ServerName, string Pwd, string DataBase = "SuxSystem")
        {
            cb1.Text = Account;
            string tmpAccount = null;

            if (!cb1.Text.Trim().ToLower().StartsWith("sql"))
            {
                tmpAccount = cb1.Text.Trim().ToUpper();
                cb1.Text = tmpAccount;
            }
            else
            {
                tmpAccount = cb1.Text.Trim();
            }

            // Tb2 is enabled only for an exact "SQLEXPRESS". "sqlexpress" keeps its case because
            // it starts with "sql", so it disables Tb2. Tb2 is cleared either way and then gets
            // Pwd below.
            if (tmpAccount != "SQLEXPRESS")
            {
                Tb2.Enabled = false;
                Tb2.Text = "";
            }
            else
            {
                Tb2.Enabled = true;
                Tb2.Visible = true;
                Tb2.ReadOnly = false;
                Tb2.Text = "";
            }
            cb1.Text = ServerName;
            Tb2.Text = Pwd;
            tb3.Text = DataBase;
        }

        /// <summary>
        /// Returns the input unchanged. When it ends in a dot, the text box also gets that text,
        /// with the caret moved to its end, e.g. "10.0." stays "10.0.". An empty or null input
        /// throws inside the try, and the value is returned unchanged.
        /// </summary>
        private string FormatIp(string IP)
        {
            try
            {
                if (IP.Substring(IP.Length - 1, 1) == ".")
                {
                    IP = IP.Substring(0, IP.Length - 1) + ".";
                    txt_ServerIP.Text = IP;
                    txt_ServerIP.SelectionStart = IP.Length;

                    System.Windows.Forms.SendKeys.Flush();
                }
            }
            catch
            {
            }

            return IP;
        }

        /// <summary>
        /// Returns false without any message. TCP/IP needs every dot-separated part before the last
        /// dot to be at most three characters, plus non-empty tb3, cb1 and txt_ServerIP. A password
        /// is also needed when cb1 does not contain lowercase "sql". The web protocol only needs
        /// tb3.
        /// </summary>
        private bool CheckData()
        {
            bool result = true;

            if (rb_protocol1.Checked == true)
            {
                string stringIP = txt_ServerIP.Text.Trim();

                string part = null;
                int pos = 0;
                int start = 0;

                // Each part before a dot is at most three characters long, as in an IPv4 address.
                while (true)
                {
                    // Only parts followed by a dot are measured. For "192.1688.1.5" the part
                    // "1688" fails, while a long final part such as "5000" after the last dot is
                    // never checked.
                    pos = stringIP.IndexOf(".", start);
                    if (pos == -1)
                    {
                        break;
                    }
                    part = stringIP.Substring(start, pos - start);
                    start = pos + 1;

                    int CountLength = part.Trim().Length;

                    if (CountLength > 3)
                    {
                        return false;
                    }
                }


            }
            else if (rb_protocol2.Checked == true)
            {
                string stringIP = txt_ServerHttp.Text.Trim();
                if (cb2.Text == "")
                {
                    if (stringIP != "")
                    {
                        if (stringIP.Length > 1) {
                         
                            if (stringIP.Substring(0, 2) != "Ht")
                            {
                                if (stringIP.Substring(0, 2) != "HT")
                                {
                                    if (stringIP.Substring(0, 2) != "ht")
                                    {
                                        cb2.Text = "http://" + txt_ServerHttp.Text;
                                    }


                                }
                            }

                        }
                    }
                }

            }

            if (tb3.Text == "")
            {
                return false;
            }

            if (rb_protocol1.Checked == true)
            {
                if (cb1.Text == "")
                {
                    return false;
                }
                // An ordinal, case-sensitive search: "sql" anywhere in cb1 waives the password,
                // but "SQL" does not.
                if (cb1.Text.IndexOf("sql", System.StringComparison.Ordinal) == -1) {
                 
                    if (Tb2.Text == "") {
                        return false;
                    }
                }



                // Compares the untrimmed text, so a box holding only spaces passes this check.
                if (txt_ServerIP.Text == "")
                {
                    return false;
                }
            }

            return result;
        }


        #endregion

        #region "检查已经安装的数据引擎"

        /// <summary>
        /// Sets server name, database and password on SQLConterMod before ConnectSql_SuxServer
        /// runs, so the connection is set up from these values.
        /// </summary>
        public static void IniDataConnection(string SQLServerName, string SQLDataBase, string SQLPW)
        {

            TopMod.CodeMod.Object2007.SQLConterMod.ServerName = SQLServerName;
            TopMod.CodeMod.Object2007.SQLConterMod.DbName = SQLDataBase;
            TopMod.CodeMod.Object2007.SQLConterMod.PassWord = SQLPW;


            //配置连接路径
            SuxClass.Module_SQL.ConnectSql_SuxServer();

        }






        /// <summary>
        /// Builds the same colon-stripped address as the OK path and runs the server-property query
        /// without the CodemudSource column through FrmLoginFig.TestDS, returning its result. It is
        /// called only when rb_protocol1 is checked, so stringIP is set. The database name is
        /// quoted the same way as in btn_Ok_Click.
        /// </summary>
        private bool TestDataConnection()
        {
            string stringIP = null;

            //中间库
            string Account = cb1.Text.Trim();
            string Pwd = Tb2.Text.Trim();

            if (rb_protocol1.Checked == true)
            {
                stringIP = txt_ServerIP.Text.Trim();
                //先检查是否已经加入了端口号
                if (stringIP.Length >= stringIP.IndexOf(":") + 1)
                {
                    string PortNew = stringIP.Substring(stringIP.IndexOf(":") + 1);

                    if (string.IsNullOrEmpty(PortNew))
                    {
                        stringIP = stringIP.Substring(0, stringIP.Length - 1);
                    }
                }
            }
            string formattedIp = FormatIp(stringIP);


            SuxServerData.FrmLoginFig frm = new SuxServerData.FrmLoginFig(stringIP, Account, Pwd, tb3.Text);
            string msg = null;

            string sql = " SELECT SERVERPROPERTY('ServerName') as ServerName, SERVERPROPERTY('InstanceName') as InstanceName, @@LANGUAGE as 语言, 	";
            sql = sql + " DATABASEPROPERTYEX('" + tb3.Text.Replace("'", "''") + "', 'Collation') as 字符集, SERVERPROPERTY('ProductVersion') as 产品名,   @@VERSION as 版本";

            return frm.TestDS(sql, Account, Pwd, ref msg, formattedIp);
        }
        #endregion


        /// <summary>
        /// Copies the login form's cb2 text each time this box gets focus; if that changes the
        /// text, cb2_TextChanged clears IsWebFDChange.
        /// </summary>
        private void cb2_GotFocus(object sender, System.EventArgs e)
        {
            cb2.Text = TopMod.CodeMod.SuxClientControls.FrmLogin.cb2.Text;
        }

        /// <summary>
        /// KeyDown runs before Backspace removes its character, so FormatIp sees the text as it was
        /// before the deletion.
        /// </summary>
        private void Txt_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            //当键盘按下事件发生在 txt_ServerIP 文本框中时，执行以下代码 
            if (sender == txt_ServerIP)
            {
                //判断是否是退格键
                if (e.KeyCode == Keys.Back)
                {
                    //处理代码；如果有点后面没有内容
                    // Only FormatIp's write-back to the text box has an effect.
                    FormatIp(txt_ServerIP.Text);


                }
            }
        }

        #region "通讯协议选择"
        /// <summary>
        /// Both handlers act only for the button that became checked; the event raised for the
        /// button being unchecked changes nothing.
        /// </summary>
        private void rb_protocol1_CheckedChanged(object sender, EventArgs e)
        {
            if (rb_protocol1.Checked == true)
            {
                txt_ServerIP.Visible = true;
                txt_ServerHttp.Visible = false;
            }
        }
        private void rb_protocol2_CheckedChanged(object sender, EventArgs e)
        {
            if (rb_protocol2.Checked == true)
            {
                txt_ServerIP.Visible = false;
                txt_ServerHttp.Visible = true;
            }
        }
        #endregion

        #region "连接服务器测试"
        /// <summary>
        /// Checks input with a warning for each missing field, then logs in through TestLoginClient
        /// with an address built for the chosen protocol. Unlike CheckData, the password is waived
        /// only when cb1 starts with lowercase "sql", and the server name is checked after
        /// trimming.
        /// </summary>
        private void btn_Test_Click(object sender, System.EventArgs e)
        {

           
            if (tb3.Text.Trim() == "")
            {
                MessageBox.Show("中间库 不允许为空!", "请输入", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (rb_protocol1.Checked == true)
            {
                if (cb1.Text.Trim() == "")
                {
                    MessageBox.Show("认证方式 不允许为空!", "请输入", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                if (!cb1.Text.Trim().StartsWith("sql", System.StringComparison.Ordinal))
                {
                    if (Tb2.Text.Trim() == "")
                    {
                        MessageBox.Show("密码 不允许为空!", "请输入", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return;
                    }
                }
                if (txt_ServerIP.Text.Trim() == "")
                {
                    MessageBox.Show("服务器名称 不允许为空!", "请输入", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }

            }

            if (rb_protocol2.Checked == true)
            {
                string stringHttp = txt_ServerHttp.Text.Trim();
                if(string.IsNullOrEmpty(stringHttp))
                {
                    // An empty web address ends the test with no message.
                    return;
                }
              
                if (stringHttp.Substring(stringHttp.Length - 1, 1) != "/")
                {
                    stringHttp += "/";
                    txt_ServerHttp.Text = stringHttp;
                }

                //Web服务
                string Ssql = "  SELECT STIsRight FROM STICache";

                // Runs the query on the "中间库" connection; a true result shows a message and stops
                // the test before any login.
                object cacheValue = InterClass.ExecuteScalar("中间库", Ssql, null, CommandType.Text);

                if (Convert.ToBoolean(cacheValue) == true)
                {
                    MessageBox.Show("已安装CloudWeb+服务，无需使用REST。");
                    return;
                }

            }


            //测试登录
            string Http = null;
            if (rb_protocol2.Checked == true)
            {
                Http = txt_ServerHttp.Text.Trim();
            }
            if (rb_protocol1.Checked == true)
            {
                string stringIP = txt_ServerIP.Text.Trim();

                //先检查是否已经加入了端口号
                if (stringIP.Length >= stringIP.IndexOf(":") + 1)
                {
                    string PortNew = stringIP.Substring(stringIP.IndexOf(":") + 1);

                    if (string.IsNullOrEmpty(PortNew))
                    {
                        stringIP = stringIP.Substring(0, stringIP.Length - 1);
                    }
                }
                Http = "http://" + stringIP;
                Http += "/CloudCST";
            }

            //test 登录
            // The public key is refreshed only when a MAC value exists. It uses ApiUrl as it
            // stands before TestLoginClient replaces it with the new address.
            string MACheck = TopMod.CodeMod.SuxClientControls.FrmLogin.pubKeyMacValue;
            if (string.IsNullOrEmpty(MACheck) == false)
            {
                TopMod.CodeMod.Services.FrmLoginClientMod.GetNewPublicKeyStr(TopMod.CodeMod.Plat_System.FrmLoginClient.FlexOpeMod.ApiUrl);
            }
            

            // TestLoginClient answers whether the login succeeded; the branches below run only then.
            bool loginOk = TestLoginClient(Http);

            if (loginOk == true)
            {
               
                // For the web protocol, success is reported only while IsWebFDChange is true. It
                // is set by a successful TCP/IP test and cleared by edits to cb2 or Tb1, so after
                // such an edit the "not allowed" message shows until a TCP/IP test succeeds.
                if (rb_protocol2.Checked == true)
                {
                    if (InterClass.IsWebFDChange == true)
                    {
                        MessageBox.Show("服务器“" + txt_ServerHttp.Text.Trim() + "” 连接成功");
                    }
                    else
                    {
                        MessageBox.Show("服务器不允许修改!");
                    }
                }
                if (rb_protocol1.Checked == true)
                {
                    // A failed database test leaves IsWebFDChange unchanged and shows no message
                    // from this method.
                    if (TestDataConnection())
                    {
                        InterClass.IsWebFDChange = true;
                        return;
                    }
                }
            }


        }

        #region 私有 "测试Restful的服务器并登陆"

        /// <summary>
        /// Stores the address in both ApiUrl fields before PlatIni and LoginRun run. The new
        /// address stays in place even when the login fails.
        /// </summary>
        private bool TestLoginClient(string Http)
        {


            TopMod.CodeMod.Plat_System.FrmLoginClient.FlexOpeMod.ApiUrl = Http;
            InterClass.ApiUrl = Http;

            TopMod.CodeMod.Services.FrmLoginClientMod.PlatIni();
            return TopMod.CodeMod.Plat_System.FrmLoginClient.LoginRun();
        }
        #endregion






        #endregion

        /// <summary>
        /// Any edit to cb2 clears IsWebFDChange.
        /// </summary>
        private void cb2_TextChanged(object sender, EventArgs e)
        {
            InterClass.IsWebFDChange = false;
        }

        /// <summary>
        /// Tb1 edits clear the same flag, as cb2 edits do.
        /// </summary>
        private void Tb1_TextChanged(object sender, EventArgs e)
        {
            InterClass.IsWebFDChange = false;
        }

    }
}
