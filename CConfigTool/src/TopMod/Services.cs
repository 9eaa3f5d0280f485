using System.Net;

namespace TopMod.CodeMod.Services
{
    public static class FrmLoginClientMod
    {
        /// <summary>
        /// Points the platform login at the address the program uses.
        /// </summary>
        public static void PlatIni()
        {
            Plat_System.FrmLoginClient.FlexOpeMod.ApiUrl = CConfigTool.InterClass.ApiUrl;
        }

        /// <summary>
        /// Asks the platform at ApiUrl for a new public key; null when it cannot be reached.
        /// </summary>
        public static string GetNewPublicKeyStr(string ApiUrl)
        {
            try
            {
                using (WebClient Client = new WebClient())
                {
                    return Client.DownloadString(RemoveEndHttp(ApiUrl) + "/PublicKey");
                }
            }
            catch
            {
                return null;
            }
        }

        public static string RemoveEndHttp(string Http)
        {
            return Http.EndsWith("/") ? Http.Substring(0, Http.Length - 1) : Http;
        }
    }
}
