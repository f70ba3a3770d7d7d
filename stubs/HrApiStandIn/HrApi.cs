// A stand-in for the HR time-stamping web API that 008 caltenoAppService imports staff attendance from,
// because that service can't be had here. It serves, on this machine only, the users and time rows
// kept in a JSON data file: { "Authorization": "...", "Users": [ {Id, CardBadgeId, Employee:{...}} ],
// "TimeRows": { "<Id>": [ {FromTime, TomTime} ] } }.
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using Newtonsoft.Json.Linq;

namespace HrApiStandIn
{
    public class HrApi
    {
        private const int PageSize = 20;
        private readonly HttpListener listener = new HttpListener();
        private readonly string dataFile;

        public HrApi(string prefix, string dataFile)
        {
            this.dataFile = dataFile;
            listener.Prefixes.Add(prefix);
        }

        public static void Main(string[] args)
        {
            var api = new HrApi(args.Length > 1 ? args[1] : "http://127.0.0.1:8085/", args[0]);
            api.Start();
            Console.WriteLine("HR API stand-in listening; press Enter to stop.");
            Console.ReadLine();
            api.Stop();
        }

        public void Start()
        {
            listener.Start();
            listener.BeginGetContext(OnRequest, null);
        }

        public void Stop()
        {
            listener.Close();
        }

        private void OnRequest(IAsyncResult ar)
        {
            HttpListenerContext ctx;
            try { ctx = listener.EndGetContext(ar); } catch (Exception) { return; }
            listener.BeginGetContext(OnRequest, null);
            int status = 200;
            string body;
            JObject data = JObject.Parse(File.ReadAllText(dataFile));
            string[] path = ctx.Request.Url.AbsolutePath.Trim('/').Split('/');
            if (data["Authorization"] != null && (string)data["Authorization"] != ctx.Request.Headers["Authorization"])
            {
                status = 401; body = "{}";
            }
            else if (path.Length == 1 && path[0] == "users")
            {
                var users = ((JArray)data["Users"]).ToList();
                int page = Convert.ToInt32(ctx.Request.QueryString["pageIndex"] ?? "0");
                body = new JObject(new JProperty("TotalItemCount", users.Count),
                    new JProperty("Result", new JArray(users.Skip(page * PageSize).Take(PageSize)))).ToString();
            }
            else if (path.Length == 3 && path[0] == "Stamping" && path[2] == "timeRows" && data["TimeRows"][path[1]] != null)
            {
                body = data["TimeRows"][path[1]].ToString();
            }
            else
            {
                status = 404; body = "{}";
            }
            byte[] bytes = Encoding.UTF8.GetBytes(body);
            ctx.Response.StatusCode = status;
            ctx.Response.ContentType = "application/json";
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
            ctx.Response.Close();
        }
    }
}
