// Stand-in for the state's XML-RPC payment service (the GL Wyoming upload's payment_add), written for this project.
// An XML-RPC endpoint over HTTP on 127.0.0.1; any path is accepted. Each methodCall is parsed and recorded;
// payment_add(struct) is answered with an array holding one struct per payment: the call's members less
// the password, plus status "added" and payment_id (a running number). The same payment sent again (all
// members equal) is answered with fault 201 (duplicate payment); another method with fault -32601 and an
// unreadable call with fault -32700.
//
// Start:  mono XmlRpcStandIn.exe --port N --log FILE     (--port 0 picks a free port)
// Prints "listening on PORT" to stdout once it accepts calls; runs until it is killed.
//
// Log format: appended to FILE and flushed at once, line breaks in values written as \n:
//   method=<methodName>
//   <member name>=<value>      one line per member of each struct parameter, in the order sent
//                              (a scalar parameter is written as param=<value>)
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Xml.Linq;

namespace XmlRpcStandIn
{
    static class Program
    {
        static TextWriter log = Console.Out;
        static readonly HashSet<string> payments = new HashSet<string>();
        static int paymentId;

        static int Main(string[] args)
        {
            int port = 0;
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                if (args[i] == "--port") port = int.Parse(args[i + 1], CultureInfo.InvariantCulture);
                else if (args[i] == "--log") log = new StreamWriter(new FileStream(args[i + 1], FileMode.Append, FileAccess.Write, FileShare.ReadWrite), new UTF8Encoding(false));
                else { Console.Error.WriteLine("usage: XmlRpcStandIn.exe --port N --log FILE"); return 2; }
            }
            if (port == 0)
            {
                var probe = new TcpListener(IPAddress.Loopback, 0);
                probe.Start();
                port = ((IPEndPoint)probe.LocalEndpoint).Port;
                probe.Stop();
            }
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            Console.WriteLine("listening on " + port);
            Console.Out.Flush();
            while (true)
            {
                var context = listener.GetContext();
                XElement answer;
                try
                {
                    XDocument call;
                    using (var s = context.Request.InputStream) call = XDocument.Load(s);
                    answer = Answer(call.Root);
                }
                catch (System.Xml.XmlException ex) { answer = Fault(-32700, "parse error: " + ex.Message); }
                var body = Encoding.UTF8.GetBytes(new XDeclaration("1.0", "utf-8", null) + answer.ToString(SaveOptions.DisableFormatting));
                context.Response.ContentType = "text/xml";
                context.Response.ContentLength64 = body.Length;
                context.Response.OutputStream.Write(body, 0, body.Length);
                context.Response.Close();
            }
        }

        static XElement Answer(XElement call)
        {
            string method = (string)call.Element("methodName") ?? "";
            var values = call.Element("params")?.Elements("param").Select(p => p.Element("value")).ToList() ?? new List<XElement>();
            Log("method=" + method);
            foreach (var v in values)
            {
                var s = v.Element("struct");
                if (s == null) Log("param=" + v.Value);
                else foreach (var m in s.Elements("member")) Log((string)m.Element("name") + "=" + m.Element("value").Value);
            }
            if (method != "payment_add") return Fault(-32601, "unknown method " + method);
            var results = new List<XElement>();
            foreach (var v in values)
            {
                var members = v.Element("struct")?.Elements("member").ToList() ?? new List<XElement>();
                var key = string.Join("\n", members.Select(m => (string)m.Element("name") + "=" + m.Element("value").Value).OrderBy(x => x, StringComparer.Ordinal));
                if (!payments.Add(key)) return Fault(201, "duplicate payment");
                var result = new XElement("struct", members.Where(m => (string)m.Element("name") != "password"));
                result.Add(Member("payment_id", new XElement("int", ++paymentId)), Member("status", new XElement("string", "added")));
                results.Add(new XElement("value", result));
            }
            return new XElement("methodResponse", new XElement("params", new XElement("param",
                new XElement("value", new XElement("array", new XElement("data", results))))));
        }

        static XElement Member(string name, XElement value) => new XElement("member", new XElement("name", name), new XElement("value", value));

        static XElement Fault(int code, string text) =>
            new XElement("methodResponse", new XElement("fault", new XElement("value", new XElement("struct",
                Member("faultCode", new XElement("int", code)), Member("faultString", new XElement("string", text))))));

        static void Log(string line)
        {
            log.WriteLine(line.Replace("\r", "").Replace("\n", "\\n"));
            log.Flush();
        }
    }
}
