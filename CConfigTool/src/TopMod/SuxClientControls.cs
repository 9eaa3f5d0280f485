using System.Windows.Forms;

namespace TopMod.CodeMod.SuxClientControls
{
    /// <summary>
    /// The login form's state that the settings form reads and sets.
    /// </summary>
    public static class FrmLogin
    {
        public static bool DataBaseMssql;
        public static string pubKeyMacValue;
        public static Button btn_Login = new Button();
        public static ComboBox cb2 = new ComboBox();
    }
}
