// Stand-in for DataDynamics ActiveReports, written for this project from its callers:
// SaveLayout/LoadLayout keep a report's layout (settings, sections, controls and their
// properties, subreports) as XML of this stand-in's own shape, so that a layout saved can be
// loaded back into an equal report. The data source is not part of the layout.
using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml;
using System.Xml.Linq;

namespace DataDynamics.ActiveReports
{
    public partial class ActiveReport
    {
        /// <summary>
        /// The XML written here is not RPX, the layout format of ActiveReports' SaveLayout and
        /// LoadLayout, and RPX is not read.
        /// </summary>
        public void SaveLayout(XmlWriter writer)
        {
            Layout.Write(this).WriteTo(writer);
            writer.Flush();
        }

        public void LoadLayout(XmlReader reader)
        {
            reader.MoveToContent();
            Layout.Read(this, XElement.Load(reader));
        }
    }

    static class Layout
    {
        static readonly Assembly Own = typeof(Layout).Assembly;

        internal static XElement Write(ActiveReport report) =>
            new XElement("Report", Properties(report),
                new XElement("Sections", report.Sections.Cast<Section>().Select(s =>
                    new XElement(s.GetType().Name, Properties(s), s.Controls.Cast<ARControl>().Select(c =>
                        new XElement(c.GetType().Name, Properties(c)))))));

        internal static void Read(ActiveReport report, XElement e)
        {
            report.Sections.Clear();
            SetProperties(report, e);
            foreach (var se in e.Element("Sections")?.Elements() ?? Enumerable.Empty<XElement>())
            {
                var section = (Section)Create(se.Name.LocalName);
                SetProperties(section, se);
                report.Sections.Add(section);
                foreach (var ce in se.Elements())
                {
                    var control = (ARControl)Create(ce.Name.LocalName);
                    SetProperties(control, ce);
                    section.Controls.Add(control);
                }
            }
        }

        static object Create(string typeName) =>
            Activator.CreateInstance(Own.GetType("DataDynamics.ActiveReports." + typeName)
                ?? throw new ReportException("Unknown layout element " + typeName + "."));

        static PropertyInfo[] Persisted(Type t) => t.GetProperties(BindingFlags.Public | BindingFlags.Instance)
            .Where(p => p.DeclaringType.Assembly == Own && p.GetIndexParameters().Length == 0 && p.CanRead
                && p.GetCustomAttribute<BrowsableAttribute>()?.Browsable != false).ToArray();

        static bool Simple(Type t) => t.IsPrimitive || t.IsEnum || t == typeof(string) || t == typeof(Color) || t == typeof(Font) || t == typeof(object);

        static object[] Properties(object o)
        {
            var items = new System.Collections.Generic.List<object>();
            foreach (var p in Persisted(o.GetType()))
            {
                object v = p.GetValue(o);
                if (v == null) continue;
                if (p.PropertyType == typeof(ActiveReport)) items.Add(new XElement(p.Name, Write((ActiveReport)v)));
                else if (p.PropertyType == typeof(Image)) items.Add(new XAttribute(p.Name, ImageText((Image)v)));
                else if (Simple(p.PropertyType) && p.CanWrite)
                {
                    if (p.PropertyType == typeof(object) && !(v is string || v.GetType().IsPrimitive)) continue;
                    items.Add(new XAttribute(p.Name, v is Enum ? Convert.ToInt64(v).ToString() : TypeDescriptor.GetConverter(v.GetType()).ConvertToInvariantString(v)));
                }
                else if (!p.CanWrite && p.PropertyType.IsClass) items.Add(new XElement(p.Name, Properties(v)));
            }
            return items.ToArray();
        }

        static void SetProperties(object o, XElement e)
        {
            foreach (var p in Persisted(o.GetType()))
            {
                var a = e.Attribute(p.Name);
                var child = e.Element(p.Name);
                if (a != null && p.CanWrite)
                {
                    var t = p.PropertyType == typeof(object) ? typeof(string) : p.PropertyType;
                    p.SetValue(o, t == typeof(Image) ? ImageFrom(a.Value) : t.IsEnum ? Enum.ToObject(t, long.Parse(a.Value))
                        : TypeDescriptor.GetConverter(t).ConvertFromInvariantString(a.Value));
                }
                else if (child != null && p.PropertyType == typeof(ActiveReport))
                {
                    var sub = new ActiveReport();
                    Read(sub, child.Element("Report"));
                    p.SetValue(o, sub);
                }
                else if (child != null && !p.CanWrite) SetProperties(p.GetValue(o), child);
            }
        }

        static string ImageText(Image image)
        {
            using (var ms = new MemoryStream())
            {
                image.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                return Convert.ToBase64String(ms.ToArray());
            }
        }

        static Image ImageFrom(string text) => Image.FromStream(new MemoryStream(Convert.FromBase64String(text)));
    }
}
