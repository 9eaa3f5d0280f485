using System;

namespace CConfigTool
{
    public partial class FrmDataConnection : System.Windows.Forms.Form
    {

        //注意:   以下代码片断是使用 Windows 窗体设计器进行修改所必需的。
        //可以使用 Windows 窗体设计器修改它。
        //请勿使用代码编辑器修改它。
        [System.Diagnostics.DebuggerStepThrough()]private void InitializeComponent()
        {
            this.Label1 = new System.Windows.Forms.Label();
            this.Label2 = new System.Windows.Forms.Label();
            this.Label3 = new System.Windows.Forms.Label();
            this.Label4 = new System.Windows.Forms.Label();
            this.Label5 = new System.Windows.Forms.Label();
            this.Label6 = new System.Windows.Forms.Label();
            this.Tb1 = new System.Windows.Forms.TextBox();
            this.Tb2 = new System.Windows.Forms.TextBox();
            this.tb3 = new System.Windows.Forms.TextBox();
            this.cb1 = new System.Windows.Forms.ComboBox();
            this.cb2 = new System.Windows.Forms.ComboBox();
            this.txt_ServerIP = new System.Windows.Forms.MaskedTextBox();
            this.txt_ServerHttp = new System.Windows.Forms.TextBox();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.GroupBox3 = new System.Windows.Forms.GroupBox();
            this.rb_protocol1 = new System.Windows.Forms.RadioButton();
            this.rb_protocol2 = new System.Windows.Forms.RadioButton();
            this.btn_Ok = new System.Windows.Forms.Button();
            this.btn_Cancel = new System.Windows.Forms.Button();
            this.btn_Test = new System.Windows.Forms.Button();
            this.L_Line = new System.Windows.Forms.Label();
            this.GroupBox1.SuspendLayout();
            this.GroupBox2.SuspendLayout();
            this.GroupBox3.SuspendLayout();
            this.SuspendLayout();
            //
            //GroupBox1
            //
            this.GroupBox1.Controls.Add(this.rb_protocol1);
            this.GroupBox1.Controls.Add(this.rb_protocol2);
            this.GroupBox1.Location = new System.Drawing.Point(12, 6);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Size = new System.Drawing.Size(378, 44);
            this.GroupBox1.Text = "通讯协议";
            //
            //rb_protocol1
            //
            this.rb_protocol1.AutoSize = true;
            this.rb_protocol1.Checked = true;
            this.rb_protocol1.Location = new System.Drawing.Point(16, 18);
            this.rb_protocol1.Name = "rb_protocol1";
            this.rb_protocol1.Text = "TCP/IP 直连数据库";
            this.rb_protocol1.CheckedChanged += new System.EventHandler(this.rb_protocol1_CheckedChanged);
            //
            //rb_protocol2
            //
            this.rb_protocol2.AutoSize = true;
            this.rb_protocol2.Location = new System.Drawing.Point(196, 18);
            this.rb_protocol2.Name = "rb_protocol2";
            this.rb_protocol2.Text = "Web 服务 (HTTP)";
            this.rb_protocol2.CheckedChanged += new System.EventHandler(this.rb_protocol2_CheckedChanged);
            //
            //GroupBox2
            //
            this.GroupBox2.Controls.Add(this.Label4);
            this.GroupBox2.Controls.Add(this.txt_ServerIP);
            this.GroupBox2.Controls.Add(this.txt_ServerHttp);
            this.GroupBox2.Controls.Add(this.Label5);
            this.GroupBox2.Controls.Add(this.cb2);
            this.GroupBox2.Controls.Add(this.Label1);
            this.GroupBox2.Controls.Add(this.Tb1);
            this.GroupBox2.Location = new System.Drawing.Point(12, 54);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Size = new System.Drawing.Size(378, 74);
            this.GroupBox2.Text = "服务器";
            //
            //Label4
            //
            this.Label4.AutoSize = true;
            this.Label4.Location = new System.Drawing.Point(10, 22);
            this.Label4.Name = "Label4";
            this.Label4.Text = "服务器名称/Web地址:";
            //
            //txt_ServerIP
            //
            this.txt_ServerIP.Location = new System.Drawing.Point(128, 18);
            this.txt_ServerIP.Name = "txt_ServerIP";
            this.txt_ServerIP.Size = new System.Drawing.Size(240, 21);
            this.txt_ServerIP.KeyDown += new System.Windows.Forms.KeyEventHandler(this.Txt_KeyDown);
            //
            //txt_ServerHttp
            //
            this.txt_ServerHttp.Location = new System.Drawing.Point(128, 18);
            this.txt_ServerHttp.Name = "txt_ServerHttp";
            this.txt_ServerHttp.Size = new System.Drawing.Size(240, 21);
            //
            //Label5
            //
            this.Label5.AutoSize = true;
            this.Label5.Location = new System.Drawing.Point(10, 49);
            this.Label5.Name = "Label5";
            this.Label5.Text = "登录服务器:";
            //
            //cb2
            //
            this.cb2.Location = new System.Drawing.Point(128, 45);
            this.cb2.Name = "cb2";
            this.cb2.Size = new System.Drawing.Size(130, 20);
            this.cb2.GotFocus += new System.EventHandler(this.cb2_GotFocus);
            this.cb2.TextChanged += new System.EventHandler(this.cb2_TextChanged);
            //
            //Label1
            //
            this.Label1.AutoSize = true;
            this.Label1.Location = new System.Drawing.Point(266, 49);
            this.Label1.Name = "Label1";
            this.Label1.Text = "税号:";
            //
            //Tb1
            //
            this.Tb1.Location = new System.Drawing.Point(304, 45);
            this.Tb1.Name = "Tb1";
            this.Tb1.Size = new System.Drawing.Size(64, 21);
            this.Tb1.TextChanged += new System.EventHandler(this.Tb1_TextChanged);
            //
            //GroupBox3
            //
            this.GroupBox3.Controls.Add(this.Label6);
            this.GroupBox3.Controls.Add(this.tb3);
            this.GroupBox3.Controls.Add(this.Label2);
            this.GroupBox3.Controls.Add(this.cb1);
            this.GroupBox3.Controls.Add(this.Label3);
            this.GroupBox3.Controls.Add(this.Tb2);
            this.GroupBox3.Location = new System.Drawing.Point(12, 132);
            this.GroupBox3.Name = "GroupBox3";
            this.GroupBox3.Size = new System.Drawing.Size(378, 74);
            this.GroupBox3.Text = "数据库";
            //
            //Label6
            //
            this.Label6.AutoSize = true;
            this.Label6.Location = new System.Drawing.Point(10, 22);
            this.Label6.Name = "Label6";
            this.Label6.Text = "中间库:";
            //
            //tb3
            //
            this.tb3.Location = new System.Drawing.Point(72, 18);
            this.tb3.Name = "tb3";
            this.tb3.Size = new System.Drawing.Size(110, 21);
            //
            //Label2
            //
            this.Label2.AutoSize = true;
            this.Label2.Location = new System.Drawing.Point(192, 22);
            this.Label2.Name = "Label2";
            this.Label2.Text = "认证方式:";
            //
            //cb1
            //
            this.cb1.Location = new System.Drawing.Point(258, 18);
            this.cb1.Name = "cb1";
            this.cb1.Size = new System.Drawing.Size(110, 20);
            //
            //Label3
            //
            this.Label3.AutoSize = true;
            this.Label3.Location = new System.Drawing.Point(10, 49);
            this.Label3.Name = "Label3";
            this.Label3.Text = "密码:";
            //
            //Tb2
            //
            this.Tb2.Location = new System.Drawing.Point(72, 45);
            this.Tb2.Name = "Tb2";
            this.Tb2.PasswordChar = '*';
            this.Tb2.Size = new System.Drawing.Size(110, 21);
            //
            //L_Line
            //
            this.L_Line.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.L_Line.Location = new System.Drawing.Point(12, 212);
            this.L_Line.Name = "L_Line";
            this.L_Line.Size = new System.Drawing.Size(378, 2);
            //
            //btn_Test
            //
            this.btn_Test.Location = new System.Drawing.Point(12, 218);
            this.btn_Test.Name = "btn_Test";
            this.btn_Test.Size = new System.Drawing.Size(75, 23);
            this.btn_Test.Text = "测试(&T)";
            this.btn_Test.Click += new System.EventHandler(this.btn_Test_Click);
            //
            //btn_Ok
            //
            this.btn_Ok.Location = new System.Drawing.Point(234, 218);
            this.btn_Ok.Name = "btn_Ok";
            this.btn_Ok.Size = new System.Drawing.Size(75, 23);
            this.btn_Ok.Text = "确定(&O)";
            this.btn_Ok.Click += new System.EventHandler(this.btn_Ok_Click);
            //
            //btn_Cancel
            //
            this.btn_Cancel.Location = new System.Drawing.Point(315, 218);
            this.btn_Cancel.Name = "btn_Cancel";
            this.btn_Cancel.Size = new System.Drawing.Size(75, 23);
            this.btn_Cancel.Text = "取消(&C)";
            this.btn_Cancel.Click += new System.EventHandler(this.btn_Cancel_Click);
            //
            //FrmDataConnection
            //
            this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.ClientSize = new System.Drawing.Size(402, 245);
            this.MaximizeBox = false;
            this.Name = "FrmDataConnection";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "服务器数据库连接设置";
            this.Controls.Add(this.GroupBox1);
            this.Controls.Add(this.GroupBox2);
            this.Controls.Add(this.GroupBox3);
            this.Controls.Add(this.L_Line);
            this.Controls.Add(this.btn_Test);
            this.Controls.Add(this.btn_Ok);
            this.Controls.Add(this.btn_Cancel);

            this.Load += new System.EventHandler(this.FrmDataConnection_Load);
            this.GroupBox1.ResumeLayout(false);
            this.GroupBox1.PerformLayout();
            this.GroupBox2.ResumeLayout(false);
            this.GroupBox2.PerformLayout();
            this.GroupBox3.ResumeLayout(false);
            this.GroupBox3.PerformLayout();
            this.ResumeLayout(false);

        }
        internal virtual System.Windows.Forms.Label Label1 { get; set; }
        internal virtual System.Windows.Forms.Label Label2 { get; set; }
        internal virtual System.Windows.Forms.Label Label3 { get; set; }
        internal virtual System.Windows.Forms.TextBox Tb1 { get; set; }
        internal virtual System.Windows.Forms.ComboBox cb1 { get; set; }
        internal virtual System.Windows.Forms.TextBox Tb2 { get; set; }
        internal virtual System.Windows.Forms.Button btn_Ok { get; set; }
        internal virtual System.Windows.Forms.Button btn_Cancel { get; set; }
        internal virtual System.Windows.Forms.GroupBox GroupBox1 { get; set; }
        internal virtual System.Windows.Forms.GroupBox GroupBox2 { get; set; }
        internal virtual System.Windows.Forms.GroupBox GroupBox3 { get; set; }
        internal virtual System.Windows.Forms.RadioButton rb_protocol2 { get; set; }
        internal virtual System.Windows.Forms.RadioButton rb_protocol1 { get; set; }
        internal virtual System.Windows.Forms.MaskedTextBox txt_ServerIP { get; set; }
        internal virtual System.Windows.Forms.Label Label4 { get; set; }
        internal virtual System.Windows.Forms.Button btn_Test { get; set; }
        internal virtual System.Windows.Forms.Label L_Line { get; set; }
        internal virtual System.Windows.Forms.TextBox txt_ServerHttp { get; set; }
        internal virtual System.Windows.Forms.Label Label6 { get; set; }
        internal virtual System.Windows.Forms.TextBox tb3 { get; set; }
        internal virtual System.Windows.Forms.ComboBox cb2 { get; set; }
        internal virtual System.Windows.Forms.Label Label5 { get; set; }
    }
}
