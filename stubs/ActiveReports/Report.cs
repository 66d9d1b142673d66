// Stand-in for DataDynamics ActiveReports, written for this project from its callers:
// the report, its page settings, and Run(), which walks the data source record by record,
// gives bound controls their values, keeps the summary fields and fills the Document's pages.
// It lays nothing out beyond a page break when the sections no longer fit; scripts are held, not run.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.Linq;
using DataDynamics.ActiveReports.DataSources;
using Doc = DataDynamics.ActiveReports.Document;

namespace DataDynamics.ActiveReports
{
    public class ReportException : Exception
    {
        public ReportException(string message, Exception inner = null) : base(message, inner) { }
    }

    public class Margins
    {
        public float Left { get; set; } = 1f;
        public float Right { get; set; } = 1f;
        public float Top { get; set; } = 1f;
        public float Bottom { get; set; } = 1f;
    }

    public class PageSettings
    {
        public enum PrinterCollate { Default, Collate }
        public Margins Margins { get; } = new Margins();
        public Doc.PageOrientation Orientation { get; set; } = Doc.PageOrientation.Portrait;
        public float PaperWidth { get; set; } = 8.5f;
        public float PaperHeight { get; set; } = 11f;
        public string PaperName { get; set; } = "";
        public PaperKind PaperKind { get; set; } = PaperKind.Letter;
        public bool DefaultPaperSize { get; set; } = true;
        public PaperSourceKind PaperSource { get; set; }
        public string PaperSourceName { get; set; } = "";
        public bool DefaultPaperSource { get; set; } = true;
        public Duplex Duplex { get; set; } = Duplex.Default;
        public PrinterCollate Collate { get; set; }
        public float Gutter { get; set; }
        public bool MirrorMargins { get; set; }
    }

    public partial class ActiveReport : Component
    {
        public enum ReportState { Ready, Running, Completed }

        Doc.Document document;
        bool cancelled;

        public ActiveReport()
        {
            Sections.Add(new PageHeader());
            Sections.Add(new Detail());
            Sections.Add(new PageFooter());
        }

        [Browsable(false)] public SectionCollection Sections { get; } = new SectionCollection();
        public PageSettings PageSettings { get; } = new PageSettings();
        public float PrintWidth { get; set; } = 6.5f;
        public string Script { get; set; } = "";
        [Browsable(false)] public object DataSource { get; set; }
        public string DataMember { get; set; }
        public Image Watermark { get; set; }
        public PictureAlignment WatermarkAlignment { get; set; }
        public SizeModes WatermarkSizeMode { get; set; }
        public bool ShowParameterUI { get; set; } = true;
        [Browsable(false)] public ReportState State { get; private set; }
        [Browsable(false)] public Doc.Document Document => document ?? (document = new Doc.Document("ARNet Document"));

        public void Cancel() => cancelled = true;
        public void Stop() => cancelled = true;
        public void Run() => Run(false);

        public void Run(bool syncDocument)
        {
            State = ReportState.Running;
            cancelled = false;
            try
            {
                Document.Pages.Clear();
                new ReportRun(this).Execute(ReadData());
            }
            finally
            {
                State = ReportState.Completed;
                Document.OnChanged();
            }
        }

        internal bool Cancelled => cancelled;

        /// <summary>
        /// Any source other than those listed throws a ReportException in this stub. ActiveReports
        /// also binds its OleDBDataSource and XMLDataSource.
        /// </summary>
        DataTable ReadData()
        {
            switch (DataSource)
            {
                case null: return null;
                case DataTable table: return table;
                case DataView view: return view.ToTable();
                case DataSet set:
                    if (set.Tables.Count == 0) throw new ReportException("The data set holds no table.");
                    if (string.IsNullOrEmpty(DataMember)) return set.Tables[0];
                    return set.Tables[DataMember] ?? throw new ReportException("The data set holds no table " + DataMember + ".");
                case SqlDBDataSource sql: return sql.Read();
                default: throw new ReportException("Unsupported data source " + DataSource.GetType().FullName + ".");
            }
        }
    }

    // One run of a report: the sections in their nesting order, the current page, the record.
    class ReportRun
    {
        class Summary { public decimal Sum; public int Count; public object Min, Max; public HashSet<string> Distinct = new HashSet<string>(); }

