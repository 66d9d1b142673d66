// Stand-in for Microsoft WSE 2.0 (Microsoft.Web.Services2), written for this project: the DIME message format that carries attachments.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using Microsoft.Web.Services2.Dime;

namespace Microsoft.Web.Services2
{
    /// <summary>
    /// Wraps an HttpWebRequest so that the SOAP envelope written to the request stream is sent as
    /// the first record of a DIME message, followed by one record per attachment, when the stream
    /// is closed or the response is requested. Setting ContentLength on the request is ignored
    /// here. DimeResponse serves a given envelope with a fixed text/xml content type.
    /// </summary>
    internal sealed class DimeRequest : WebRequest
    {
        private readonly HttpWebRequest _inner;
        private readonly List<DimeAttachment> _attachments;
        private Body _body;
        public DimeRequest(HttpWebRequest inner, List<DimeAttachment> attachments) { _inner = inner; _attachments = attachments; }
        public override string Method { get => _inner.Method; set => _inner.Method = value; }
        public override string ContentType { get => _inner.ContentType; set => _inner.ContentType = value; }
        public override long ContentLength { get => _inner.ContentLength; set { } }
        public override WebHeaderCollection Headers { get => _inner.Headers; set => _inner.Headers = value; }
        public override Uri RequestUri => _inner.RequestUri;
        public override int Timeout { get => _inner.Timeout; set => _inner.Timeout = value; }
        public override ICredentials Credentials { get => _inner.Credentials; set => _inner.Credentials = value; }
        public override IWebProxy Proxy { get => _inner.Proxy; set => _inner.Proxy = value; }
        public override bool PreAuthenticate { get => _inner.PreAuthenticate; set => _inner.PreAuthenticate = value; }
        public override Stream GetRequestStream() => _body = new Body(this);
        public override WebResponse GetResponse() { _body?.Send(); return _inner.GetResponse(); }
        private sealed class Body : MemoryStream
        {
            private readonly DimeRequest _owner; private bool _sent;
            public Body(DimeRequest owner) { _owner = owner; }
            public override void Close() { Send(); base.Close(); }
            public void Send()
            {
                if (_sent) return; _sent = true;
                var records = new List<KeyValuePair<string, byte[]>> { new KeyValuePair<string, byte[]>("http://schemas.xmlsoap.org/soap/envelope/", ToArray()) };
                foreach (var a in _owner._attachments) { var m = new MemoryStream(); a.Stream.CopyTo(m); records.Add(new KeyValuePair<string, byte[]>(a.Type, m.ToArray())); }
                byte[] msg = DimeFormat.Write(records);
                _owner._inner.ContentType = "application/dime";
                _owner._inner.ContentLength = msg.Length;
                using (var s = _owner._inner.GetRequestStream()) s.Write(msg, 0, msg.Length);
            }
        }
    }

    internal sealed class DimeResponse : WebResponse
    {
        private readonly WebResponse _inner; private readonly byte[] _envelope;
        public DimeResponse(WebResponse inner, byte[] envelope) { _inner = inner; _envelope = envelope; }
        public override string ContentType { get => "text/xml; charset=utf-8"; set { } }
        public override long ContentLength { get => _envelope.Length; set { } }
        public override WebHeaderCollection Headers => _inner.Headers;
        public override Uri ResponseUri => _inner.ResponseUri;
        public override Stream GetResponseStream() => new MemoryStream(_envelope);
        public override void Close() => _inner.Close();
    }

    internal static class DimeFormat
    {
        public static byte[] Write(List<KeyValuePair<string, byte[]>> records)
        {
            var o = new MemoryStream();
            for (int i = 0; i < records.Count; i++)
            {
                byte[] type = Encoding.ASCII.GetBytes(records[i].Key); byte[] data = records[i].Value;
                byte flags = (byte)(0x08 | (i == 0 ? 4 : 0) | (i == records.Count - 1 ? 2 : 0));
                o.Write(new byte[] { flags, (byte)(i == 0 ? 0x20 : 0x10), 0, 0, 0, 0, (byte)(type.Length >> 8), (byte)type.Length,
                    (byte)(data.Length >> 24), (byte)(data.Length >> 16), (byte)(data.Length >> 8), (byte)data.Length }, 0, 12);
                foreach (var part in new[] { type, data }) { o.Write(part, 0, part.Length); o.Write(new byte[(4 - part.Length % 4) % 4], 0, (4 - part.Length % 4) % 4); }
            }
            return o.ToArray();
        }
        /// <summary>
        /// Reads records until one carries the message-end flag or fewer than 12 header bytes
        /// remain. The chunk flag is never checked, so a payload split into chunked records comes
        /// back as separate entries instead of being joined as the DIME format specifies.
        /// </summary>
        public static List<byte[]> Read(byte[] m)
        {
            var r = new List<byte[]>(); int at = 0;
            while (at + 12 <= m.Length)
            {
                int opt = m[at + 2] << 8 | m[at + 3], id = m[at + 4] << 8 | m[at + 5], type = m[at + 6] << 8 | m[at + 7];
                int len = m[at + 8] << 24 | m[at + 9] << 16 | m[at + 10] << 8 | m[at + 11]; byte f = m[at];
                at += 12 + (opt + 3) / 4 * 4 + (id + 3) / 4 * 4 + (type + 3) / 4 * 4;
                var d = new byte[len]; Array.Copy(m, at, d, 0, len); r.Add(d); at += (len + 3) / 4 * 4;
                if ((f & 2) != 0) break;
            }
            return r;
        }
    }
}
