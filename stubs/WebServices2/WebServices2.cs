// Stand-in for Microsoft.Web.Services2 (WSE 2.0), written for this project.
// WebServicesClientProtocol is a plain SoapHttpClientProtocol; the SOAP contexts hold the
// attachments that the code adds or reads, and go over the wire as DIME records (Dime.cs).
using System;
using System.Collections.ObjectModel;
using System.IO;
using System.Web.Services.Protocols;
using Microsoft.Web.Services2.Dime;

namespace Microsoft.Web.Services2
{
    public class WebServicesClientProtocol : SoapHttpClientProtocol
    {
        public SoapContext RequestSoapContext { get; } = new SoapContext();
        public SoapContext ResponseSoapContext { get; } = new SoapContext();
        protected override System.Net.WebRequest GetWebRequest(Uri uri)
        {
            var req = (System.Net.HttpWebRequest)base.GetWebRequest(uri);
            ResponseSoapContext.Attachments.Clear();
            if (RequestSoapContext.Attachments.Count == 0) return req;
            var list = new System.Collections.Generic.List<DimeAttachment>(RequestSoapContext.Attachments);
            RequestSoapContext.Attachments.Clear();
            return new DimeRequest(req, list);
        }
        protected override System.Net.WebResponse GetWebResponse(System.Net.WebRequest request)
        {
            var resp = base.GetWebResponse(request);
            if (!(resp.ContentType ?? "").StartsWith("application/dime")) return resp;
            var m = new MemoryStream(); using (var s = resp.GetResponseStream()) s.CopyTo(m);
            var records = DimeFormat.Read(m.ToArray());
            // Each attachment read from a DIME response gets the type application/octet-stream
            // here, whatever type its DIME record carried, whereas WSE takes the attachment's type
            // from the record.
            for (int i = 1; i < records.Count; i++) ResponseSoapContext.Attachments.Add(new DimeAttachment("application/octet-stream", TypeFormat.MediaType, null) { Stream = new MemoryStream(records[i]) });
            return new DimeResponse(resp, records[0]);
        }
    }

    public class SoapContext
    {
        public DimeAttachmentCollection Attachments { get; } = new DimeAttachmentCollection();
    }
}

namespace Microsoft.Web.Services2.Dime
{
    /// <summary>
    /// Only MediaType exists here; the WSE TypeFormat enum has further members.
    /// </summary>
    public enum TypeFormat { MediaType }

    public class DimeAttachment
    {
        private Stream _stream;

        public DimeAttachment(string type, TypeFormat typeFormat, string path)
        {
            Type = type;
            TypeFormat = typeFormat;
            Path = path;
        }

        public string Type { get; }
        public TypeFormat TypeFormat { get; }
        public string Path { get; }
        public Stream Stream
        {
            get { return _stream ?? (_stream = File.OpenRead(Path)); }
            set { _stream = value; }
        }
    }

    public class DimeAttachmentCollection : Collection<DimeAttachment> { }
}

namespace Microsoft.Web.Services2.Security
{
    public class SecurityFault : Exception
    {
        public SecurityFault(string message) : base(message) { }
    }
}
