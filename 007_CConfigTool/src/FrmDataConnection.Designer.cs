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
            this.SuspendLayout();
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

            this.Load += new System.EventHandler(this.FrmDataConnection_Load);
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
