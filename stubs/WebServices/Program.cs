// Stand-in for the vendor's web services that the program reaches through the addresses of its
// settings (settings.ini [WebServices], default from SECURITY_WEBSERVICES_URL): the activation and
// licence server, the account/mail/task services, the update check and the ads.
// One HttpListener on http://127.0.0.1:<port>/ ; port = first argument, else SECURITY_WS_PORT,
// else 8790.
//   /activator  POST JSON (field ts_command): every key check, activation, company lookup, module
//               trial and module validation is refused ("00" for key checks, "0" otherwise, "null"
//               for check_company).
//   /services   GET ?o=check_my_license -> <val>0</val> (token not valid)
//               GET ?o=check_update     -> <val>0</val> (no update)
//               GET ?o=get_task_list / insert_task -> 1
//               POST JSON send_mail -> 1 (the mail is written to stdout)
//               POST JSON get_account -> the account as sent, with no company code and no id
//               POST JSON check_device_binding and anything else -> 0
//   /ads        -> [] (no ads)
//   /cloud      POST JSON: the cloud of SmartAccess (Cloud.cs)
//   anything else GET -> a plain page naming the path (pages the program opens in a browser).
using System;
using System.IO;
using System.Net;
using System.Text;
using Newtonsoft.Json.Linq;

namespace WebServices
{
    public static class Program
    {
        public static void Main(string[] args)
        {
            string port = args.Length > 0 ? args[0] : Environment.GetEnvironmentVariable("SECURITY_WS_PORT");
            if (string.IsNullOrEmpty(port))
            {
                port = "8790";
            }

            HttpListener listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            Console.WriteLine("WebServices stand-in listening on 127.0.0.1:" + port);

            while (true)
            {
                HttpListenerContext ctx = listener.GetContext();
                string answer;
                try
                {
                    answer = Answer(ctx.Request);
                }
                catch (Exception ex)
                {
                    answer = "0";
                    Console.WriteLine("error: " + ex.Message);
                }

                byte[] data = Encoding.UTF8.GetBytes(answer);
                ctx.Response.ContentType = "text/plain; charset=utf-8";
                ctx.Response.ContentLength64 = data.Length;
                ctx.Response.OutputStream.Write(data, 0, data.Length);
                ctx.Response.Close();
            }
        }

        static string Answer(HttpListenerRequest request)
        {
            string path = request.Url.AbsolutePath.Trim('/').ToLowerInvariant();
            string body = "";
            if (request.HasEntityBody)
            {
                using (StreamReader sr = new StreamReader(request.InputStream, Encoding.UTF8))
                {
                    body = sr.ReadToEnd();
                }
            }

            JObject json = null;
            if (body.TrimStart().StartsWith("{"))
            {
                json = JObject.Parse(body);
            }

            string command = json != null ? (string)json["ts_command"] ?? "" : request.QueryString["o"] ?? "";
            Console.WriteLine(request.HttpMethod + " /" + path + " " + command);

            switch (path)
            {
                case "activator":
                    if (command == "check_key" || command == "check_key_extended")
                    {
                        return "00";
                    }
                    return command == "check_company" ? "null" : "0";

                case "services":
                    switch (command)
                    {
                        case "check_my_license":
                        case "check_update":
                            return "<val>0</val>";
                        case "get_task_list":
                        case "insert_task":
                        case "send_mail":
                            if (json != null)
                            {
                                Console.WriteLine(json.ToString());
                            }
                            return "1";
                        case "get_account":
                            return new JObject { ["email"] = json["email"], ["cod"] = "", ["id_online"] = 0 }.ToString();
                        default:
                            return "0";
                    }

                case "ads":
                    return "[]";

                case "cloud":
                    return Cloud.Answer(request, json, command);

                default:
                    return "<html><body>" + WebUtility.HtmlEncode(path) + "</body></html>";
            }
        }
    }
}
