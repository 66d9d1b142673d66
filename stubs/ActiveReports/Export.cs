// Stand-in for DataDynamics ActiveReports, written for this project from its callers:
// the exports write what a run produced, the text of the controls per page, as plain text
// to the file the code names. No format's own layout is made.
using System;
using System.ComponentModel;
using System.IO;
using Doc = DataDynamics.ActiveReports.Document.Document;

namespace DataDynamics.ActiveReports.Export
{
    static class PlainText
    {
        internal static void Write(Doc document, string filePath, string delimiter = "\t")
        {
            if (document == null) throw new ArgumentNullException(nameof(document));
            File.WriteAllLines(filePath, document.TextLines(delimiter));
        }
    }
}

namespace DataDynamics.ActiveReports.Export.Pdf
{
    public class PdfSecurity
    {
        public bool Encrypt { get; set; }
        public string UserPassword { get; set; } = "";
    }

    public class PdfExport : System.ComponentModel.Component
    {
        public PdfSecurity Security { get; } = new PdfSecurity();
        // The stand-in cannot encrypt: it refuses rather than write the content unprotected.
        public void Export(Document.Document document, string filePath)
        {
            if (Security.Encrypt) throw new System.NotSupportedException("The report stand-in cannot write a password-protected PDF.");
            PlainText.Write(document, filePath);
        }
    }
}

namespace DataDynamics.ActiveReports.Export.Text
{
    public class TextExport : System.ComponentModel.Component
    {
        public string TextDelimiter { get; set; } = "\t";
        public void Export(Document.Document document, string filePath) => PlainText.Write(document, filePath, TextDelimiter ?? "");
    }
}

namespace DataDynamics.ActiveReports.Export.Rtf
{
    public class RtfExport : System.ComponentModel.Component
    {
        public void Export(Document.Document document, string filePath) => PlainText.Write(document, filePath);
    }
}
namespace DataDynamics.ActiveReports.Export.Xls
{
    public class XlsExport : System.ComponentModel.Component
    {
        public void Export(Document.Document document, string filePath) => PlainText.Write(document, filePath);
    }
}
namespace DataDynamics.ActiveReports.Export.Html
{
    public class HtmlExport : System.ComponentModel.Component
    {
        public void Export(Document.Document document, string filePath) => PlainText.Write(document, filePath);
    }
}
namespace DataDynamics.ActiveReports.Export.Tiff
{
    public class TiffExport : System.ComponentModel.Component
    {
        public void Export(Document.Document document, string filePath) => PlainText.Write(document, filePath);
    }
}
