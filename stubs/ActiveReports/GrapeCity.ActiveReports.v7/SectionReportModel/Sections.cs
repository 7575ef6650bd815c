// Stand-in for GrapeCity ActiveReports 7: report sections and their collections
// (GrapeCity.ActiveReports.SectionReportModel). Written from the designer code in this repository.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;

namespace GrapeCity.ActiveReports
{
    using GrapeCity.ActiveReports.SectionReportModel;

    public abstract class Section : Component
    {
        protected Section() { Controls = new ControlCollection(this); }

        public string Name { get; set; } = "";
        public float Height { get; set; }
        public bool Visible { get; set; } = true;
        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
        public bool KeepTogether { get; set; }
        public Color BackColor { get; set; } = Color.Transparent;
        public ControlCollection Controls { get; }
        public SectionReport Report { get; internal set; }

        public event EventHandler Format;
        public event EventHandler BeforePrint;
        public event EventHandler AfterPrint;

        internal void OnFormat() => Format?.Invoke(this, EventArgs.Empty);
        internal void OnBeforePrint() => BeforePrint?.Invoke(this, EventArgs.Empty);
        internal void OnAfterPrint() => AfterPrint?.Invoke(this, EventArgs.Empty);
    }

}

namespace GrapeCity.ActiveReports.SectionReportModel
{
    public class ReportHeader : Section { }
    public class ReportFooter : Section { }
    public class PageHeader : Section { }
    public class PageFooter : Section { }

    public class Detail : Section
    {
        /// <summary>
        /// Only the gap between columns is kept here; this stub's Detail has no ColumnCount or
        /// ColumnDirection, which ActiveReports uses to lay the detail section out in several
        /// columns.
        /// </summary>
        public float ColumnSpacing { get; set; }
    }

    /// <summary>Starts a group each time the value of DataField changes.</summary>
    public class GroupHeader : Section
    {
        public string DataField { get; set; } = "";
        public RepeatStyle RepeatStyle { get; set; }
        public NewPage NewPage { get; set; }
        public GroupKeepTogether GroupKeepTogether { get; set; }
        public bool ColumnLayout { get; set; } = true;
    }

    public class GroupFooter : Section
    {
        public NewPage NewPage { get; set; }
    }

    public class ControlCollection : IEnumerable<ARControl>
    {
        private readonly List<ARControl> _items = new List<ARControl>();
        private readonly Section _owner;

        internal ControlCollection(Section owner) { _owner = owner; }

        public int Count => _items.Count;
        public ARControl this[int index] => _items[index];
        public ARControl this[string name] => _items.Find(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));

        public void Add(ARControl control) { control.Parent = _owner; _items.Add(control); }
        public void AddRange(ARControl[] controls) { foreach (var c in controls) Add(c); }
        public void Remove(ARControl control) => _items.Remove(control);
        public bool Contains(ARControl control) => _items.Contains(control);

        public IEnumerator<ARControl> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => _items.GetEnumerator();
    }

    public class SectionCollection : IEnumerable<Section>
    {
        private readonly List<Section> _items = new List<Section>();
        private readonly SectionReport _owner;

        internal SectionCollection(SectionReport owner) { _owner = owner; }

        public int Count => _items.Count;
        public Section this[int index] => _items[index];
        public Section this[string name] => _items.Find(s => string.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase));

        public void Add(Section section) { section.Report = _owner; _items.Add(section); }
        public void Remove(Section section) => _items.Remove(section);

        public IEnumerator<Section> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => _items.GetEnumerator();
    }
}
