// Stand-in for the vendor's web servers: serves the online service, the licence service and the
// e-mail-invoice ChargingService as classic .asmx pages on 127.0.0.1, in-process through
// ASP.NET's ApplicationHost with an HttpListener in front (Debian's xsp4 does not run here).
//
// Start (from the repo root, after `dotnet build stubs/OnlineService/OnlineServiceHost.csproj`):
//   MONO_IOMAP=all mono bin/OnlineService/bin/OnlineServiceHost.exe [--port 8780] [--data <folder>]
// Settings: appSettings Port (8780) and DataFolder ("data", relative to bin/OnlineService/) in
// OnlineServiceHost.exe.config; --port and --data override them.
//
// Data: <DataFolder>/OnlineService.xml, one DataSet written as plain XML (no schema), created at
// start when missing and read again on every call, so a test may write or read it at any time.
// Every value is text. Root <OnlineService>, one element per row named after its table, one child
// element per column (a missing column is empty). Tables and columns: Store.Tables in Store.cs.
// For example, a company with its gateway and a latest version for Getlatestversion:
//   <OnlineService>
//     <Companies><CompanyID>CoLt1</CompanyID><CompanyName>Contoso Ltd</CompanyName>
//       <DatabaseName>BrilaVanContoso LtdCoL</DatabaseName></Companies>
//     <Gateways><KeyID>1</KeyID><CompanyID>CoLt1</CompanyID><GatewayName>USAePay</GatewayName>
//       <AssemblyName>BRILAVAN.USAePay</AssemblyName><ClassName>BRILAVAN.USAePay.UsaepayComponents</ClassName>
//       <SettingsFormClassName>BRILAVAN.USAePay.frmSettings</SettingsFormClassName></Gateways>
//     <Settings><Name>LatestVersion</Name><Value>1.2</Value></Settings>
//   </OnlineService>
using System;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Net;
using System.Threading;
using System.Web;
using System.Web.Hosting;

namespace OnlineService
{
    public static class Program
    {
        public static void Main(string[] args)
        {
            string port = ConfigurationManager.AppSettings["Port"] ?? "8780";
            string data = ConfigurationManager.AppSettings["DataFolder"] ?? "data";
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                if (args[i] == "--port") port = args[i + 1];
                else if (args[i] == "--data") data = args[i + 1];
            }
            // The application folder is the one above bin/, where the .asmx pages lie.
            string appDir = Path.GetDirectoryName(Path.GetDirectoryName(typeof(Program).Assembly.Location));
            data = Path.GetFullPath(Path.Combine(appDir, data));

            var host = (AspHost)ApplicationHost.CreateApplicationHost(typeof(AspHost), "/", appDir);
            host.SetDataFile(Path.Combine(data, "OnlineService.xml"));

            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            Console.WriteLine("Online service stand-in on http://127.0.0.1:" + port + "/, data in " + data);
            while (true)
            {
                HttpListenerContext context = listener.GetContext();
                try
                {
                    Serve(host, context);
                }
                catch (Exception ex)
                {
                    Console.Error.WriteLine(ex);
                    context.Response.StatusCode = 500;
                }
                context.Response.Close();
            }
        }

