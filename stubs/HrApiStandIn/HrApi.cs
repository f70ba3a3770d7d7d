// A stand-in for the HR time-stamping web API that Solvezo.caltenoAppService imports staff attendance from,
// because that service can't be had here. It serves, on this machine only, the users and time rows
// kept in a JSON data file: { "Authorization": "...", "Users": [ {Id, CardBadgeId, Active, Employee:{...}} ],
// "TimeRows": { "<Id>": [ {FromTime, TomTime} ] } }. A user without Active counts as active. A time row
// with dates is answered for its own day only; a row of times alone ("08:00:00") for every asked day.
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
            Console.WriteLine("HR API stand-in listening until it is ended.");
            System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite);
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
                string active = ctx.Request.QueryString["active"];
                var users = ((JArray)data["Users"]).Where(u => active == null || ((bool?)u["Active"] ?? true) == Convert.ToBoolean(active)).ToList();
                int page = Convert.ToInt32(ctx.Request.QueryString["pageIndex"] ?? "0");
                body = new JObject(new JProperty("TotalItemCount", users.Count),
                    new JProperty("Result", new JArray(users.Skip(page * PageSize).Take(PageSize)))).ToString();
            }
            else if (path.Length == 3 && path[0] == "Stamping" && path[2] == "timeRows" && data["TimeRows"][path[1]] != null)
            {
                DateTime day = DateTime.Parse(ctx.Request.QueryString["dateTime"]).Date;
                body = new JArray(data["TimeRows"][path[1]].Select(r => new JObject(
                        new JProperty("FromTime", OnDay(r["FromTime"], day)), new JProperty("TomTime", OnDay(r["TomTime"], day))))
                    .Where(r => r["FromTime"].Type == JTokenType.Date && ((DateTime)r["FromTime"]).Date == day)).ToString();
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

        // A time alone is taken on the asked day; a date and time, or an empty time, stays as it is.
        private static JToken OnDay(JToken time, DateTime day)
        {
            TimeSpan clock;
            if (time.Type == JTokenType.String && TimeSpan.TryParse((string)time, out clock)) return new JValue(day + clock);
            return time;
        }
    }
}
