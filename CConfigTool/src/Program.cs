/*
 * Starts the Windows Forms message loop with FrmDataConnection as its main window.
 */
using System;
using System.Windows.Forms;

namespace CConfigTool
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.Run(new FrmDataConnection());
        }
    }
}
