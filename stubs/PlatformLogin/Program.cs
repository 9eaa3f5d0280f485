// Stand-in for the platform's sign-in service that CConfigTool's Test button calls (the
// address in FrmLoginClient.FlexOpeMod.ApiUrl). It is not a real sign-in service: it answers
// the two requests the tool makes, under any base path on 127.0.0.1:
//   GET  .../PublicKey  a public key (FrmLoginClientMod.GetNewPublicKeyStr)
//   POST .../Login      200 for the client signing in (FrmLoginClient.LoginRun)
// Anything else gets 404. Start: mono PlatformLogin.exe PORT
using System.Net;
using System.Security.Cryptography;
using System.Text;

namespace PlatformLogin
{
    static class Program
    {
        static void Main(string[] args)
        {
            string Key = new RSACryptoServiceProvider(1024).ToXmlString(false);
            HttpListener Listener = new HttpListener();
            Listener.Prefixes.Add("http://127.0.0.1:" + args[0] + "/");
            Listener.Start();
            while (true)
            {
                HttpListenerContext Context = Listener.GetContext();
                string Path = Context.Request.Url.AbsolutePath;
                string Answer = null;
                if (Context.Request.HttpMethod == "GET" && Path.EndsWith("/PublicKey"))
                    Answer = Key;
                else if (Context.Request.HttpMethod == "POST" && Path.EndsWith("/Login"))
                    Answer = "OK";
                else
                    Context.Response.StatusCode = 404;
                byte[] Body = Encoding.UTF8.GetBytes(Answer ?? "");
                Context.Response.OutputStream.Write(Body, 0, Body.Length);
                Context.Response.Close();
            }
        }
    }
}
