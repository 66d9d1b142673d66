// Stand-in for DataDynamics ActiveReports, written for this project from its callers:
// the document a run produces (its pages as lines of control text), and its printing.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace DataDynamics.ActiveReports.Document
{
    public enum PageOrientation { Portrait = 1, Landscape = 2 }

    public class Page
    {
        Font font;
        public Font Font { get => font ?? (font = new Font("Arial", 10f)); set => font = value; }
        // Per printed section, the text of its controls in reading order.
        internal List<string[]> Lines { get; } = new List<string[]>();

        // The size the text takes in the page's font, in inches.
        public SizeF MeasureText(string text)
        {
            using (var bmp = new Bitmap(1, 1))
            using (var g = Graphics.FromImage(bmp))
            {
                g.PageUnit = GraphicsUnit.Inch;
                return g.MeasureString(text ?? "", Font);
            }
        }
    }

    public class Printer : PrintDocument
    {
        public string PrinterName { get => PrinterSettings.PrinterName; set => PrinterSettings.PrinterName = value; }
    }

    public class Document : Component
    {
        public Document() : this("") { }
        public Document(string name) { Name = name; }
        public string Name { get; set; }
        public Printer Printer { get; } = new Printer();
        internal List<Page> Pages { get; } = new List<Page>();
        internal event EventHandler Changed;
        internal void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);

        internal IEnumerable<string> TextLines(string delimiter)
        {
            foreach (var page in Pages)
                foreach (var line in page.Lines) yield return string.Join(delimiter, line);
        }

        // Prints each page's lines top to bottom through the Printer; false when the dialog is cancelled.
        public bool Print(bool showPrintDialog, bool showPrintProgressDialog, bool usePrintingThread)
        {
            if (showPrintDialog)
                using (var dlg = new PrintDialog { Document = Printer })
                    if (dlg.ShowDialog() != DialogResult.OK) return false;
            int next = 0;
            PrintPageEventHandler handler = (s, e) =>
            {
                var page = Pages.Count > 0 ? Pages[next] : new Page();
                float y = e.MarginBounds.Top;
                foreach (var line in page.Lines)
                {
                    string text = string.Join("  ", line);
                    e.Graphics.DrawString(text, page.Font, Brushes.Black, e.MarginBounds.Left, y);
                    y += e.Graphics.MeasureString(text, page.Font).Height;
                }
                e.HasMorePages = ++next < Pages.Count;
            };
            Printer.PrintPage += handler;
            try { Printer.Print(); } finally { Printer.PrintPage -= handler; }
            return true;
        }
    }
}
