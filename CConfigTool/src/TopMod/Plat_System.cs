using System;
using System.Net;

namespace TopMod.CodeMod.Plat_System
{
    public static class FrmLoginClient
    {
        public static class FlexOpeMod
        {
            public static string ApiUrl;
        }

        /// <summary>
        /// Signs this client in at FlexOpeMod.ApiUrl; false when the platform refuses it or cannot be
        /// reached.
        /// </summary>
        public static bool LoginRun()
        {
            try
            {
                using (WebClient Client = new WebClient())
                {
                    Client.UploadString(Services.FrmLoginClientMod.RemoveEndHttp(FlexOpeMod.ApiUrl) + "/Login", Environment.MachineName);
                }
                return true;
            }
            catch
            {
                return false;
            }
        }
    }
}
