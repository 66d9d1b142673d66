// Stand-in for Microsoft.VisualBasic.PowerPacks (PrintForm), written for this project:
// renders a form to a bitmap and prints it through a PrintDocument.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks.Printing
{
    /// <summary>
    /// Print captures the form with DrawToBitmap, cut to the client area unless
    /// CompatibleModeFullWindow is given, and prints it on a single page, shrunk to fit the margins
    /// but never enlarged.
    /// </summary>
    public class PrintForm : Component
    {
        /// <summary>
        /// Only the two compatible modes exist here; the PowerPacks enum also has ClientAreaOnly,
        /// FullWindow and Scrollable.
        /// </summary>
        public enum PrintOption { CompatibleModeClientAreaOnly, CompatibleModeFullWindow }

        public PrintForm() { }
        public PrintForm(IContainer container) : this() { container?.Add(this); }

        public Form Form { get; set; }
        public PrinterSettings PrinterSettings { get; set; } = new PrinterSettings();
        public PrintAction PrintAction { get; set; } = PrintAction.PrintToPrinter;
        public string DocumentName { get; set; } = "document";
        public string PrintFileName { get; set; }

        public void Print(Form printForm, PrintOption printFlags)
        {
            Form = printForm;
            using (var image = Capture(printForm, printFlags))
            using (var doc = new PrintDocument())
            {
                doc.DocumentName = DocumentName;
                if (PrinterSettings != null)
                {
                    doc.PrinterSettings = PrinterSettings;
                    doc.DefaultPageSettings = PrinterSettings.DefaultPageSettings;
                }
                doc.PrintPage += (s, e) =>
                {
                    var area = e.MarginBounds;
                    float scale = Math.Min(1f, Math.Min((float)area.Width / image.Width, (float)area.Height / image.Height));
                    e.Graphics.DrawImage(image, area.Left, area.Top, image.Width * scale, image.Height * scale);
                    e.HasMorePages = false;
                };
                switch (PrintAction)
                {
                    case PrintAction.PrintToPreview:
                        using (var preview = new PrintPreviewDialog { Document = doc })
                            preview.ShowDialog(printForm);
                        break;
                    case PrintAction.PrintToFile:
                        doc.PrinterSettings.PrintToFile = true;
                        doc.PrinterSettings.PrintFileName = PrintFileName;
                        doc.PrintController = new StandardPrintController();
                        doc.Print();
                        break;
                    default:
                        doc.PrintController = new StandardPrintController();
                        doc.Print();
                        break;
                }
            }
        }

        private static Bitmap Capture(Form form, PrintOption option)
        {
            var whole = new Bitmap(Math.Max(1, form.Width), Math.Max(1, form.Height));
            form.DrawToBitmap(whole, new Rectangle(0, 0, whole.Width, whole.Height));
            if (option == PrintOption.CompatibleModeFullWindow) return whole;
            var origin = form.PointToScreen(Point.Empty);
            var corner = form.Parent != null ? form.Parent.PointToScreen(form.Location) : form.Location;
            var client = new Rectangle(origin.X - corner.X, origin.Y - corner.Y, form.ClientSize.Width, form.ClientSize.Height);
            client.Intersect(new Rectangle(0, 0, whole.Width, whole.Height));
            if (client.Width <= 0 || client.Height <= 0) return whole;
            var part = whole.Clone(client, whole.PixelFormat);
            whole.Dispose();
            return part;
        }
    }
}
