// Stand-in for DataDynamics ActiveReports, written for this project from its callers:
// the viewer is a plain control that holds a Document and shows its pages' text, with a
// toolbar whose buttons raise ToolClick. No page rendering.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DataDynamics.ActiveReports.Toolbar
{
    public class Tool
    {
        public int Id { get; set; }
        public string ToolTip { get; set; } = "";
        public bool Enabled { get; set; } = true;
    }

    public class Button : Tool
    {
        public int ImageIndex { get; set; } = -1;
    }

    public class Separator : Tool { }

    public class PlaceHolder : Tool
    {
        public Control Control { get; } = new Panel();
        public Size Size { get => Control.Size; set => Control.Size = value; }
    }

    public class ToolClickEventArgs : EventArgs
    {
        public ToolClickEventArgs(Tool tool) { Tool = tool; }
        public Tool Tool { get; }
    }

    public class ToolsCollection : IEnumerable
    {
        readonly List<Tool> tools = new List<Tool>();
        internal event EventHandler Changed;
        public Tool this[int index] => tools[index];
        public void Insert(int index, Tool tool)
        {
            tools.Insert(Math.Min(Math.Max(index, 0), tools.Count), tool);
            Changed?.Invoke(this, EventArgs.Empty);
        }
        public IEnumerator GetEnumerator() => tools.GetEnumerator();
    }
}

namespace DataDynamics.ActiveReports.Viewer
{
    using DataDynamics.ActiveReports.Toolbar;

    public enum ViewType { Normal }

    /// <summary>
    /// Zoom, CurrentPage, the ruler and the page grid are only stored here and change nothing on
    /// screen, whereas in the ActiveReports viewer setting them changes the displayed view.
    /// </summary>
    public class ReportViewer
    {
        public bool RulerVisible { get; set; }
        public int CurrentPage { get; set; }
        public int MultiplePageCols { get; set; } = 1;
        public int MultiplePageRows { get; set; } = 1;
        public ViewType ViewType { get; set; }
        public float Zoom { get; set; } = 1f;
    }

    public class Toolbar
    {
        public ToolsCollection Tools { get; } = new ToolsCollection();
        public ImageList Images { get; } = new ImageList();
        public Font Font { get; set; }
    }

    public class Viewer : UserControl
    {
        readonly ToolStrip strip = new ToolStrip();
        readonly System.Windows.Forms.TextBox pages = new System.Windows.Forms.TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, WordWrap = false, Dock = DockStyle.Fill };
        Document.Document document;

        public Viewer()
        {
            Controls.Add(pages);
            Controls.Add(TableOfContents);
            Controls.Add(strip);
            TableOfContents.Dock = DockStyle.Left;
            TableOfContents.Visible = false;
            Toolbar.Tools.Changed += (s, e) => BuildToolStrip();
        }

        public event EventHandler<ToolClickEventArgs> ToolClick;
        public ReportViewer ReportViewer { get; } = new ReportViewer();
        public Toolbar Toolbar { get; } = new Toolbar();
        /// <summary>
        /// The table of contents is an empty panel, hidden at start, in this stub; the
        /// ActiveReports viewer fills its table of contents from the document's bookmarks.
        /// </summary>
        public Control TableOfContents { get; } = new Panel();
        public int TabTitleLength { get; set; }

        public Document.Document Document
        {
            get => document;
            set
            {
                if (document != null) document.Changed -= DocumentChanged;
                document = value;
                if (document != null) document.Changed += DocumentChanged;
                DocumentChanged(this, EventArgs.Empty);
            }
        }

        void DocumentChanged(object sender, EventArgs e)
        {
            var text = new System.Text.StringBuilder();
            int n = 0;
            foreach (var page in document?.Pages ?? new List<Document.Page>())
            {
                text.AppendLine("--- Page " + ++n + " ---");
                foreach (var line in page.Lines) text.AppendLine(string.Join("  ", line));
            }
            pages.Text = text.ToString();
        }

        void BuildToolStrip()
        {
            strip.Items.Clear();
            strip.ImageList = Toolbar.Images;
            if (Toolbar.Font != null) strip.Font = Toolbar.Font;
            foreach (Tool tool in Toolbar.Tools)
            {
                ToolStripItem item;
                if (tool is Separator) item = new ToolStripSeparator();
                else if (tool is PlaceHolder ph) item = new ToolStripControlHost(ph.Control);
                else item = new ToolStripButton { ImageIndex = (tool as DataDynamics.ActiveReports.Toolbar.Button)?.ImageIndex ?? -1 };
                item.ToolTipText = tool.ToolTip;
                item.Enabled = tool.Enabled;
                var t = tool;
                item.Click += (s, e) => ToolClick?.Invoke(this, new ToolClickEventArgs(t));
                strip.Items.Add(item);
            }
        }

        // Finds text in the shown pages.
        public void ShowFindDialog()
        {
            using (var form = new Form { Text = "Find", Width = 320, Height = 90, FormBorderStyle = FormBorderStyle.FixedDialog })
            {
                var box = new System.Windows.Forms.TextBox { Dock = DockStyle.Fill };
                form.Controls.Add(box);
                box.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) form.DialogResult = DialogResult.OK; };
                if (form.ShowDialog(this) != DialogResult.OK || box.Text.Length == 0) return;
                int at = pages.Text.IndexOf(box.Text, pages.SelectionStart + pages.SelectionLength, StringComparison.CurrentCultureIgnoreCase);
                if (at < 0) at = pages.Text.IndexOf(box.Text, StringComparison.CurrentCultureIgnoreCase);
                if (at >= 0) { pages.Select(at, box.Text.Length); pages.ScrollToCaret(); pages.Focus(); }
            }
        }
    }
}
