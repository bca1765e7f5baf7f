// Stand-in for the Infragistics WinForms controls, which no registry serves (README.md, "Stand-ins").
// Infragistics.Win.UltraWinGrid, the data side: layout, bands, columns, rows, cells, column filters,
// summaries and event arguments. The rows are the items of the grid's list (a DataTable shows through
// its DefaultView); a cell's Value reads and writes the item's column. Grids show one band: group-by
// rows are not made; a DataSet table with a relation gets Bands(1), whose rows show in a second list
// (UltraGridBase.ChildView), but a row's ChildBands stays empty and ParentRow is Nothing.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>
    /// Models the data side of an UltraWinGrid on top of the grid's DataGridView view. Setters on
    /// the override, layout, column and header objects call the grid's ApplyLayout, and filter
    /// changes call ApplyFilters, so the view follows at once. Rows are cached per item of the
    /// grid's list, with a DataRowView keyed by its DataRow, so a row keeps its Tag and cells when
    /// the view is rebuilt. A bound cell reads and writes through its column's PropertyDescriptor,
    /// and an unbound cell keeps its own value. The band's sorted columns become the Sort of a
    /// bound DataView.
    /// </summary>
    public enum AutoFitStyle { None, ResizeAllColumns, ExtendLastColumn }
    public enum ScrollBounds { ScrollToLastItem, ScrollToFill }
    public enum ScrollStyle { Deferred, Immediate }
    public enum CellClickAction { Default, Edit, EditAndSelectText, RowSelect, CellSelect, ActivateOnly }
    public enum Activation { AllowEdit, ActivateOnly, NoEdit, Disabled }
    public enum AllowAddNew { Default, Yes, No, TemplateOnBottom, TemplateOnTop, FixedAddRowOnTop, FixedAddRowOnBottom }
    public enum AllowColMoving { Default, NotAllowed, WithinBand, WithinGroup }
    public enum HeaderClickAction { Default, Select, SortSingle, SortMulti, ExternalSortSingle, ExternalSortMulti }
    public enum ViewStyleBand { Vertical, Horizontal, OutlookGroupBy }
    public enum ViewStyle { SingleBand, MultiBand }
    public enum UltraComboStyle { DropDown, DropDownList }
    public enum PerformAutoSizeType { None, VisibleRows, AllRowsInBand, AllRowsInBandAndCurrentRow }
    public enum ColumnStyle { Default, Edit, CheckBox, Button, EditButton, DropDown, DropDownList, Date, Integer, Double, Currency }
    public enum SelectType { Default, None, Single, Extended, SingleAutoDrag, ExtendedAutoDrag }
    public enum UpdateMode { OnRowChange, OnCellChange, OnUpdate, OnRowChangeOrLostFocus, OnCellChangeOrLostFocus }
    public enum GroupByBoxStyle { Full, Compact }
    public enum ButtonDisplayStyle { Always, OnMouseEnter, OnCellActivate, OnRowActivate }
    public enum SortIndicator { Default, None, Ascending, Descending, Disabled }
    public enum FilterUIType { Default, HeaderIcons, FilterRow }
    public enum FilterLogicalOperator { And, Or }
    public enum FilterComparisionOperator { Equals, NotEquals, LessThan, LessThanOrEqualTo, GreaterThan, GreaterThanOrEqualTo, Like, Match, NotLike, DoesNotMatch, StartsWith, Contains, EndsWith, DoesNotStartWith, DoesNotContain, DoesNotEndWith, Custom }
    public enum ChildRow { First, Last }
    public enum VisibleRelation { First, Last, Next, Previous }
    public enum RowScrollAction { LineUp, LineDown, PageUp, PageDown, Top, Bottom }
    public enum SiblingRow { First, Last, Next, Previous }
    public enum RowPropertyCategories { None = 0, Appearances = 1, Description = 2, Expanded = 4, Hidden = 8, Height = 16, All = 31 }
    public enum SummaryType { Sum, Count, Average, Minimum, Maximum }
    public enum UltraGridAction { CommitRow = 1, ExitEditMode = 2 }
    public enum UltraComboAction { Dropdown = 1, CloseDropdown = 2 }
    /// <summary>Events that EventManager.SetEnabled can switch off (4 is AfterCellUpdate, as the code uses it).</summary>
    public enum GridEventIds { InitializeLayout = 1, InitializeRow = 2, CellChange = 3, AfterCellUpdate = 4, BeforeCellUpdate = 5, AfterRowActivate = 6, AfterSelectChange = 7, ClickCell = 8 }
    public enum ComboEventIds { ValueChanged = 1, RowSelected = 2, InitializeLayout = 3, InitializeRow = 4 }

    // ---------------------------------------------------------------- layout

    public class UltraGridOverride
    {
        internal UltraGridBase Grid;
        DefaultableBoolean allowUpdate, allowDelete, rowSelectors;
        AllowAddNew allowAddNew;
        CellClickAction cellClickAction;
        SelectType selectTypeRow;
        HeaderClickAction headerClickAction;
        public DefaultableBoolean AllowUpdate { get { return allowUpdate; } set { allowUpdate = value; Changed(); } }
        public DefaultableBoolean AllowDelete { get { return allowDelete; } set { allowDelete = value; Changed(); } }
        public DefaultableBoolean RowSelectors { get { return rowSelectors; } set { rowSelectors = value; Changed(); } }
        public AllowAddNew AllowAddNew { get { return allowAddNew; } set { allowAddNew = value; Changed(); } }
        public CellClickAction CellClickAction { get { return cellClickAction; } set { cellClickAction = value; Changed(); } }
        public SelectType SelectTypeRow { get { return selectTypeRow; } set { selectTypeRow = value; Changed(); } }
        public HeaderClickAction HeaderClickAction { get { return headerClickAction; } set { headerClickAction = value; Changed(); } }
        public AllowColMoving AllowColMoving { get; set; }
        public FilterUIType FilterUIType { get; set; }
        public HeaderStyle HeaderStyle { get; set; }
        public UIElementBorderStyle BorderStyleCell { get; set; }
        public UIElementBorderStyle BorderStyleRow { get; set; }
        public int CellPadding { get; set; }
        public Appearance RowAlternateAppearance { get; set; } = new Appearance();
        public Appearance RowAppearance { get; set; } = new Appearance();
        public Appearance CellAppearance { get; set; } = new Appearance();
        public Appearance HeaderAppearance { get; set; } = new Appearance();
        public Appearance SelectedRowAppearance { get; set; } = new Appearance();
        public Appearance ActiveRowAppearance { get; set; } = new Appearance();
        public Appearance ActiveCellAppearance { get; set; } = new Appearance();
        public Appearance CardAreaAppearance { get; set; } = new Appearance();
        public Appearance GroupByRowAppearance { get; set; } = new Appearance();
        public Appearance TemplateAddRowAppearance { get; set; } = new Appearance();
        void Changed() { if (Grid != null) Grid.ApplyLayout(); }
    }

    public class GroupByBox
    {
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance BandLabelAppearance { get; set; } = new Appearance();
        public Appearance PromptAppearance { get; set; } = new Appearance();
        public UIElementBorderStyle BorderStyle { get; set; }
        public GroupByBoxStyle Style { get; set; }
        public bool Hidden { get; set; }
    }

    /// <summary>The grid's own element: LastElementEntered is the part the mouse last moved onto.</summary>
    public class UltraGridUIElement : UIElement
    {
        internal UltraGridUIElement(Control grid) { Control = grid; }
        public UIElement LastElementEntered { get; internal set; }
    }
    public class DataAreaUIElement : UIElement { internal DataAreaUIElement(Control c) { Control = c; } }
    public class ScrollBarUIElement : UIElement { internal ScrollBarUIElement(Control c) { Control = c; } }

    public class UltraGridLayout
    {
        internal readonly UltraGridBase Grid;
        AutoFitStyle autoFitStyle;
        internal UltraGridLayout(UltraGridBase grid)
        {
            Grid = grid;
            Override = new UltraGridOverride { Grid = grid };
            Bands = new BandsCollection(new UltraGridBand(this));
            UIElement = new UltraGridUIElement(grid);
        }
        public BandsCollection Bands { get; }
        public UltraGridOverride Override { get; }
        public UltraGridUIElement UIElement { get; }
        public Appearance Appearance { get; set; } = new Appearance();
        public GroupByBox GroupByBox { get; } = new GroupByBox();
        public ValueListsCollection ValueLists { get; } = new ValueListsCollection();
        public AutoFitStyle AutoFitStyle { get { return autoFitStyle; } set { autoFitStyle = value; Grid.ApplyLayout(); } }
        public ScrollBounds ScrollBounds { get; set; }
        public ScrollStyle ScrollStyle { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }
        public DefaultableBoolean CaptionVisible { get; set; }
        public DefaultableBoolean ColumnChooserEnabled { get; set; }
        public int MaxColScrollRegions { get; set; }
        public int MaxRowScrollRegions { get; set; }
        public int MaxBandDepth { get; set; }
        public ViewStyleBand ViewStyleBand { get; set; }
        public ViewStyle ViewStyle { get; set; }
        public object Tag { get; set; }
    }

    public class BandsCollection : IEnumerable<UltraGridBand>
    {
        readonly List<UltraGridBand> list = new List<UltraGridBand>();
        internal BandsCollection(UltraGridBand first) { list.Add(first); }
        /// <summary>Sets (or with null drops) the child band, Bands(1).</summary>
        internal void SetChild(UltraGridBand band) { if (list.Count > 1) list.RemoveRange(1, list.Count - 1); if (band != null) list.Add(band); }
        public UltraGridBand this[int index] { get { return list[index]; } }
        /// <summary>
        /// Any key gives the first band here, even the child band's key or a key no band has;
        /// Infragistics looks the band up by its key.
        /// </summary>
        public UltraGridBand this[string key] { get { return list[0]; } }
        public int Count { get { return list.Count; } }
        public IEnumerator<UltraGridBand> GetEnumerator() { return list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return list.GetEnumerator(); }
    }

    public class SummarySettings
    {
        internal SummarySettings(string key, SummaryType type, UltraGridColumn column) { Key = key; SummaryType = type; SourceColumn = column; }
        public string Key { get; }
        public SummaryType SummaryType { get; set; }
        public UltraGridColumn SourceColumn { get; set; }
        public string DisplayFormat { get; set; } = "{0}";
        public Appearance Appearance { get; set; } = new Appearance();
    }

    public class SummarySettingsCollection : List<SummarySettings>
    {
        public SummarySettings Add(string key, SummaryType type, UltraGridColumn column) { var s = new SummarySettings(key, type, column); Add(s); return s; }
        public SummarySettings Add(SummaryType type, UltraGridColumn column) { return Add(column.Key, type, column); }
    }

    public class UltraGridBand
    {
        internal readonly UltraGridLayout Layout;
        internal UltraGridBand(UltraGridLayout layout) { Layout = layout; Columns = new ColumnsCollection(this); Override = new UltraGridOverride { Grid = layout.Grid }; }
        public ColumnsCollection Columns { get; }
        public UltraGridOverride Override { get; }
        public SummarySettingsCollection Summaries { get; } = new SummarySettingsCollection();
        public string Key { get; set; } = "";
        public int Index { get; internal set; }
        public bool Hidden { get; set; }
        public bool ColHeadersVisible { get { return HeaderVisible; } set { HeaderVisible = value; } }
        public bool HeaderVisible { get { return headerVisible; } set { headerVisible = value; Layout.Grid.View.ColumnHeadersVisible = value; } }
        bool headerVisible = true;
        public SortedColumnsCollection SortedColumns { get { return sorted ?? (sorted = new SortedColumnsCollection(this)); } }
        SortedColumnsCollection sorted;
    }

    /// <summary>The band's sort: on a DataView it is the view's Sort, so rows show in that order.</summary>
    public class SortedColumnsCollection : IEnumerable<UltraGridColumn>
    {
        readonly UltraGridBand band;
        readonly List<KeyValuePair<UltraGridColumn, bool>> list = new List<KeyValuePair<UltraGridColumn, bool>>();
        internal SortedColumnsCollection(UltraGridBand band) { this.band = band; }
        public int Count { get { return list.Count; } }
        public UltraGridColumn this[int index] { get { return list[index].Key; } }
        public int Add(UltraGridColumn column, bool descending) { return Add(column, descending, false); }
        /// <summary>
        /// The groupBy argument is ignored here: the column only sorts. In Infragistics, true also
        /// groups the rows by that column.
        /// </summary>
        public int Add(UltraGridColumn column, bool descending, bool groupBy)
        {
            list.RemoveAll(p => p.Key == column);
            list.Add(new KeyValuePair<UltraGridColumn, bool>(column, descending));
            column.SortIndicator = descending ? SortIndicator.Descending : SortIndicator.Ascending;
            RefreshSort(false);
            return list.Count - 1;
        }
        public void Remove(UltraGridColumn column) { list.RemoveAll(p => p.Key == column); RefreshSort(false); }
        public void Clear() { list.Clear(); RefreshSort(false); }
        public void RefreshSort(bool regroup)
        {
            var view = band.Layout.Grid.List as DataView;
            if (view == null) return;
            var sort = string.Join(", ", list.Where(p => p.Key.IsBound).Select(p => "[" + p.Key.Key + "]" + (p.Value ? " DESC" : "")));
            if (view.Sort != sort) view.Sort = sort;
        }
        public IEnumerator<UltraGridColumn> GetEnumerator() { return list.Select(p => p.Key).ToList().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class ColumnHeader
    {
        readonly UltraGridColumn column;
        string caption;
        int visiblePosition = -1;
        internal ColumnHeader(UltraGridColumn column) { this.column = column; }
        public string Caption { get { return caption ?? column.Key; } set { caption = value; column.Changed(); } }
        public int VisiblePosition { get { return visiblePosition; } set { visiblePosition = value; column.Changed(); } }
        public Appearance Appearance { get; set; } = new Appearance();
        public string ToolTipText { get; set; }
        public UltraGridColumn Column { get { return column; } }
    }

    /// <summary>A column's editor: Value is the active cell's value as being edited.</summary>
    public class ColumnEditor
    {
        readonly UltraGridColumn column;
        internal ColumnEditor(UltraGridColumn column) { this.column = column; }
        public object Value
        {
            get { var v = column.Band.Layout.Grid.View; var e = v.EditingControl; return e != null ? (object)e.Text : v.CurrentCell == null ? null : v.CurrentCell.Value; }
            set { var v = column.Band.Layout.Grid.View; var e = v.EditingControl; if (e != null) e.Text = Convert.ToString(value); else if (v.CurrentCell != null) v.CurrentCell.Value = value; }
        }
    }

    public class UltraGridColumn
    {
        readonly UltraGridBand band;
        internal PropertyDescriptor Property;
        bool hidden;
        int width = -1;
        Activation activation;
        IValueList valueList;
        string format;
        ColumnStyle style;
        internal UltraGridColumn(UltraGridBand band, string key, PropertyDescriptor property)
        {
            this.band = band; Key = key; Property = property; Header = new ColumnHeader(this); Editor = new ColumnEditor(this);
        }
        public string Key { get; }
        public UltraGridBand Band { get { return band; } }
        public ColumnHeader Header { get; }
        public ColumnEditor Editor { get; }
        public int Index { get { return band.Columns.IndexOf(this); } }
        public bool IsBound { get { return Property != null; } }
        public Type DataType { get { return Property != null ? Property.PropertyType : typeof(object); } }
        public bool Hidden { get { return hidden; } set { hidden = value; Changed(); } }
        public int Width
        {
            get { var c = band.Layout.Grid.View.ColumnFor(this); return c != null ? c.Width : (width < 0 ? 100 : width); }
            set { width = value; Changed(); }
        }
        public Activation CellActivation { get { return activation; } set { activation = value; Changed(); } }
        public IValueList ValueList { get { return valueList; } set { valueList = value; Changed(); } }
        public string Format { get { return format; } set { format = value; Changed(); } }
        public ColumnStyle Style { get { return style; } set { style = value; Changed(); } }
        public IFormatProvider FormatInfo { get; set; }
        public CellClickAction CellClickAction { get; set; }
        public ButtonDisplayStyle ButtonDisplayStyle { get; set; }
        public SortIndicator SortIndicator { get; set; }
        public Appearance CellAppearance { get; set; } = new Appearance();
        public Appearance CellButtonAppearance { get; set; } = new Appearance();
        public string ColumnChooserCaption { get; set; }
        public DefaultableBoolean AllowRowFiltering { get; set; }
        public bool TabStop { get; set; } = true;
        public string MaskInput { get; set; }
        public Infragistics.Win.UltraWinMaskedEdit.MaskMode MaskDisplayMode { get; set; }
        public Infragistics.Win.UltraWinMaskedEdit.MaskMode MaskDataMode { get; set; }
        public Infragistics.Win.UltraWinMaskedEdit.MaskMode MaskClipMode { get; set; }
        /// <summary>The first, last, next or previous visible column in display order.</summary>
        public UltraGridColumn GetRelatedVisibleColumn(VisibleRelation relation)
        {
            var v = band.Layout.Grid.View;
            var cols = band.Columns.Where(c => !c.Hidden).OrderBy(c => { var d = v.ColumnFor(c); return d == null ? c.Index : d.DisplayIndex; }).ToList();
            int i = cols.IndexOf(this);
            switch (relation)
            {
                case VisibleRelation.First: return cols.FirstOrDefault();
                case VisibleRelation.Last: return cols.LastOrDefault();
                case VisibleRelation.Next: return i >= 0 && i + 1 < cols.Count ? cols[i + 1] : null;
                default: return i > 0 ? cols[i - 1] : null;
            }
        }
        public object DefaultCellValue { get; set; }
        public object MaxValue { get; set; }
        public object MinValue { get; set; }
        public int MaxLength { get; set; }
        public object Tag { get; set; }

        /// <summary>Sizes the column to its header and the cells' text.</summary>
        public void PerformAutoResize(PerformAutoSizeType type)
        {
            var v = band.Layout.Grid.View;
            var c = v.ColumnFor(this);
            if (c == null) return;
            // Measured here: Mono's preferred width does not fit the cells' text.
            int w = v.ColumnHeadersVisible ? TextRenderer.MeasureText(c.HeaderText ?? "", v.ColumnHeadersDefaultCellStyle.Font ?? v.Font).Width : 0;
            foreach (DataGridViewRow r in v.Rows)
                if (!r.IsNewRow && (type != PerformAutoSizeType.VisibleRows || r.Visible))
                    w = Math.Max(w, TextRenderer.MeasureText(Convert.ToString(r.Cells[c.Index].FormattedValue), c.InheritedStyle.Font ?? v.Font).Width);
            c.Width = Math.Max(w + 8, c.MinimumWidth);
            width = c.Width;
        }
        public void PerformAutoResize() { PerformAutoResize(PerformAutoSizeType.AllRowsInBand); }

        internal void Changed() { band.Layout.Grid.ApplyLayout(); }

        internal void Apply(DataGridViewColumn c)
        {
            c.Visible = !hidden;
            c.HeaderText = Header.Caption;
            // The grid's column takes no width below its minimum (a grid of no size asks for 0).
            if (width >= 0 && c.Width != width) c.Width = Math.Max(width, c.MinimumWidth);
            c.ReadOnly = activation != Activation.AllowEdit;
            if (Header.VisiblePosition >= 0 && Header.VisiblePosition < c.DataGridView.Columns.Count) c.DisplayIndex = Header.VisiblePosition;
            if (format != null) c.DefaultCellStyle.Format = format;
            if (MaxLength > 0 && c is DataGridViewTextBoxColumn) ((DataGridViewTextBoxColumn)c).MaxInputLength = MaxLength;
        }

        /// <summary>The text a value shows in this column: through the value list, then the format.</summary>
        internal string TextOf(object value)
        {
            if (value == null || value is DBNull) return "";
            var vl = valueList as ValueList;
            if (vl != null) { var i = vl.FindByDataValue(value); if (i != null) return i.DisplayText; }
            var dd = valueList as UltraDropDownBase;
            if (dd != null) { var r = dd.FindRow(dd.ValueMemberResolved, value); if (r != null) return Convert.ToString(r.Cells[dd.DisplayMemberResolved].Value); }
            var f = value as IFormattable;
            if (f != null && !string.IsNullOrEmpty(format)) return f.ToString(format, FormatInfo);
            return value.ToString();
        }

        /// <summary>The value a typed text stands for in this column's value list, or the text itself.</summary>
        internal object ValueOf(string text)
        {
            var vl = valueList as ValueList;
            if (vl != null) { var i = vl.ValueListItems.FirstOrDefault(x => string.Equals(x.DisplayText, text, StringComparison.OrdinalIgnoreCase)); if (i != null) return i.DataValue; }
            var dd = valueList as UltraDropDownBase;
            if (dd != null) { var r = dd.FindRow(dd.DisplayMemberResolved, text); if (r != null) return r.Cells[dd.ValueMemberResolved].Value; }
            return text;
        }
    }

    public class ColumnsCollection : IEnumerable<UltraGridColumn>
    {
        readonly UltraGridBand band;
        readonly List<UltraGridColumn> list = new List<UltraGridColumn>();
        internal ColumnsCollection(UltraGridBand band) { this.band = band; }
        public int Count { get { return list.Count; } }
        public UltraGridColumn this[int index] { get { return list[index]; } }
        public UltraGridColumn this[string key]
        {
            get { var c = Find(key); if (c == null) throw new ArgumentException("Key not found: " + key, "key"); return c; }
        }
        public bool Exists(string key) { return Find(key) != null; }
        public int IndexOf(UltraGridColumn column) { return list.IndexOf(column); }
        public int IndexOf(string key) { return list.IndexOf(Find(key)); }
        /// <summary>An unbound column: its cells hold their own values.</summary>
        public UltraGridColumn Add(string key) { return Add(key, key); }
        public UltraGridColumn Add(string key, string caption)
        {
            var c = Find(key);
            if (c == null) { c = new UltraGridColumn(band, key, null); list.Add(c); band.Layout.Grid.View.AddUnbound(c); }
            c.Header.Caption = caption;
            return c;
        }
        internal UltraGridColumn Find(string key) { return list.Find(c => string.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase)); }

        /// <summary>Makes the bound columns those of the list's items, keeping the settings of keys that stay.</summary>
        internal void Sync(PropertyDescriptorCollection props)
        {
            list.RemoveAll(c => c.IsBound);
            if (props == null) return;
            int at = 0;
            foreach (PropertyDescriptor p in props)
            {
                if (typeof(IList).IsAssignableFrom(p.PropertyType)) continue;
                var c = Find(p.Name);
                if (c == null) c = new UltraGridColumn(band, p.Name, p); else { list.Remove(c); c.Property = p; }
                list.Insert(at++, c);
            }
        }
        public IEnumerator<UltraGridColumn> GetEnumerator() { return list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return list.GetEnumerator(); }
    }

    // ---------------------------------------------------------------- filters and summaries

    public class FilterCondition
    {
        public FilterCondition(FilterComparisionOperator op, object value) { ComparisionOperator = op; CompareValue = value; }
        public FilterComparisionOperator ComparisionOperator { get; set; }
        public object CompareValue { get; set; }

        internal bool Meets(object v)
        {
            var cv = CompareValue;
            if (v is DBNull) v = null;
            if (cv is DBNull) cv = null;
            string s = Convert.ToString(v, CultureInfo.CurrentCulture) ?? "", c = Convert.ToString(cv, CultureInfo.CurrentCulture) ?? "";
            int cmp = Compare(v, cv);
            switch (ComparisionOperator)
            {
                case FilterComparisionOperator.Equals: return v == null && cv == null || cmp == 0;
                case FilterComparisionOperator.NotEquals: return !(v == null && cv == null || cmp == 0);
                case FilterComparisionOperator.LessThan: return cmp < 0;
                case FilterComparisionOperator.LessThanOrEqualTo: return cmp <= 0;
                case FilterComparisionOperator.GreaterThan: return cmp > 0 && v != null;
                case FilterComparisionOperator.GreaterThanOrEqualTo: return cmp >= 0 && v != null;
                case FilterComparisionOperator.StartsWith: return s.StartsWith(c, StringComparison.OrdinalIgnoreCase);
                case FilterComparisionOperator.DoesNotStartWith: return !s.StartsWith(c, StringComparison.OrdinalIgnoreCase);
                case FilterComparisionOperator.EndsWith: return s.EndsWith(c, StringComparison.OrdinalIgnoreCase);
                case FilterComparisionOperator.DoesNotEndWith: return !s.EndsWith(c, StringComparison.OrdinalIgnoreCase);
                case FilterComparisionOperator.Contains: return s.IndexOf(c, StringComparison.OrdinalIgnoreCase) >= 0;
                case FilterComparisionOperator.DoesNotContain: return s.IndexOf(c, StringComparison.OrdinalIgnoreCase) < 0;
                case FilterComparisionOperator.Like: return Microsoft.VisualBasic.CompilerServices.LikeOperator.LikeString(s, c, Microsoft.VisualBasic.CompareMethod.Text);
                case FilterComparisionOperator.NotLike: return !Microsoft.VisualBasic.CompilerServices.LikeOperator.LikeString(s, c, Microsoft.VisualBasic.CompareMethod.Text);
                case FilterComparisionOperator.Match: return System.Text.RegularExpressions.Regex.IsMatch(s, c, System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                case FilterComparisionOperator.DoesNotMatch: return !System.Text.RegularExpressions.Regex.IsMatch(s, c, System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                default: return true;
            }
        }
        static int Compare(object a, object b)
        {
            if (a == null || b == null) return a == null && b == null ? 0 : a == null ? -1 : 1;
            try
            {
                if (a is IConvertible && b is IConvertible && !(a is string) && !(a is DateTime)) return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b));
                if (a is DateTime) return ((DateTime)a).CompareTo(Convert.ToDateTime(b));
            }
            catch (FormatException) { }
            catch (InvalidCastException) { }
            return string.Compare(a.ToString(), b.ToString(), StringComparison.OrdinalIgnoreCase);
        }
    }

    public class FilterConditionsCollection : List<FilterCondition>
    {
        internal ColumnFilter Owner;
        public FilterCondition Add(FilterComparisionOperator op, object value) { var f = new FilterCondition(op, value); base.Add(f); Owner.Changed(); return f; }
        public new void Clear() { base.Clear(); Owner.Changed(); }
    }

    /// <summary>The conditions on one column; a row is filtered out when they do not hold (all, or any with Or).</summary>
    public class ColumnFilter
    {
        internal readonly ColumnFiltersCollection Owner;
        FilterLogicalOperator op;
        internal ColumnFilter(ColumnFiltersCollection owner, string key) { Owner = owner; Key = key; FilterConditions = new FilterConditionsCollection { Owner = this }; }
        public string Key { get; }
        public FilterConditionsCollection FilterConditions { get; }
        public FilterLogicalOperator LogicalOperator { get { return op; } set { op = value; Changed(); } }
        public void ClearFilterConditions() { FilterConditions.Clear(); }
        internal void Changed() { Owner.Grid.ApplyFilters(); }
        internal bool Passes(UltraGridRow row)
        {
            if (FilterConditions.Count == 0 || !row.Band.Columns.Exists(Key)) return true;
            var v = row.Cells[Key].Value;
            return op == FilterLogicalOperator.Or ? FilterConditions.Any(c => c.Meets(v)) : FilterConditions.All(c => c.Meets(v));
        }
    }

    public class ColumnFiltersCollection : IEnumerable<ColumnFilter>
    {
        internal readonly UltraGridBase Grid;
        readonly List<ColumnFilter> list = new List<ColumnFilter>();
        FilterLogicalOperator op;
        internal ColumnFiltersCollection(UltraGridBase grid) { Grid = grid; }
        public ColumnFilter this[string key]
        {
            get
            {
                var f = list.Find(x => string.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase));
                if (f == null) list.Add(f = new ColumnFilter(this, key));
                return f;
            }
        }
        public ColumnFilter this[int index] { get { return list[index]; } }
        public int Count { get { return list.Count; } }
        public FilterLogicalOperator LogicalOperator { get { return op; } set { op = value; Grid.ApplyFilters(); } }
        public void ClearAllFilters() { foreach (var f in list) f.FilterConditions.Clear(); }
        internal bool Active { get { return list.Any(f => f.FilterConditions.Count > 0); } }
        internal bool Passes(UltraGridRow row)
        {
            var act = list.Where(f => f.FilterConditions.Count > 0).ToList();
            if (act.Count == 0) return true;
            return op == FilterLogicalOperator.Or ? act.Any(f => f.Passes(row)) : act.All(f => f.Passes(row));
        }
        public IEnumerator<ColumnFilter> GetEnumerator() { return list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return list.GetEnumerator(); }
    }

    public class SummaryValue
    {
        internal SummaryValue(SummarySettings settings, object value) { SummarySettings = settings; Value = value; }
        public SummarySettings SummarySettings { get; }
        public object Value { get; }
        public string SummaryText { get { return string.Format(SummarySettings.DisplayFormat ?? "{0}", Value); } }
    }

    public class SummaryValuesCollection : IEnumerable<SummaryValue>
    {
        readonly List<SummaryValue> list;
        internal SummaryValuesCollection(List<SummaryValue> list) { this.list = list; }
        public int Count { get { return list.Count; } }
        public SummaryValue this[int index] { get { return list[index]; } }
        public SummaryValue this[string key] { get { return list.Find(v => string.Equals(v.SummarySettings.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public IEnumerator<SummaryValue> GetEnumerator() { return list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return list.GetEnumerator(); }
    }

    // ---------------------------------------------------------------- rows and cells

    public class UltraGridCell
    {
        readonly UltraGridRow row;
        internal object UnboundValue;
        Activation activation;
        internal UltraGridCell(UltraGridRow row, UltraGridColumn column) { this.row = row; Column = column; UnboundValue = column.DefaultCellValue; }
        public UltraGridColumn Column { get; }
        public UltraGridRow Row { get { return row; } }
        public UltraGridBand Band { get { return row.Band; } }
        public Appearance Appearance { get; set; } = new Appearance();
        public object Tag { get; set; }
        public Activation Activation
        {
            get { return activation; }
            set { activation = value; var c = row.Grid.View.CellFor(this); if (c != null) c.ReadOnly = value != Activation.AllowEdit; }
        }
        public object Value
        {
            get
            {
                if (Column.Property == null) return UnboundValue;
                return Column.Property.GetValue(row.ListObject) ?? DBNull.Value;
            }
            set
            {
                if (Column.Property == null) UnboundValue = value;
                else Column.Property.SetValue(row.ListObject, ConvertFor(Column.Property, value));
                var c = row.Grid.View.CellFor(this);
                if (Column.Property == null && c != null) c.Value = value;
                row.Grid.View.InvalidateRowOf(row);
                row.Grid.CellWritten(this);
            }
        }
        public string Text
        {
            get
            {
                var v = row.Grid.View;
                var c = v.CellFor(this);
                if (c != null && v.IsCurrentCellInEditMode && v.CurrentCell == c && v.EditingControl != null) return v.EditingControl.Text;
                // A check box being clicked (CellChange): its new state, as the Infragistics cell's text is.
                if (c is DataGridViewCheckBoxCell && v.CurrentCell == c && v.IsCurrentCellDirty) return Convert.ToString(c.EditedFormattedValue);
                return Column.TextOf(Value);
            }
        }
        public bool Selected
        {
            get { var c = row.Grid.View.CellFor(this); return c != null && c.Selected; }
            set { var c = row.Grid.View.CellFor(this); if (c != null) c.Selected = value; }
        }
        public bool IsInEditMode { get { var v = row.Grid.View; return v.IsCurrentCellInEditMode && v.CurrentCell == v.CellFor(this); } }
        public void Activate() { var c = row.Grid.View.CellFor(this); if (c != null && c.Visible) row.Grid.View.CurrentCell = c; }
        /// <summary>Drops the edit in progress, so the cell keeps its value.</summary>
        public void CancelUpdate() { var v = row.Grid.View; if (v.IsCurrentCellInEditMode && v.CurrentCell == v.CellFor(this)) v.CancelEdit(); }

        object ConvertFor(PropertyDescriptor p, object value)
        {
            if (value == null || value is DBNull) return row.ListObject is DataRowView ? DBNull.Value : null;
            var t = Nullable.GetUnderlyingType(p.PropertyType) ?? p.PropertyType;
            if (t == typeof(object) || t.IsInstanceOfType(value)) return value;
            try { return Convert.ChangeType(value, t, CultureInfo.CurrentCulture); } catch (Exception) { return value; }
        }
    }

    public class CellsCollection : IEnumerable<UltraGridCell>
    {
        readonly UltraGridRow row;
        readonly Dictionary<UltraGridColumn, UltraGridCell> cells = new Dictionary<UltraGridColumn, UltraGridCell>();
        internal CellsCollection(UltraGridRow row) { this.row = row; }
        public UltraGridCell this[string key] { get { return this[row.Band.Columns[key]]; } }
        public UltraGridCell this[int index] { get { return this[row.Band.Columns[index]]; } }
        public UltraGridCell this[UltraGridColumn column]
        {
            get
            {
                UltraGridCell c;
                if (!cells.TryGetValue(column, out c)) cells[column] = c = new UltraGridCell(row, column);
                return c;
            }
        }
        public int Count { get { return row.Band.Columns.Count; } }
        public bool Exists(string key) { return row.Band.Columns.Exists(key); }
        public IEnumerator<UltraGridCell> GetEnumerator() { return row.Band.Columns.Select(c => this[c]).ToList().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>Bands under a row; the grids here show one band, so a row has none.</summary>
    public class ChildBandsCollection : IEnumerable<UltraGridChildBand>
    {
        public int Count { get { return 0; } }
        public UltraGridChildBand this[int index] { get { throw new ArgumentOutOfRangeException("index"); } }
        public UltraGridChildBand this[string key] { get { throw new ArgumentException("Key not found: " + key, "key"); } }
        public IEnumerator<UltraGridChildBand> GetEnumerator() { return Enumerable.Empty<UltraGridChildBand>().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }
    public class UltraGridChildBand
    {
        public RowsCollection Rows { get; internal set; }
    }

    public class UltraGridRow
    {
        internal readonly UltraGridBase Grid;
        bool hidden;
        internal bool FilteredOut;
        internal UltraGridRow(UltraGridBase grid, object listObject) { Grid = grid; ListObject = listObject; Cells = new CellsCollection(this); }
        public object ListObject { get; internal set; }
        public CellsCollection Cells { get; }
        public UltraGridBand Band { get { return ChildBand ?? Grid.DisplayLayout.Bands[0]; } }
        /// <summary>Set on a row of the child band (shown in the grid's ChildView).</summary>
        internal UltraGridBand ChildBand;
        DataGridViewRow ViewRow { get { return ChildBand == null ? Grid.View.RowFor(this) : Grid.ChildViewRowFor(this); } }
        public int Index { get { return Grid.Rows.IndexOf(this); } }
        public int ListIndex { get { return Grid.List == null ? -1 : Grid.List.IndexOf(ListObject); } }
        public int VisibleIndex { get { return Grid.Rows.Where(r => !r.HiddenResolved).ToList().IndexOf(this); } }
        public Appearance Appearance { get; set; } = new Appearance();
        public object Tag { get; set; }
        public string Description { get; set; }
        public bool Expanded { get; set; } = true;
        public UltraGridRow ParentRow { get { return null; } }
        public ChildBandsCollection ChildBands { get; } = new ChildBandsCollection();
        public bool HasChild() { return false; }
        public void ExpandAll() { Expanded = true; }
        public void CollapseAll() { Expanded = false; }
        public bool IsAddRow { get { var d = ListObject as DataRowView; return d != null && d.IsNew; } }
        public bool IsDataRow { get { return true; } }
        public bool IsGroupByRow { get { return false; } }
        public bool IsFilteredOut { get { return FilteredOut; } }
        public bool HiddenResolved { get { return hidden || FilteredOut; } }
        public bool Hidden
        {
            get { return hidden; }
            set { hidden = value; Grid.View.ShowRow(this, !HiddenResolved); }
        }
        public bool Selected
        {
            get { var r = ViewRow; return r != null && r.Selected; }
            set { var r = ViewRow; if (r != null) r.Selected = value; if (value && ChildBand != null) Grid.ChildPicked = true; }
        }
        public void Activate() { Grid.ActiveRow = this; }
        public bool Activated { get { return Grid.ActiveRow == this; } set { if (value) Activate(); } }
        public bool Update() { var d = ListObject as IEditableObject; if (d != null) d.EndEdit(); return true; }
        public void Refresh() { Grid.View.InvalidateRowOf(this); }
        /// <summary>The next or previous visible row, or the first or last.</summary>
        public UltraGridRow GetSibling(SiblingRow which)
        {
            var rows = Grid.Rows.Where(r => !r.HiddenResolved).ToList();
            int i = rows.IndexOf(this);
            switch (which)
            {
                case SiblingRow.First: return rows.FirstOrDefault();
                case SiblingRow.Last: return rows.LastOrDefault();
                case SiblingRow.Next: return i >= 0 && i + 1 < rows.Count ? rows[i + 1] : null;
                default: return i > 0 ? rows[i - 1] : null;
            }
        }
        /// <summary>Deletes the row's item from the list.</summary>
        public bool Delete() { return Delete(true); }
        /// <summary>
        /// The displayPrompt argument is ignored here: the item is deleted at once with no
        /// confirmation. In Infragistics, true lets the grid ask the user first.
        /// </summary>
        public bool Delete(bool displayPrompt)
        {
            var d = ListObject as DataRowView;
            if (d != null) d.Delete();
            else { var l = Grid.List; if (l == null || !l.Contains(ListObject)) return false; l.Remove(ListObject); }
            return true;
        }
    }

    /// <summary>A group-by row; the grids here do not group, so none is made.</summary>
    public class UltraGridGroupByRow : UltraGridRow
    {
        internal UltraGridGroupByRow(UltraGridBase grid) : base(grid, null) { }
        public object Value { get; set; }
        public RowsCollection Rows { get; internal set; }
    }

    /// <summary>The rows of the grid's list, in the list's (and the display's) order.</summary>
    public class RowsCollection : IEnumerable<UltraGridRow>
    {
        readonly UltraGridBase grid;
        List<UltraGridRow> rows;
        readonly Dictionary<object, UltraGridRow> byItem = new Dictionary<object, UltraGridRow>();
        internal RowsCollection(UltraGridBase grid) { this.grid = grid; ColumnFilters = new ColumnFiltersCollection(grid); }
        internal void Invalidate() { rows = null; }
        internal void Reset() { rows = null; byItem.Clear(); }
        static object KeyOf(object item) { var d = item as DataRowView; return d != null ? (object)d.Row : item; }
        internal UltraGridRow RowOf(object item)
        {
            if (item == null) return null;
            UltraGridRow r;
            var k = KeyOf(item);
            if (!byItem.TryGetValue(k, out r)) byItem[k] = r = new UltraGridRow(grid, item);
            r.ListObject = item;
            return r;
        }
        List<UltraGridRow> Rows
        {
            get
            {
                if (rows == null)
                {
                    rows = new List<UltraGridRow>();
                    var l = grid.List;
                    if (l != null) foreach (var item in l) rows.Add(RowOf(item));
                }
                return rows;
            }
        }
        public int Count { get { return Rows.Count; } }
        public UltraGridRow this[int index] { get { return Rows[index]; } }
        public int IndexOf(UltraGridRow row) { return Rows.IndexOf(row); }
        public UltraGridBand Band { get { return grid.DisplayLayout.Bands[0]; } }
        public ColumnFiltersCollection ColumnFilters { get; }
        public int VisibleRowCount { get { return Rows.Count(r => !r.HiddenResolved); } }
        public int FilteredInRowCount { get { return Rows.Count(r => !r.FilteredOut); } }
        public UltraGridRow[] All { get { return Rows.ToArray(); } }
        public UltraGridRow[] GetAllNonGroupByRows() { return Rows.ToArray(); }
        public UltraGridRow[] GetFilteredInNonGroupByRows() { return Rows.Where(r => !r.FilteredOut).ToArray(); }
        public UltraGridRow GetRowAtVisibleIndex(int index) { return Rows.Where(r => !r.HiddenResolved).ElementAtOrDefault(index); }
        public void ExpandAll(bool recursive) { }
        public void CollapseAll(bool recursive) { }
        public void Refresh() { grid.View.Invalidate(); }

        /// <summary>The band's summaries over the rows that are not filtered out.</summary>
        public SummaryValuesCollection SummaryValues
        {
            get
            {
                var list = new List<SummaryValue>();
                foreach (var s in Band.Summaries)
                {
                    // By the column's key: a summary set before the list was bound again names the column of then.
                    if (!Band.Columns.Exists(s.SourceColumn.Key)) continue;
                    var vals = Rows.Where(r => !r.FilteredOut).Select(r => r.Cells[s.SourceColumn.Key].Value).Where(v => v != null && !(v is DBNull)).ToList();
                    var nums = vals.Select(v => { decimal d; return decimal.TryParse(Convert.ToString(v), out d) ? d : 0m; }).ToList();
                    object value;
                    switch (s.SummaryType)
                    {
                        case SummaryType.Count: value = vals.Count; break;
                        case SummaryType.Average: value = nums.Count == 0 ? 0m : nums.Average(); break;
                        case SummaryType.Minimum: value = nums.Count == 0 ? 0m : nums.Min(); break;
                        case SummaryType.Maximum: value = nums.Count == 0 ? 0m : nums.Max(); break;
                        default: value = nums.Sum(); break;
                    }
                    list.Add(new SummaryValue(s, value));
                }
                return new SummaryValuesCollection(list);
            }
        }
        /// <summary>Moves a row of a plain list to the index; rows of a DataView keep the view's order.</summary>
        public void Move(UltraGridRow row, int index)
        {
            var l = grid.List;
            if (l == null || l is DataView || l.IsFixedSize || l.IsReadOnly || index < 0 || index >= l.Count) return;
            l.Remove(row.ListObject);
            l.Insert(index, row.ListObject);
            Invalidate();
            grid.View.Refresh();
        }
        public RowEnumerator GetEnumerator() { return new RowEnumerator(Rows.ToList()); }
        IEnumerator<UltraGridRow> IEnumerable<UltraGridRow>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class RowEnumerator : IEnumerator<UltraGridRow>
    {
        readonly List<UltraGridRow> rows;
        int at = -1;
        internal RowEnumerator(List<UltraGridRow> rows) { this.rows = rows; }
        public UltraGridRow Current { get { return rows[at]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { return ++at < rows.Count; }
        public void Reset() { at = -1; }
        public void Dispose() { }
    }

    public class SelectedRowsCollection : IEnumerable<UltraGridRow>
    {
        readonly UltraGridBase grid;
        internal SelectedRowsCollection(UltraGridBase grid) { this.grid = grid; }
        List<UltraGridRow> Rows
        {
            get
            {
                // Rows of the child band when the user picked there last, else the rows of the first band.
                if (grid.ChildPicked && grid.ChildView != null && grid.ChildView.SelectedRows.Count > 0)
                    return grid.ChildView.SelectedRows.Cast<DataGridViewRow>().OrderBy(r => r.Index).Select(r => grid.ChildRowOf((DataRowView)r.DataBoundItem)).ToList();
                return grid.View.SelectedRows.Cast<DataGridViewRow>().Where(r => r.Index < grid.Rows.Count).OrderBy(r => r.Index).Select(r => grid.Rows[r.Index]).ToList();
            }
        }
        public int Count { get { return Rows.Count; } }
        public UltraGridRow this[int index] { get { return Rows[index]; } }
        public void Clear() { grid.View.ClearSelection(); }
        public void Add(UltraGridRow row) { row.Selected = true; }
        public void AddRange(UltraGridRow[] rows) { foreach (var r in rows) r.Selected = true; }
        public IEnumerator<UltraGridRow> GetEnumerator() { return Rows.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class Selected
    {
        internal Selected(UltraGridBase grid) { Rows = new SelectedRowsCollection(grid); }
        public SelectedRowsCollection Rows { get; }
    }

    /// <summary>Switches a control's events off (all, or one by id) while the code changes it.</summary>
    public class EventManager
    {
        readonly HashSet<int> off = new HashSet<int>();
        public bool AllEventsEnabled { get; set; } = true;
        public void SetEnabled(GridEventIds id, bool enabled) { if (enabled) off.Remove((int)id); else off.Add((int)id); }
        public void SetEnabled(ComboEventIds id, bool enabled) { if (enabled) off.Remove(-(int)id); else off.Add(-(int)id); }
        public bool IsEnabled(GridEventIds id) { return AllEventsEnabled && !off.Contains((int)id); }
        public bool IsEnabled(ComboEventIds id) { return AllEventsEnabled && !off.Contains(-(int)id); }
    }

    // ---------------------------------------------------------------- event arguments

    public class InitializeLayoutEventArgs : EventArgs
    {
        public InitializeLayoutEventArgs(UltraGridLayout layout) { Layout = layout; }
        public UltraGridLayout Layout { get; }
    }
    public class InitializeRowEventArgs : EventArgs
    {
        public InitializeRowEventArgs(UltraGridRow row, bool reInitialize) { Row = row; ReInitialize = reInitialize; }
        public UltraGridRow Row { get; }
        public bool ReInitialize { get; }
    }
    public class InitializeGroupByRowEventArgs : EventArgs
    {
        public InitializeGroupByRowEventArgs(UltraGridGroupByRow row, bool reInitialize) { Row = row; ReInitialize = reInitialize; }
        public UltraGridGroupByRow Row { get; }
        public bool ReInitialize { get; }
    }
    public class RowEventArgs : EventArgs
    {
        public RowEventArgs(UltraGridRow row) { Row = row; }
        public UltraGridRow Row { get; }
    }
    public class CancelableRowEventArgs : CancelEventArgs
    {
        public CancelableRowEventArgs(UltraGridRow row) { Row = row; }
        public UltraGridRow Row { get; }
    }
    public class DoubleClickRowEventArgs : EventArgs
    {
        public DoubleClickRowEventArgs(UltraGridRow row) { Row = row; }
        public UltraGridRow Row { get; }
    }
    public class RowSelectedEventArgs : EventArgs
    {
        public RowSelectedEventArgs(UltraGridRow row) { Row = row; }
        public UltraGridRow Row { get; }
    }
    public class CellEventArgs : EventArgs
    {
        public CellEventArgs(UltraGridCell cell) { Cell = cell; }
        public UltraGridCell Cell { get; }
    }
    public class ClickCellEventArgs : CellEventArgs { public ClickCellEventArgs(UltraGridCell cell) : base(cell) { } }
    public class DoubleClickCellEventArgs : CellEventArgs { public DoubleClickCellEventArgs(UltraGridCell cell) : base(cell) { } }
    public class CancelableCellEventArgs : CancelEventArgs
    {
        public CancelableCellEventArgs(UltraGridCell cell) { Cell = cell; }
        public UltraGridCell Cell { get; }
    }
    public class BeforeCellUpdateEventArgs : CancelEventArgs
    {
        public BeforeCellUpdateEventArgs(UltraGridCell cell, object newValue) { Cell = cell; NewValue = newValue; }
        public UltraGridCell Cell { get; }
        public object NewValue { get; }
    }
    public class BeforeExitEditModeEventArgs : CancelEventArgs
    {
        public BeforeExitEditModeEventArgs(bool forceExit, bool cancellingEditOperation) { ForceExit = forceExit; CancellingEditOperation = cancellingEditOperation; }
        public bool ForceExit { get; }
        public bool CancellingEditOperation { get; }
    }
    public class BeforeRowsDeletedEventArgs : CancelEventArgs
    {
        public BeforeRowsDeletedEventArgs(UltraGridRow[] rows, bool displayPromptMsg) { Rows = rows; DisplayPromptMsg = displayPromptMsg; }
        public UltraGridRow[] Rows { get; }
        public bool DisplayPromptMsg { get; set; }
    }
    public class ErrorEventArgs : EventArgs
    {
        public ErrorEventArgs(string text, Exception exception) { ErrorText = text; Exception = exception; }
        public string ErrorText { get; set; }
        public Exception Exception { get; }
        public bool Cancel { get; set; }
    }

    /// <summary>The column chooser: a check list of the band's columns; unticking one hides it.</summary>
    public class ColumnChooserDialog : Form
    {
        internal ColumnChooserDialog(UltraGridBase grid)
        {
            Text = "Column Chooser";
            FormBorderStyle = FormBorderStyle.SizableToolWindow;
            StartPosition = FormStartPosition.CenterParent;
            Size = new Size(220, 300);
            var list = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true };
            var cols = grid.DisplayLayout.Bands[0].Columns.ToList();
            foreach (var c in cols) list.Items.Add(string.IsNullOrEmpty(c.ColumnChooserCaption) ? c.Header.Caption : c.ColumnChooserCaption, !c.Hidden);
            list.ItemCheck += (s, e) => cols[e.Index].Hidden = e.NewValue != CheckState.Checked;
            Controls.Add(list);
            ColumnChooserControl = list;
        }
        public Control ColumnChooserControl { get; }
    }
    public class BeforeColumnChooserDisplayedEventArgs : CancelEventArgs
    {
        public BeforeColumnChooserDisplayedEventArgs(ColumnChooserDialog dialog) { Dialog = dialog; }
        public ColumnChooserDialog Dialog { get; }
    }

    public delegate void InitializeLayoutEventHandler(object sender, InitializeLayoutEventArgs e);
    public delegate void InitializeRowEventHandler(object sender, InitializeRowEventArgs e);

    /// <summary>A grid cell as a draw filter sees it.</summary>
    public class CellUIElement : UIElement
    {
        internal CellUIElement(Control grid, UltraGridCell cell, Rectangle rect) { Control = grid; Cell = cell; Rect = rect; }
        public UltraGridCell Cell { get; }
    }
}
