// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
// Column filters: each column's conditions decide which rows of its band are filtered out.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Text.RegularExpressions;

namespace Infragistics.Win.UltraWinGrid
{
    public class FilterCondition
    {
        public FilterCondition(UltraGridColumn column, FilterComparisionOperator comparisionOperator, object compareValue)
        {
            Column = column; ComparisionOperator = comparisionOperator; CompareValue = compareValue;
        }
        public UltraGridColumn Column { get; internal set; }
        public FilterComparisionOperator ComparisionOperator { get; set; }
        public object CompareValue { get; set; }

        internal bool Matches(UltraGridRow row)
        {
            var cell = row.Cells[Column];
            object value = cell.Value;
            string text = cell.Text ?? "";
            object cmp = CompareValue;
            switch (ComparisionOperator)
            {
                case FilterComparisionOperator.Equals: return Compare(value, text, cmp) == 0;
                case FilterComparisionOperator.NotEquals: return Compare(value, text, cmp) != 0;
                case FilterComparisionOperator.LessThan: return IsNull(value) ? false : Compare(value, text, cmp) < 0;
                case FilterComparisionOperator.LessThanOrEqualTo: return IsNull(value) ? IsNull(cmp) : Compare(value, text, cmp) <= 0;
                case FilterComparisionOperator.GreaterThan: return IsNull(value) ? false : Compare(value, text, cmp) > 0;
                case FilterComparisionOperator.GreaterThanOrEqualTo: return IsNull(value) ? IsNull(cmp) : Compare(value, text, cmp) >= 0;
                case FilterComparisionOperator.Like: return Like(text, cmp);
                case FilterComparisionOperator.NotLike: return !Like(text, cmp);
                case FilterComparisionOperator.Match: return Match(text, cmp);
                case FilterComparisionOperator.DoesNotMatch: return !Match(text, cmp);
                case FilterComparisionOperator.StartsWith: return text.StartsWith(Str(cmp), StringComparison.CurrentCultureIgnoreCase);
                case FilterComparisionOperator.DoesNotStartWith: return !text.StartsWith(Str(cmp), StringComparison.CurrentCultureIgnoreCase);
                case FilterComparisionOperator.EndsWith: return text.EndsWith(Str(cmp), StringComparison.CurrentCultureIgnoreCase);
                case FilterComparisionOperator.DoesNotEndWith: return !text.EndsWith(Str(cmp), StringComparison.CurrentCultureIgnoreCase);
                case FilterComparisionOperator.Contains: return text.IndexOf(Str(cmp), StringComparison.CurrentCultureIgnoreCase) >= 0;
                case FilterComparisionOperator.DoesNotContain: return text.IndexOf(Str(cmp), StringComparison.CurrentCultureIgnoreCase) < 0;
                default: return true;
            }
        }

        private static bool IsNull(object v) => v == null || v is DBNull;
        private static string Str(object v) => IsNull(v) ? "" : Convert.ToString(v, CultureInfo.CurrentCulture);

        // Compares a cell with a filter value: typed where the value converts to the cell's type,
        // otherwise by text, ignoring case.
        internal static int Compare(object value, string text, object cmp)
        {
            if (IsNull(value) && IsNull(cmp)) return 0;
            if (IsNull(cmp)) return IsNull(value) || (value is string s0 && s0.Length == 0) ? 0 : 1;
            if (IsNull(value)) return (cmp is string s1 && s1.Length == 0) ? 0 : -1;
            if (value is string sv) return string.Compare(sv.TrimEnd(), Str(cmp).TrimEnd(), StringComparison.CurrentCultureIgnoreCase);
            try
            {
                object c = cmp;
                if (value is bool) c = ToBool(cmp);
                else if (c.GetType() != value.GetType()) c = Convert.ChangeType(cmp is string cs ? cs.Trim() : cmp, value.GetType(), CultureInfo.CurrentCulture);
                if (value is IComparable vc) return vc.CompareTo(c);
            }
            catch { }
            if (IsNumeric(value) && IsNumeric(cmp))
                try { return Convert.ToDecimal(value).CompareTo(Convert.ToDecimal(cmp)); } catch { }
            return string.Compare(text, Str(cmp), StringComparison.CurrentCultureIgnoreCase);
        }

        private static bool ToBool(object v)
        {
            if (v is bool b) return b;
            string s = Str(v).Trim();
            if (bool.TryParse(s, out b)) return b;
            if (decimal.TryParse(s, out var d)) return d != 0;
            return Convert.ToBoolean(v);
        }

        private static bool IsNumeric(object v) => v is byte || v is short || v is int || v is long || v is decimal || v is double || v is float || (v is string s && decimal.TryParse(s, out _));

        private static bool Like(string text, object pattern)
        {
            string p = Str(pattern);
            string rx = "^" + Regex.Escape(p).Replace("\\*", ".*").Replace("\\?", ".").Replace("%", ".*").Replace("_", ".") + "$";
            return Regex.IsMatch(text, rx, RegexOptions.IgnoreCase | RegexOptions.Singleline);
        }

