// Stand-in for ComponentOne C1.Win.C1FlexGrid: ConditionFilter (two conditions joined by And/Or,
// Apply(value)), MultiColumnDictionary (a DataMap made from "key<TAB>text|key<TAB>text|" lists)
// and the grid's column filters (FilterDefinition XML, ApplyFilters, ClearFilter), written from
// 001's calls.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;

namespace C1.Win.C1FlexGrid
{
    public class Condition
    {
        public ConditionOperator Operator { get; set; }
        public object Parameter { get; set; }

        internal bool IsActive => Operator != ConditionOperator.None;

        internal bool Apply(object value)
        {
            string s = Convert.ToString(value, CultureInfo.CurrentCulture) ?? "";
            string p = Convert.ToString(Parameter, CultureInfo.CurrentCulture) ?? "";
            var ic = StringComparison.CurrentCultureIgnoreCase;
            switch (Operator)
            {
                case ConditionOperator.Equals: return C1FlexGrid.CompareValues(Coerce(value), Coerce(Parameter), true) == 0;
                case ConditionOperator.NotEquals: return C1FlexGrid.CompareValues(Coerce(value), Coerce(Parameter), true) != 0;
                case ConditionOperator.GreaterThan: return C1FlexGrid.CompareValues(Coerce(value), Coerce(Parameter), true) > 0;
                case ConditionOperator.LessThan: return C1FlexGrid.CompareValues(Coerce(value), Coerce(Parameter), true) < 0;
                case ConditionOperator.GreaterThanOrEqualTo: return C1FlexGrid.CompareValues(Coerce(value), Coerce(Parameter), true) >= 0;
                case ConditionOperator.LessThanOrEqualTo: return C1FlexGrid.CompareValues(Coerce(value), Coerce(Parameter), true) <= 0;
                case ConditionOperator.BeginsWith: return s.StartsWith(p, ic);
                case ConditionOperator.EndsWith: return s.EndsWith(p, ic);
                case ConditionOperator.Contains: return s.IndexOf(p, ic) >= 0;
                case ConditionOperator.DoesNotContain: return s.IndexOf(p, ic) < 0;
                default: return true;
            }
        }

        private static object Coerce(object v) =>
            v is string s && decimal.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, out var d) ? d : v;
    }

    public class ConditionFilter
    {
        public Condition Condition1 { get; } = new Condition();
        public Condition Condition2 { get; } = new Condition();
        public bool AndConditions { get; set; } = true;
        public bool IsActive => Condition1.IsActive || Condition2.IsActive;

        /// <summary>True when the value passes the active conditions.</summary>
        public bool Apply(object value)
        {
            bool active1 = Condition1.IsActive, active2 = Condition2.IsActive;
            if (!active1 && !active2) return true;
            if (!active2) return Condition1.Apply(value);
            if (!active1) return Condition2.Apply(value);
            return AndConditions ? Condition1.Apply(value) && Condition2.Apply(value)
                                 : Condition1.Apply(value) || Condition2.Apply(value);
        }

        public void Clear()
        {
            Condition1.Operator = Condition2.Operator = ConditionOperator.None;
            Condition1.Parameter = Condition2.Parameter = null;
        }
    }

    /// <summary>
    /// A DataMap built from items separated by '|', each holding columns separated by tabs: the
    /// keyColumn is stored in the cell, the other columns are what the grid shows.
    /// </summary>
    public class MultiColumnDictionary : OrderedDictionary
    {
        public MultiColumnDictionary(string items, int keyColumn, bool autoKeys)
        {
            int n = 0;
            foreach (var item in (items ?? "").Split('|'))
            {
                if (item.Length == 0) continue;
                var cols = item.Split('\t');
                object key = autoKeys ? (object)n++ : cols[Math.Min(keyColumn, cols.Length - 1)];
                var text = string.Join(" ", cols.Where((c, i) => i != keyColumn || cols.Length == 1));
                if (!Contains(key)) Add(key, text);
            }
        }
    }

    public partial class C1FlexGrid
    {
        private readonly Dictionary<int, ConditionFilter> _filters = new Dictionary<int, ConditionFilter>();
        private string _filterDefinition;

        /// <summary>The ComboList used for the cell being edited (set in BeforeEdit); it goes
        /// before the column's own and is cleared when the cursor moves.</summary>
        public string ComboList { get; set; }

        /// <summary>Column filters as XML: ColumnFilters/ColumnFilter[@ColumnIndex]/ConditionFilter
        /// [@AndConditions]/Condition[@Operator,@Parameter].</summary>
        public string FilterDefinition
        {
            get => _filterDefinition;
            set
            {
                _filterDefinition = value;
                _filters.Clear();
                if (string.IsNullOrEmpty(value)) return;
                // Only each column's ConditionFilter element is read in this stub, so a column
                // that holds just a ValueFilter (a list of values to show, which the ComponentOne
                // grid also writes into this XML) is skipped and filters nothing.
                foreach (var cf in XDocument.Parse(value).Descendants("ColumnFilter"))
                {
                    var f = new ConditionFilter();
                    var cond = cf.Element("ConditionFilter");
                    if (cond == null) continue;
                    f.AndConditions = !string.Equals((string)cond.Attribute("AndConditions"), "False", StringComparison.OrdinalIgnoreCase);
                    var cs = cond.Elements("Condition").ToList();
                    for (int i = 0; i < cs.Count && i < 2; i++)
                    {
                        var c = i == 0 ? f.Condition1 : f.Condition2;
                        c.Operator = (ConditionOperator)Enum.Parse(typeof(ConditionOperator), (string)cs[i].Attribute("Operator") ?? "None", true);
                        c.Parameter = (string)cs[i].Attribute("Parameter");
                    }
                    _filters[(int)cf.Attribute("ColumnIndex")] = f;
                }
            }
        }

        /// <summary>Shows the rows that pass every column filter and hides the others.</summary>
        public void ApplyFilters()
        {
            var e = EventArgs.Empty;
            BeforeFilter?.Invoke(this, e);
            for (int r = Rows.Fixed; r < Rows.Count; r++)
                Rows[r].Visible = _filters.All(kv => kv.Key >= Cols.Count || kv.Value.Apply(GetData(r, kv.Key)));
            AfterFilter?.Invoke(this, e);
        }

        public void ClearFilter(int col)
        {
            _filters.Remove(col);
            ApplyFilters();
        }

        public void ClearFilter()
        {
            _filters.Clear();
            ApplyFilters();
        }
    }
}