        readonly ActiveReport report;
        readonly Doc.Document doc;
        readonly Dictionary<TextBox, Summary> sums = new Dictionary<TextBox, Summary>();
        readonly Section reportHeader, pageHeader, detail, pageFooter, reportFooter;
        readonly List<GroupHeader> groups;
        readonly List<Section> groupFooters;
        readonly float pageHeight;
        Doc.Page page;
        float used;
        bool breakPending;
        DataRow row;

        public ReportRun(ActiveReport report)
        {
            this.report = report;
            doc = report.Document;
            var sections = report.Sections.Cast<Section>().ToList();
            Section Find(SectionType t) => sections.FirstOrDefault(s => s.Type == t);
            reportHeader = Find(SectionType.ReportHeader);
            pageHeader = Find(SectionType.PageHeader);
            detail = Find(SectionType.Detail);
            pageFooter = Find(SectionType.PageFooter);
            reportFooter = Find(SectionType.ReportFooter);
            groups = sections.OfType<GroupHeader>().ToList();
            // Footers stand in reverse order of their headers: reversed, footer i closes group i.
            groupFooters = sections.Where(s => s.Type == SectionType.GroupFooter).Reverse().ToList();
            foreach (var box in sections.SelectMany(s => s.Controls.OfType<TextBox>()).Where(t => t.SummaryType != SummaryType.None))
                sums[box] = new Summary();
            var ps = report.PageSettings;
            float paper = ps.Orientation == Doc.PageOrientation.Landscape ? ps.PaperWidth : ps.PaperHeight;
            pageHeight = paper - ps.Margins.Top - ps.Margins.Bottom - (pageFooter?.Height ?? 0f);
        }

        public void Execute(DataTable data)
        {
            StartPage();
            Print(reportHeader);
            var last = new string[groups.Count];
            bool first = true;
            IEnumerable<DataRow> rows = data == null ? new DataRow[] { null } : data.Rows.Cast<DataRow>();
            foreach (var r in rows)
            {
                if (report.Cancelled) break;
                row = r;
                int changed = first ? 0 : groups.Count;
                for (int i = 0; i < groups.Count && changed == groups.Count; i++)
                    if (GroupValue(groups[i]) != last[i]) changed = i;
                if (!first)
                    for (int i = groups.Count - 1; i >= changed; i--) PrintFooter(i);
                for (int i = changed; i < groups.Count; i++) { last[i] = GroupValue(groups[i]); Print(groups[i]); }
                Accumulate();
                Print(detail);
                first = false;
            }
            if (!first)
                for (int i = groups.Count - 1; i >= 0; i--) PrintFooter(i);
            Print(reportFooter);
            EndPage();
        }

        string GroupValue(GroupHeader g) => string.IsNullOrEmpty(g.DataField) ? "" : Format(Field(g.DataField), null);

        void PrintFooter(int group)
        {
            if (group < groupFooters.Count) Print(groupFooters[group]);
        }

        object Field(string name)
        {
            if (row == null || string.IsNullOrEmpty(name)) return null;
            int i = row.Table.Columns.IndexOf(name);
            return i < 0 ? null : row[i];
        }

        bool HasField(string name) => row != null && !string.IsNullOrEmpty(name) && row.Table.Columns.Contains(name);

        static string Format(object value, string format)
        {
            if (value == null || value is DBNull) return "";
            if (!string.IsNullOrEmpty(format) && value is IFormattable f)
                try { return f.ToString(format, CultureInfo.CurrentCulture); } catch (FormatException) { }
            return Convert.ToString(value, CultureInfo.CurrentCulture);
        }

        void Accumulate()
        {
            foreach (var pair in sums)
            {
                var box = pair.Key; var s = pair.Value;
                object v = Field(box.DataField);
                if (v == null || v is DBNull) continue;
                s.Count++;
                s.Distinct.Add(Format(HasField(box.DistinctField) ? Field(box.DistinctField) : v, null));
                if (IsNumber(v)) s.Sum += Convert.ToDecimal(v, CultureInfo.InvariantCulture);
                if (s.Min == null || Compare(v, s.Min) < 0) s.Min = v;
                if (s.Max == null || Compare(v, s.Max) > 0) s.Max = v;
            }
        }

        static bool IsNumber(object v) => v is IConvertible c && c.GetTypeCode() >= TypeCode.SByte && c.GetTypeCode() <= TypeCode.Decimal;