        private static bool Match(string text, object pattern)
        {
            try { return Regex.IsMatch(text, Str(pattern), RegexOptions.IgnoreCase); }
            catch (ArgumentException) { return string.Equals(text, Str(pattern), StringComparison.CurrentCultureIgnoreCase); }
        }
    }

    public class FilterConditionsCollection : IEnumerable<FilterCondition>
    {
        private readonly ColumnFilter owner;
        private readonly List<FilterCondition> list = new List<FilterCondition>();
        internal FilterConditionsCollection(ColumnFilter owner) { this.owner = owner; }

        public int Count => list.Count;
        public FilterCondition this[int index] => list[index];
        public FilterCondition Add(FilterComparisionOperator comparisionOperator, object compareValue)
            => Add(new FilterCondition(owner.Column, comparisionOperator, compareValue));
        public FilterCondition Add(object comparisionOperator, object compareValue)
            => Add((FilterComparisionOperator)Convert.ToInt32(comparisionOperator), compareValue);
        public FilterCondition Add(FilterCondition condition)
        {
            if (condition.Column == null) condition.Column = owner.Column;
            list.Add(condition);
            owner.Changed();
            return condition;
        }
        public void Remove(FilterCondition condition) { if (list.Remove(condition)) owner.Changed(); }
        public void Clear() { if (list.Count == 0) return; list.Clear(); owner.Changed(); }
        internal void ClearSilently() => list.Clear();
        public IEnumerator<FilterCondition> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }

    public class ColumnFilter
    {
        private FilterLogicalOperator logicalOperator;
        internal ColumnFilter(UltraGridColumn column) { Column = column; FilterConditions = new FilterConditionsCollection(this); }
        public UltraGridColumn Column { get; }
        public string ColumnKey => Column?.Key;
        public FilterConditionsCollection FilterConditions { get; }
        public FilterLogicalOperator LogicalOperator { get => logicalOperator; set { logicalOperator = value; if (FilterConditions.Count > 1) Changed(); } }
        public FilterComparisionOperator FilterComparison => FilterConditions.Count > 0 ? FilterConditions[0].ComparisionOperator : FilterComparisionOperator.Equals;
        public object FilterValue => FilterConditions.Count > 0 ? FilterConditions[0].CompareValue : null;
        public void ClearFilterConditions() => FilterConditions.Clear();

        internal void Changed() => Column?.band?.SortOrFilterChanged(false);

        internal bool Passes(UltraGridRow row)
        {
            if (FilterConditions.Count == 0) return true;
            bool any = false, all = true;
            foreach (var c in FilterConditions)
            {
                bool m;
                try { m = c.Matches(row); } catch { m = false; }
                any |= m; all &= m;
            }
            return logicalOperator == FilterLogicalOperator.Or ? any : all;
        }
    }

    public class ColumnFiltersCollection : IEnumerable<ColumnFilter>
    {
        private readonly UltraGridBand band;
        private readonly Dictionary<UltraGridColumn, ColumnFilter> filters = new Dictionary<UltraGridColumn, ColumnFilter>();
        internal ColumnFiltersCollection(UltraGridBand band) { this.band = band; }

        public ColumnFilter this[int index] => this[band.Columns[index]];
        public ColumnFilter this[string key] => this[band.Columns[key]];
        public ColumnFilter this[UltraGridColumn column]
        {
            get
            {
                if (!filters.TryGetValue(column, out var f)) { f = new ColumnFilter(column); filters[column] = f; }
                return f;
            }
        }
        public int Count => band.Columns.Count;

        public void ClearAllFilters()
        {
            bool any = false;
            foreach (var f in filters.Values) if (f.FilterConditions.Count > 0) { f.FilterConditions.ClearSilently(); any = true; }
            if (any) band.SortOrFilterChanged(false);
        }

        public void CopyFrom(ColumnFiltersCollection source)
        {
            foreach (var f in filters.Values) f.FilterConditions.ClearSilently();
            if (source != null)
                foreach (var sf in source.filters.Values)
                {
                    int i = band.Columns.IndexOf(sf.Column.Key);
                    if (i < 0) continue;
                    var f = this[i];
                    f.LogicalOperator = sf.LogicalOperator;
                    foreach (var c in sf.FilterConditions) f.FilterConditions.Add(new FilterCondition(f.Column, c.ComparisionOperator, c.CompareValue));
                }
            band.SortOrFilterChanged(false);
        }

        internal bool Passes(UltraGridRow row)
        {
            foreach (var f in filters.Values)
                if (f.FilterConditions.Count > 0 && band.Columns.IndexOf(f.Column) >= 0 && !f.Passes(row)) return false;
            return true;
        }
        internal bool Active { get { foreach (var f in filters.Values) if (f.FilterConditions.Count > 0) return true; return false; } }

        public IEnumerator<ColumnFilter> GetEnumerator()
        {
            var list = new List<ColumnFilter>();
            foreach (var c in band.Columns) list.Add(this[c]);
            return list.GetEnumerator();
        }
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
