// Stand-in for DataDynamics ActiveReports, written for this project from its callers:
// the report's sections and the collections of sections and controls.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;

namespace DataDynamics.ActiveReports
{
    public class Section : Component
    {
        public Section() : this(SectionType.Detail, "") { }
        internal Section(SectionType type) : this(type, type.ToString()) { }
        internal Section(SectionType type, string name) { Type = type; Name = name; Controls = new ControlCollection(this); }
        [Browsable(false)] public SectionType Type { get; }
        public string Name { get; set; } = "";
        public float Height { get; set; } = 0.25f;
        public bool Visible { get; set; } = true;
        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
        public object Tag { get; set; }
        public Color BackColor { get; set; } = Color.Transparent;
        public NewPage NewPage { get; set; }
        public bool KeepTogether { get; set; }
        [Browsable(false)] public ControlCollection Controls { get; }
    }

    public class ReportHeader : Section { public ReportHeader() : base(SectionType.ReportHeader) { } }
    public class PageHeader : Section { public PageHeader() : base(SectionType.PageHeader) { } }
    public class PageFooter : Section { public PageFooter() : base(SectionType.PageFooter) { } }

    public class ReportFooter : Section
    {
        public ReportFooter() : base(SectionType.ReportFooter) { }
        public bool PrintAtBottom { get; set; }
    }

    public class Detail : Section
    {
        public Detail() : base(SectionType.Detail) { }
        public int ColumnCount { get; set; } = 1;
        public float ColumnSpacing { get; set; }
        public ColumnDirection ColumnDirection { get; set; }
    }

    public class GroupHeader : Section
    {
        public GroupHeader() : base(SectionType.GroupHeader) { }
        public string DataField { get; set; } = "";
        public bool UnderlayNext { get; set; }
        public bool ColumnLayout { get; set; } = true;
        public GroupKeepTogether GroupKeepTogether { get; set; }
        public RepeatStyle RepeatStyle { get; set; }
    }

    public class GroupFooter : Section
    {
        public GroupFooter() : base(SectionType.GroupFooter) { }
        public bool ColumnLayout { get; set; } = true;
        public bool PrintAtBottom { get; set; }
    }

    public class ControlCollection : IEnumerable
    {
        readonly List<ARControl> list = new List<ARControl>();
        readonly Section owner;
        internal ControlCollection(Section owner) { this.owner = owner; }
        public int Count => list.Count;
        public ARControl this[int index] => list[index];
        public ARControl this[string name] => list.Find(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
        public int Add(ARControl control)
        {
            control.Parent?.Controls.list.Remove(control);
            control.Parent = owner;
            list.Add(control);
            return list.Count - 1;
        }
        public void Remove(ARControl control) { if (list.Remove(control)) control.Parent = null; }
        public void RemoveAt(int index) => Remove(list[index]);
        internal void Move(ARControl control, bool toEnd) { list.Remove(control); if (toEnd) list.Add(control); else list.Insert(0, control); }
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public class SectionCollection : IEnumerable
    {
        readonly List<Section> list = new List<Section>();
        public int Count => list.Count;
        public Section this[int index] => list[index];
        public Section this[string name] => list.Find(s => string.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase));
        public void Insert(int index, Section section) { list.Remove(section); list.Insert(Math.Min(index, list.Count), section); }
        public void Remove(Section section) => list.Remove(section);
        public void Remove(int index) => list.RemoveAt(index);
        internal void Add(Section section) => list.Add(section);
        internal void Clear() => list.Clear();
        int IndexOf(SectionType type) => list.FindIndex(s => s.Type == type);
        int LastIndexOf(SectionType type) => list.FindLastIndex(s => s.Type == type);

        // Sections nest around the Detail: report header, page header, group headers, Detail,
        // group footers, page footer, report footer.
        public void InsertReportHF()
        {
            if (IndexOf(SectionType.ReportHeader) >= 0) return;
            list.Insert(0, new ReportHeader { Name = UniqueName("ReportHeader") });
            list.Add(new ReportFooter { Name = UniqueName("ReportFooter") });
        }

        public void InsertPageHF()
        {
            if (IndexOf(SectionType.PageHeader) >= 0) return;
            list.Insert(IndexOf(SectionType.ReportHeader) + 1, new PageHeader { Name = UniqueName("PageHeader") });
            int rf = IndexOf(SectionType.ReportFooter);
            list.Insert(rf < 0 ? list.Count : rf, new PageFooter { Name = UniqueName("PageFooter") });
        }

        public void InsertGroupHF()
        {
            int detail = IndexOf(SectionType.Detail);
            if (detail < 0) throw new ReportException("The report has no Detail section.");
            list.Insert(detail, new GroupHeader { Name = UniqueName("GroupHeader") });
            list.Insert(detail + 2, new GroupFooter { Name = UniqueName("GroupFooter") });
        }

        string UniqueName(string baseName)
        {
            for (int i = 1; ; i++)
                if (this[baseName + i] == null) return baseName + i;
        }

        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }
}