        private static void Serve(AspHost host, HttpListenerContext context)
        {
            HttpListenerRequest request = context.Request;
            var body = new MemoryStream();
            request.InputStream.CopyTo(body);
            var headers = new List<string>();
            foreach (string name in request.Headers.AllKeys)
            {
                headers.Add(name);
                headers.Add(request.Headers[name]);
            }
            string query = request.Url.Query.TrimStart('?');
            Reply reply = host.Process(request.HttpMethod, request.Url.AbsolutePath, query, headers.ToArray(), body.ToArray(),
                request.LocalEndPoint.Address.ToString(), request.LocalEndPoint.Port, request.RemoteEndPoint.Address.ToString());

            HttpListenerResponse response = context.Response;
            response.StatusCode = reply.Status;
            for (int i = 0; i + 1 < reply.Headers.Count; i += 2)
            {
                string name = reply.Headers[i];
                if (name.Equals("Content-Type", StringComparison.OrdinalIgnoreCase)) response.ContentType = reply.Headers[i + 1];
                else if (!name.Equals("Content-Length", StringComparison.OrdinalIgnoreCase) && !name.Equals("Transfer-Encoding", StringComparison.OrdinalIgnoreCase)
                    && !name.Equals("Connection", StringComparison.OrdinalIgnoreCase) && !name.Equals("Keep-Alive", StringComparison.OrdinalIgnoreCase))
                    response.AddHeader(name, reply.Headers[i + 1]);
            }
            response.ContentLength64 = reply.Body.Length;
            response.OutputStream.Write(reply.Body, 0, reply.Body.Length);
        }
    }

    [Serializable]
    public class Reply
    {
        public int Status = 200;
        public List<string> Headers = new List<string>();
        public byte[] Body;
    }

    // Lives in the ASP.NET application domain; runs one request through HttpRuntime.
    public class AspHost : MarshalByRefObject
    {
        public override object InitializeLifetimeService() { return null; }

        public void SetDataFile(string path)
        {
            Store.DataFile = path;
            if (!File.Exists(path)) Store.Write(d => 0);
        }

        public Reply Process(string verb, string path, string query, string[] headers, byte[] body, string localAddress, int localPort, string remoteAddress)
        {
            var request = new Request(verb, path, query, headers, body, localAddress, localPort, remoteAddress);
            HttpRuntime.ProcessRequest(request);
            request.Done.WaitOne(TimeSpan.FromMinutes(2));
            request.Reply.Body = request.Output.ToArray();
            return request.Reply;
        }
    }

    // One HTTP request as ASP.NET sees it: URI and file path from the URL, no path info, the
    // listener's verb, headers and whole body.
    public class Request : SimpleWorkerRequest
    {
        private readonly string verb, path, query, localAddress, remoteAddress;
        private readonly int localPort;
        private readonly byte[] body;
        private readonly Dictionary<string, string> headers = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        public readonly ManualResetEvent Done = new ManualResetEvent(false);
        public readonly MemoryStream Output = new MemoryStream();
        public readonly Reply Reply = new Reply();

        public Request(string verb, string path, string query, string[] headers, byte[] body, string localAddress, int localPort, string remoteAddress)
            : base(path.TrimStart('/'), query, TextWriter.Null)
        {
            this.verb = verb;
            this.path = path;
            this.query = query;
            this.body = body;
            this.localAddress = localAddress;
            this.localPort = localPort;
            this.remoteAddress = remoteAddress;
            for (int i = 0; i + 1 < headers.Length; i += 2) this.headers[headers[i]] = headers[i + 1];
        }

        public override string GetUriPath() { return path; }
        public override string GetFilePath() { return path; }
        public override string GetPathInfo() { return ""; }
        public override string GetHttpVerbName() { return verb; }
        public override string GetQueryString() { return query; }
        public override string GetRawUrl() { return query.Length == 0 ? path : path + "?" + query; }
        public override string GetLocalAddress() { return localAddress; }
        public override int GetLocalPort() { return localPort; }
        public override string GetRemoteAddress() { return remoteAddress; }
        public override string GetServerName() { return localAddress; }

        public override string GetKnownRequestHeader(int index)
        {
            string value;
            return headers.TryGetValue(GetKnownRequestHeaderName(index), out value) ? value : null;
        }

        public override string GetUnknownRequestHeader(string name)
        {
            string value;
            return headers.TryGetValue(name, out value) ? value : null;
        }

        public override string[][] GetUnknownRequestHeaders()
        {
            var list = new List<string[]>();
            foreach (var header in headers)
                if (GetKnownRequestHeaderIndex(header.Key) < 0) list.Add(new[] { header.Key, header.Value });
            return list.ToArray();
        }

        public override byte[] GetPreloadedEntityBody() { return body; }
        public override bool IsEntireEntityBodyIsPreloaded() { return true; }

        public override void SendStatus(int statusCode, string statusDescription) { Reply.Status = statusCode; }

        public override void SendKnownResponseHeader(int index, string value)
        {
            Reply.Headers.Add(GetKnownResponseHeaderName(index));
            Reply.Headers.Add(value);
        }

        public override void SendUnknownResponseHeader(string name, string value)
        {
            Reply.Headers.Add(name);
            Reply.Headers.Add(value);
        }

        public override void SendResponseFromMemory(byte[] data, int length) { Output.Write(data, 0, length); }

        public override void FlushResponse(bool finalFlush) { }
        public override void EndOfRequest() { Done.Set(); }
    }
}
