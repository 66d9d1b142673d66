// Stand-in for Microsoft.Web.Services2 (WSE 2.0), written for this project.
// WebServicesClientProtocol is a plain SoapHttpClientProtocol; the SOAP contexts hold the
// attachments that the code adds or reads, and are not sent as DIME.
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
    }

    public class SoapContext
    {
        public DimeAttachmentCollection Attachments { get; } = new DimeAttachmentCollection();
    }
}

namespace Microsoft.Web.Services2.Dime
{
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