        static int Compare(object a, object b) =>
            IsNumber(a) && IsNumber(b) ? Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b))
            : a is IComparable ca && a.GetType() == b.GetType() ? ca.CompareTo(b) : string.CompareOrdinal(a.ToString(), b.ToString());

        object SummaryValue(TextBox box)
        {
            var s = sums[box];
            // With Count, this gives the number of pages started so far, which is the current page
            // number, whatever SummaryRunning holds. ActiveReports can also show the report's
            // total page count, which this stub cannot give, because later pages do not exist yet.
            if (box.SummaryType == SummaryType.PageCount) return box.SummaryFunc == SummaryFunc.Count ? (object)doc.Pages.Count : s.Count;
            switch (box.SummaryFunc)
            {
                case SummaryFunc.Count: return s.Count;
                case SummaryFunc.DCount: return s.Distinct.Count;
                case SummaryFunc.Avg: return s.Count == 0 ? 0m : s.Sum / s.Count;
                case SummaryFunc.Min: return s.Min;
                case SummaryFunc.Max: return s.Max;
                default: return s.Sum;
            }
        }

        // Gives the section's controls their values from the current record and the summaries.
        void Bind(Section section)
        {
            foreach (ARControl c in section.Controls)
            {
                if (c is TextBox box)
                {
                    if (sums.ContainsKey(box))
                    {
                        box.Value = SummaryValue(box);
                        box.Text = Format(box.Value, box.OutputFormat);
                        // The subtotal resets each time its box is printed, and SummaryGroup is
                        // never read. In ActiveReports, a subtotal resets at breaks of the group
                        // header that SummaryGroup names.
                        if (box.SummaryType == SummaryType.SubTotal && box.SummaryRunning == SummaryRunning.None) sums[box] = new Summary();
                    }
                    else if (HasField(box.DataField))
                    {
                        box.Value = Field(box.DataField);
                        box.Text = Format(box.Value, box.OutputFormat);
                    }
                }
                else if (c is Barcode bar && HasField(bar.DataField))
                    bar.Value = Format(Field(bar.DataField), null);
            }
        }

        void Print(Section section)
        {
            if (section == null || !section.Visible) return;
            if (breakPending || section.NewPage == NewPage.Before || section.NewPage == NewPage.BeforeAfter) BreakPage(false);
            if (used + section.Height > pageHeight && used > (pageHeader?.Height ?? 0f)) BreakPage(true);
            Bind(section);
            Emit(section);
            // A section only ever counts its designed Height. In ActiveReports, CanGrow and
            // CanShrink text boxes make the section grow or shrink to fit their text.
            used += section.Height;
            breakPending = section.NewPage == NewPage.After || section.NewPage == NewPage.BeforeAfter
                || section.Controls.OfType<PageBreak>().Any(b => b.Enabled && b.Visible);
        }

        void Emit(Section section)
        {
            var cells = new List<string>();
            foreach (var c in section.Controls.Cast<ARControl>().Where(c => c.Visible).OrderBy(c => c.Top).ThenBy(c => c.Left))
            {
                if (c is SubReport sub && sub.Report != null)
                {
                    if (cells.Count > 0) { page.Lines.Add(cells.ToArray()); cells.Clear(); }
                    // All of the subreport's lines join the current page and add nothing to used,
                    // however many there are. ActiveReports lays the subreport out inside its
                    // control and lets it grow across pages.
                    sub.Report.Run();
                    foreach (var p in sub.Report.Document.Pages) page.Lines.AddRange(p.Lines);
                }
                else if (c.RunText != null) cells.Add(c.RunText);
            }
            if (cells.Count > 0) page.Lines.Add(cells.ToArray());
        }

        void BreakPage(bool force)
        {
            breakPending = false;
            if (!force && used <= (pageHeader?.Height ?? 0f)) return;
            EndPage();
            StartPage();
        }

        void StartPage()
        {
            page = new Doc.Page();
            doc.Pages.Add(page);
            used = 0f;
            foreach (var box in sums.Keys.Where(b => b.SummaryType == SummaryType.PageTotal).ToList()) sums[box] = new Summary();
            if (pageHeader != null && pageHeader.Visible) { Bind(pageHeader); Emit(pageHeader); used = pageHeader.Height; }
        }

        void EndPage()
        {
            if (pageFooter != null && pageFooter.Visible) { Bind(pageFooter); Emit(pageFooter); }
        }
    }
}
