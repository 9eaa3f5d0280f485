/*
 * These xUnit tests drive FrmDataConnection as a shown form. Each test points InterClass's two
 * settings files at a fresh temp folder, writes a Sys section, opens the form, sets controls found
 * by name and clicks buttons. It then checks the form's state, the static login button and the INI
 * files. A timer closes each other window a click opens and records its text, so modal boxes don't
 * block the test. The PlatformStub fixture runs PlatformLogin.exe under mono on a free loopback
 * port once per test class.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Windows.Forms;
using TopMod.CodeMod;
using TopMod.CodeMod.SuxClientControls;
using Xunit;

namespace CConfigTool.Tests
{
    // The platform login stand-in from stubs/, on a free port of 127.0.0.1.
    public class PlatformStub : IDisposable
    {
        public readonly int Port;
        private readonly Process Stub;

        public PlatformStub()
        {
            // Binding to port 0 lets the OS choose a free port; the port is read, then released so
            // the started process can listen on it.
            TcpListener Free = new TcpListener(IPAddress.Loopback, 0);
            Free.Start();
            Port = ((IPEndPoint)Free.LocalEndpoint).Port;
            Free.Stop();
            // The path is quoted so a base directory with spaces stays one argument, and the port
            // follows as the process's args[0].
            Stub = Process.Start(new ProcessStartInfo("mono", "\"" + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PlatformLogin.exe") + "\" " + Port) { UseShellExecute = false });
            // Polls up to 100 times at 100 ms, about 10 seconds, until a TCP connect succeeds;
            // after the last try the constructor returns without error.
            for (int i = 0; i < 100; i++)
            {
                try
                {
                    new TcpClient("127.0.0.1", Port).Close();
                    return;
                }
                catch (SocketException)
                {
                    System.Threading.Thread.Sleep(100);
                }
            }
        }

        public void Dispose()
        {
            Stub.Kill();
        }
    }

    public class FrmDataConnectionTests : IClassFixture<PlatformStub>, IDisposable
    {
        /// <summary>
        /// Saved points its addresses at port 1 of the loopback, where no listener is expected; Web
        /// adds rb_protocol2=1 to select the web protocol.
        /// </summary>
        private const string Saved = "txt_ServerIP=db1\r\ntxt_ServerHttp=http://127.0.0.1:1/old/\r\ntb3=Mid\r\ncb1=sql\r\ncb2=http://127.0.0.1:1/\r\nTb1=T1\r\nTb2=\r\nWebFD=http://127.0.0.1:1/old\r\n";
        private const string Web = Saved + "rb_protocol1=0\r\nrb_protocol2=1\r\n";
        private readonly string Dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
        private readonly PlatformStub Platform;
        private FrmDataConnection Frm;

        public FrmDataConnectionTests(PlatformStub platform)
        {
            Platform = platform;
            Directory.CreateDirectory(Dir);
            // Both paths are redirected before any form is created, giving each test its own
            // folder, which Dispose deletes.
            InterClass.AccessSttType = Path.Combine(Dir, "AccessSttType.ini");
            InterClass.WebFDTaxCode = Path.Combine(Dir, "WebFDTaxCode.ini");
            // Static state shared by all tests is reset here, but pubKeyMacValue and IsWebFDChange
            // are not.
            AccessFile.AccessWrite.Clear();
            SuxClass.Module_SQL.SqlConn = new SqlConnection();
        }

        public void Dispose()
        {
            Frm.Dispose();
            Directory.Delete(Dir, true);
        }

        // Opens the form as Program.Main does, on the given Sys section.
        private void Open(string sys)
        {
            File.WriteAllText(InterClass.AccessSttType, "[Sys]\r\n" + sys);
            Frm = new FrmDataConnection();
            Frm.Show();
        }

        private T C<T>(string name) where T : Control
        {
            return (T)Frm.Controls.Find(name, true)[0];
        }

        // Clicks the button; returns the text of each window it opened (a message box's message), closing it.
        private List<string> Click(string button)
        {
            List<string> Shown = new List<string>();
            // The timer ticks on the UI thread while the modal window's own message loop runs. It
            // reads the message from a private msgbox_text field when the window has one, and the
            // title otherwise.
            using (Timer Closer = new Timer { Interval = 100 })
            {
                Closer.Tick += (s, e) =>
                {
                    foreach (Form f in Application.OpenForms)
                        if (f != Frm)
                        {
                            FieldInfo Text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance);
                            Shown.Add(Text == null ? f.Text : (string)Text.GetValue(f));
                            f.Close();
                            // The loop stops right after Close, so only one window is handled per
                            // tick.
                            break;
                        }
                };
                Closer.Start();
                C<Button>(button).PerformClick();
            }
            return Shown;
        }

        private static Hashtable Section(string file, string name)
        {
            Hashtable Values = new Hashtable();
            IniDataAccess.ReadToStruct(file, name, Values);
            return Values;
        }

        [Fact]
        public void Load_ShowsTheSavedSettings()
        {
            Open(Web);

            // With rb_protocol2=1 the test expects the web address box to show and the IP box to
            // be hidden.
            Assert.True(C<RadioButton>("rb_protocol2").Checked);
            Assert.False(C<RadioButton>("rb_protocol1").Checked);
            Assert.True(C<TextBox>("txt_ServerHttp").Visible);
            Assert.False(C<MaskedTextBox>("txt_ServerIP").Visible);
            Assert.Equal("http://127.0.0.1:1/old/", C<TextBox>("txt_ServerHttp").Text);
            Assert.Equal("Mid", C<TextBox>("tb3").Text);
        }

        [Theory]
        [InlineData("http://127.0.0.1:1/new")]
        [InlineData("http://127.0.0.1:1/new/")]
        public void Ok_OnWebProtocol_SavesSysAndFd_EnablesLoginAndCloses(string url)
        {
            // The [Other] section checks that saving FD keeps the rest of the file.
            File.WriteAllText(InterClass.WebFDTaxCode, "[Other]\r\nKey=kept\r\n[FD]\r\nWebFD=x\r\n");
            Open(Saved + "rb_protocol1=1\r\nrb_protocol2=0\r\n");
            C<RadioButton>("rb_protocol2").Checked = true;
            C<TextBox>("txt_ServerHttp").Text = url;
            FrmLogin.btn_Login.Enabled = false;

            Assert.Empty(Click("btn_Ok"));

            Assert.True(Frm.IsDisposed);
            Assert.True(FrmLogin.btn_Login.Enabled);
            Hashtable Sys = Section(InterClass.AccessSttType, "Sys");
            // Both inputs, with or without the slash, must be saved with one trailing slash in Sys
            // and without it in FD: /new gives /new/ and /new.
            Assert.Equal("http://127.0.0.1:1/new/", Sys["txt_ServerHttp"]);
            Assert.Equal("0", Sys["rb_protocol1"]);
            Assert.Equal("1", Sys["rb_protocol2"]);
            Assert.Equal("http://127.0.0.1:1/new", Section(InterClass.WebFDTaxCode, "FD")["WebFD"]);
            Assert.Equal("kept", Section(InterClass.WebFDTaxCode, "Other")["Key"]);
        }

        // Each case leaves one field CheckData needs empty: OK shows nothing, saves nothing, stays open.
        [Theory]
        [InlineData(false, "", "sql", "", "db1")]
        [InlineData(true, "Mid", "", "", "db1")]
        [InlineData(true, "Mid", "windows", "", "db1")]
        [InlineData(true, "Mid", "sql", "", "")]
        public void Ok_WithARequiredFieldEmpty_DoesNothing(bool direct, string middle, string account, string pwd, string server)
        {
            Open(Web);
            // The first case uses the web protocol with no middle database; the others use the
            // direct protocol with an empty account, an empty password, or an empty server.
            C<RadioButton>(direct ? "rb_protocol1" : "rb_protocol2").Checked = true;
            C<TextBox>("tb3").Text = middle;
            C<ComboBox>("cb1").Text = account;
            C<TextBox>("Tb2").Text = pwd;
            C<MaskedTextBox>("txt_ServerIP").Text = server;
            FrmLogin.btn_Login.Enabled = false;

            Assert.Empty(Click("btn_Ok"));

            Assert.False(Frm.IsDisposed);
            Assert.False(FrmLogin.btn_Login.Enabled);
            // The Sys file must match exactly what Open wrote, so any rewrite fails the test, even
            // one with the same values.
            Assert.Equal("[Sys]\r\n" + Web, File.ReadAllText(InterClass.AccessSttType));
        }

        // The dotted address passes CheckData: OK asks for the server's login; with no SQL Server here it stays open.
        [Fact]
        public void Ok_OnDirectProtocol_WithADottedAddress_AsksForTheServerLogin()
        {
            Open(Web);
            C<RadioButton>("rb_protocol1").Checked = true;
            C<MaskedTextBox>("txt_ServerIP").Text = "127.0.0.1";

            // The one window expected is the login dialog, titled as FrmLoginFig builds it from
            // the server.
            Assert.Equal(new[] { "服务器 127.0.0.1" }, Click("btn_Ok"));
            Assert.False(Frm.IsDisposed);
        }

        [Fact]
        public void Test_WithEmptyMiddleDatabase_Warns()
        {
            Open(Web);
            C<TextBox>("tb3").Text = "";

            Assert.Equal(new[] { "中间库 不允许为空!" }, Click("btn_Test"));
        }

        [Fact]
        public void Test_OnWebProtocol_SignsInAtTheAddressGiven()
        {
            Open(Web);
            string Url = "http://127.0.0.1:" + Platform.Port + "/CloudCST";
            C<TextBox>("txt_ServerHttp").Text = Url;
            // These statics are set before the click, and the constructor does not reset them, so
            // they stay set for later tests.
            FrmLogin.pubKeyMacValue = "00-0C-29-00-00-01";
            InterClass.IsWebFDChange = true;

            // The success message shows the address with a slash appended, and the platform
            // login's ApiUrl must hold that same value.
            Assert.Equal(new[] { "服务器“" + Url + "/” 连接成功" }, Click("btn_Test"));
            Assert.Equal(Url + "/", TopMod.CodeMod.Plat_System.FrmLoginClient.FlexOpeMod.ApiUrl);
        }

        [Fact]
        public void Test_OnWebProtocol_WhenTheSignInFails_ShowsNothing()
        {
            Open(Web);
            C<TextBox>("txt_ServerHttp").Text = "http://127.0.0.1:1/CloudCST";
            InterClass.IsWebFDChange = true;

            Assert.Empty(Click("btn_Test"));
        }

        [Fact]
        public void Cancel_ClosesTheForm()
        {
            Open(Web);

            Assert.Empty(Click("btn_Cancel"));
            Assert.True(Frm.IsDisposed);
        }

        [Fact]
        public void IniDataConnection_SetsTheConnectionOthersUse()
        {
            // A form is made only so Dispose has one to dispose; IniDataConnection is called
            // statically.
            Frm = new FrmDataConnection();
            FrmDataConnection.IniDataConnection("127.0.0.1", "Mid", "pw");

            SqlConnectionStringBuilder Conn = new SqlConnectionStringBuilder(SuxClass.Module_SQL.SqlConn.ConnectionString);
            Assert.Equal("127.0.0.1", Conn.DataSource);
            Assert.Equal("Mid", Conn.InitialCatalog);
            Assert.Equal("pw", Conn.Password);
        }
    }
}
