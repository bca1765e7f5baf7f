// Stand-in for the Infragistics WinForms controls, which no registry serves (README.md, "Stand-ins").
// Infragistics.Win.UltraWinGrid, the controls: UltraGrid, UltraCombo and UltraDropDown show their rows in a
// DataGridView. Binding raises InitializeLayout and InitializeRow; the DataGridView's clicks, edits and
// deletes raise the grid's events; a DrawFilter is called for every cell the grid draws.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Win.UltraWinEditors;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>
    /// A DataGridView bound to a source and member at once. Mono's DataGridView, once its handle is made,
    /// drops the DataMember when a DataSource is set, and stays hooked to the source's own list when the
    /// member is set again (a later change there then throws): here both are set with no binding
    /// context, then bound once.
    /// </summary>
    internal class BoundView : DataGridView
    {
        internal bool unbound;
        public override BindingContext BindingContext { get { return unbound ? null : base.BindingContext; } set { base.BindingContext = value; } }
        internal void Bind(object source, string member)
        {
            DataSource = null;
            unbound = true;
            try { DataMember = member; DataSource = source; } finally { unbound = false; }
            OnBindingContextChanged(EventArgs.Empty);
        }
    }

    /// <summary>The DataGridView that shows a grid's rows; it calls the grid's draw filter for every cell.</summary>
    internal class GridView : BoundView
    {
        readonly UltraGridBase owner;
        internal GridView(UltraGridBase owner)
        {
            this.owner = owner;
            AllowUserToAddRows = false;
            AllowUserToResizeRows = false;
            AutoGenerateColumns = true;
            BackgroundColor = SystemColors.Window;
            BorderStyle = BorderStyle.None;
            RowHeadersWidth = 24;
            // Its own binding context until the grid is on a form, so the rows are there at once.
            BindingContext = new BindingContext();
        }

        internal DataGridViewColumn ColumnFor(UltraGridColumn c)
        {
            foreach (DataGridViewColumn d in Columns)
                if (string.Equals(d.DataPropertyName, c.Key, StringComparison.OrdinalIgnoreCase) || string.Equals(d.Name, c.Key, StringComparison.OrdinalIgnoreCase)) return d;
            return null;
        }
        internal DataGridViewRow RowFor(UltraGridRow r)
        {
            int i = r.Index;
            return i >= 0 && i < Rows.Count && !Rows[i].IsNewRow ? Rows[i] : null;
        }
        internal DataGridViewCell CellFor(UltraGridCell c)
        {
            var r = RowFor(c.Row); var col = ColumnFor(c.Column);
            return r != null && col != null ? r.Cells[col.Index] : null;
        }
        internal UltraGridRow UltraRow(int index) { return index >= 0 && index < owner.Rows.Count ? owner.Rows[index] : null; }
        internal UltraGridCell UltraCell(int row, int col)
        {
            var r = UltraRow(row);
            if (r == null || col < 0 || col >= Columns.Count) return null;
            var c = Columns[col];
            var uc = owner.DisplayLayout.Bands[0].Columns.Find(string.IsNullOrEmpty(c.DataPropertyName) ? c.Name : c.DataPropertyName);
            return uc == null ? null : r.Cells[uc];
        }
        internal void AddUnbound(UltraGridColumn c)
        {
            if (ColumnFor(c) == null) Columns.Add(new DataGridViewTextBoxColumn { Name = c.Key, HeaderText = c.Key });
        }
        internal void InvalidateRowOf(UltraGridRow r) { var d = RowFor(r); if (d != null) InvalidateRow(d.Index); }
        internal void ShowRow(UltraGridRow r, bool visible)
        {
            var d = RowFor(r);
            if (d == null || d.Visible == visible) return;
            try
            {
                if (!visible && CurrentCell != null && CurrentCell.RowIndex == d.Index) CurrentCell = null;
                // Mono refuses to hide the row at the CurrencyManager's position: with no binding context for now, there is none.
                unbound = true;
                d.Visible = visible;
            }
            catch (InvalidOperationException) { }
            finally { unbound = false; }
        }

        /// <summary>Enter ends an edit and leaves the current row where it is (a DataGridView's own Enter moves down).</summary>
        protected override bool ProcessDataGridViewKey(KeyEventArgs e)
        {
            if (e.KeyCode != Keys.Enter) return base.ProcessDataGridViewKey(e);
            EndEdit();
            return true;
        }

        /// <summary>Makes the DataGridView column of a check box, button or text column as the column's Style asks.</summary>
        internal DataGridViewColumn Kind(UltraGridColumn c, DataGridViewColumn d)
        {
            // A Boolean column shows check boxes unless its Style says otherwise.
            bool check = c.Style == ColumnStyle.CheckBox || (c.Style == ColumnStyle.Default && (Nullable.GetUnderlyingType(c.DataType) ?? c.DataType) == typeof(bool)), button = c.Style == ColumnStyle.Button;
            if (check == d is DataGridViewCheckBoxColumn && button == d is DataGridViewButtonColumn) return d;
            // Only CheckBox, Button and Default-styled Boolean columns get their own cell kind.
            // Any other Style, and a column with a ValueList, stays a text box column here: a
            // ValueList only maps value to text in formatting and parsing. Infragistics instead
            // shows a drop-down or other editor in those cells.
            if (!check && !button && d is DataGridViewTextBoxColumn) return d;
            DataGridViewColumn n;
            if (check)
            {
                var cb = new DataGridViewCheckBoxColumn();
                var t = Nullable.GetUnderlyingType(c.DataType) ?? c.DataType;
                if (t != typeof(bool) && t.IsPrimitive) { cb.TrueValue = Convert.ChangeType(t == typeof(byte) || t.Name.StartsWith("U") ? 1 : -1, t); cb.FalseValue = Convert.ChangeType(0, t); }
                n = cb;
            }
            else if (button) n = new DataGridViewButtonColumn { UseColumnTextForButtonValue = false };
            else n = new DataGridViewTextBoxColumn();
            n.Name = d.Name; n.DataPropertyName = d.DataPropertyName; n.HeaderText = d.HeaderText; n.Width = d.Width;
            int at = d.Index, disp = d.DisplayIndex;
            Columns.RemoveAt(at);
            Columns.Insert(at, n);
            n.DisplayIndex = Math.Min(disp, Columns.Count - 1);
            return n;
        }

        protected override void OnCellPainting(DataGridViewCellPaintingEventArgs e)
        {
            base.OnCellPainting(e);
            if (!e.Handled && e.RowIndex >= 0 && e.ColumnIndex >= 0 && Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn && e.Value != null && !(e.Value is bool) && !(e.Value is CheckState)
                && !(IsCurrentCellInEditMode && CurrentCell.RowIndex == e.RowIndex && CurrentCell.ColumnIndex == e.ColumnIndex))
            {
                // Mono ticks a check box only for a Boolean value: a Yes/No number (-1 or 1) is drawn here as its truth.
                e.Paint(e.ClipBounds, e.PaintParts & ~DataGridViewPaintParts.ContentForeground);
                bool on = !(e.Value is DBNull) && Convert.ToDecimal(e.Value) != 0;
                CheckBoxRenderer.DrawCheckBox(e.Graphics, new Point(e.CellBounds.X + (e.CellBounds.Width - 13) / 2, e.CellBounds.Y + (e.CellBounds.Height - 13) / 2), on ? System.Windows.Forms.VisualStyles.CheckBoxState.CheckedNormal : System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal);
                e.Handled = true;
            }
            var filter = owner.DrawFilter;
            if (e.Handled || filter == null || e.RowIndex < 0 || e.ColumnIndex < 0) return;
            var el = new CellUIElement(owner, UltraCell(e.RowIndex, e.ColumnIndex), e.CellBounds);
            var p = new UIElementDrawParams(el, e.Graphics, GridColor);
            var phases = filter.GetPhasesToFilter(ref p);
            e.Paint(e.ClipBounds, e.PaintParts & ~(DataGridViewPaintParts.Border | DataGridViewPaintParts.Focus));
            // Before a phase, True means the filter drew it (or wants it left out).
            if (!((phases & DrawPhase.BeforeDrawBorders) != 0 && filter.DrawElement(DrawPhase.BeforeDrawBorders, ref p)))
                e.Paint(e.ClipBounds, DataGridViewPaintParts.Border);
            if ((phases & DrawPhase.AfterDrawBorders) != 0) filter.DrawElement(DrawPhase.AfterDrawBorders, ref p);
            if (!((phases & DrawPhase.BeforeDrawFocus) != 0 && filter.DrawElement(DrawPhase.BeforeDrawFocus, ref p)))
                PaintFocus(e.Graphics, e.CellBounds, e.RowIndex, e.ColumnIndex);
            e.Handled = true;
        }
        protected override void OnPaint(PaintEventArgs e)
        {
            // Mono's DataGridView paints column 0 even when the list has no columns (unbound), which throws.
            if (ColumnCount == 0) { e.Graphics.Clear(BackgroundColor); return; }
            base.OnPaint(e);
            if (owner.DrawFilter != null || CurrentCell == null || !Focused) return;
            // Without a draw filter the grid draws the same focus rectangle itself.
            var r = GetCellDisplayRectangle(CurrentCell.ColumnIndex, CurrentCell.RowIndex, true);
            PaintFocus(e.Graphics, r, CurrentCell.RowIndex, CurrentCell.ColumnIndex);
        }
        void PaintFocus(Graphics g, Rectangle bounds, int row, int col)
        {
            if (!Focused || CurrentCell == null || CurrentCell.RowIndex != row || CurrentCell.ColumnIndex != col || bounds.Width < 4 || bounds.Height < 4) return;
            using (var pen = new Pen(Color.Black) { DashStyle = System.Drawing.Drawing2D.DashStyle.Dot })
                g.DrawRectangle(pen, bounds.X + 1, bounds.Y + 1, bounds.Width - 4, bounds.Height - 4);
        }
        protected override void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
        {
            base.OnCellFormatting(e);
            var c = UltraCell(e.RowIndex, e.ColumnIndex);
            if (c != null && c.Column.ValueList != null && !(Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn)) { e.Value = c.Column.TextOf(e.Value); e.FormattingApplied = true; }
        }
        protected override void OnCellParsing(DataGridViewCellParsingEventArgs e)
        {
            var c = UltraCell(e.RowIndex, e.ColumnIndex);
            if (c != null && c.Column.ValueList != null && e.Value is string) { e.Value = c.Column.ValueOf((string)e.Value); e.ParsingApplied = !(e.Value is string) || e.DesiredType == typeof(string); }
            base.OnCellParsing(e);
        }
        bool recommitting;
        protected override void OnDataError(bool displayErrorDialogIfNoHandler, DataGridViewDataErrorEventArgs e)
        {
            // Mono parses the edit before CellValidating raises BeforeExitEditMode, whose handler may
            // rewrite the text (h:mm to hours): it is raised here, and a rewritten edit committed again.
            var g = owner as UltraGrid;
            if (g != null && !recommitting && (e.Context & DataGridViewDataErrorContexts.Commit) != 0 && EditingControl != null)
            {
                var text = EditingControl.Text;
                if (!g.RaiseBeforeExitEditMode() && EditingControl != null && EditingControl.Text != text)
                {
                    recommitting = true;
                    try { if (CommitEdit(DataGridViewDataErrorContexts.Commit)) { e.ThrowException = false; return; } }
                    finally { recommitting = false; }
                }
            }
            var a = new ErrorEventArgs(e.Exception == null ? "" : e.Exception.Message, e.Exception);
            owner.RaiseError(a);
            e.ThrowException = false;
            if ((e.Context & DataGridViewDataErrorContexts.Display) == 0 && (e.Context & DataGridViewDataErrorContexts.Formatting) == 0 && !a.Cancel)
                MessageBox.Show(a.ErrorText, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
        }
        protected override void OnMouseMove(MouseEventArgs e) { base.OnMouseMove(e); owner.DisplayLayout.UIElement.LastElementEntered = new DataAreaUIElement(owner); }
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is ScrollBar) e.Control.MouseEnter += (s, a) => owner.DisplayLayout.UIElement.LastElementEntered = new ScrollBarUIElement(owner);
        }
    }

    public class RowScrollRegion
    {
        readonly UltraGridBase grid;
        internal RowScrollRegion(UltraGridBase grid) { this.grid = grid; }
        public void ScrollRowIntoView(UltraGridRow row)
        {
            var d = grid.View.RowFor(row);
            if (d != null && d.Visible && !d.Displayed) try { grid.View.FirstDisplayedScrollingRowIndex = d.Index; } catch (InvalidOperationException) { }
        }
        public void Scroll(RowScrollAction action)
        {
            var v = grid.View;
            if (v.RowCount == 0) return;
            int first = Math.Max(v.FirstDisplayedScrollingRowIndex, 0), page = Math.Max(v.DisplayedRowCount(false), 1);
            int to = action == RowScrollAction.LineUp ? first - 1 : action == RowScrollAction.LineDown ? first + 1 : action == RowScrollAction.PageUp ? first - page
                : action == RowScrollAction.PageDown ? first + page : action == RowScrollAction.Top ? 0 : v.RowCount - 1;
            to = Math.Max(0, Math.Min(to, v.RowCount - 1));
            while (to < v.RowCount - 1 && !v.Rows[to].Visible) to++;
            try { if (v.Rows[to].Visible) v.FirstDisplayedScrollingRowIndex = to; } catch (InvalidOperationException) { }
        }
    }

    /// <summary>What grids, combos and drop-downs share: the data, the layout, the rows and the view.</summary>
    public abstract class UltraGridBase : Control, ISupportInitialize, IValueList
    {
        internal readonly GridView View;
        object dataSource;
        string dataMember = "";
        internal IList List;
        internal bool Quiet;
        bool applying;
        UltraGridRow activeRowFallback;

        protected UltraGridBase()
        {
            View = new GridView(this);
            DisplayLayout = new UltraGridLayout(this);
            Rows = new RowsCollection(this);
            Selected = new Selected(this);
            ActiveRowScrollRegion = new RowScrollRegion(this);
            View.DataBindingComplete += (s, e) => { ApplyLayout(); if (Rows.ColumnFilters.Active) ApplyFilters(); };
            View.ColumnAdded += (s, e) => ApplyLayout();
            View.Resize += (s, e) => FitColumns();
            View.KeyDown += (s, e) => OnKeyDown(e);
            View.KeyPress += (s, e) => OnKeyPress(e);
            View.KeyUp += (s, e) => OnKeyUp(e);
            View.MouseDown += (s, e) => OnMouseDown(e);
            View.MouseUp += (s, e) => OnMouseUp(e);
            View.Click += (s, e) => OnClick(e);
            View.DoubleClick += (s, e) => OnDoubleClick(e);
        }

        public UltraGridLayout DisplayLayout { get; }
        public RowsCollection Rows { get; }
        public Selected Selected { get; }
        public RowScrollRegion ActiveRowScrollRegion { get; }
        public EventManager EventManager { get; } = new EventManager();
        public IUIElementDrawFilter DrawFilter { get { return drawFilter; } set { drawFilter = value; View.Invalidate(); } }
        IUIElementDrawFilter drawFilter;
        public DefaultableBoolean UseOsThemes { get; set; }
        public DefaultableBoolean UseFlatMode { get; set; }
        public EmbeddableElementDisplayStyle DisplayStyle { get; set; }
        /// <summary>
        /// UpdateMode is only held here. Edits reach the data whenever the DataGridView and its
        /// CurrencyManager commit them, whatever it is set to. In Infragistics it sets whether a
        /// cell change, a row change, leaving the grid or only UpdateData writes them.
        /// </summary>
        public UpdateMode UpdateMode { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }

        public object DataSource { get { return dataSource; } set { SetDataBinding(value, dataMember); } }
        public string DataMember { get { return dataMember; } set { SetDataBinding(dataSource, value); } }

        public event InitializeLayoutEventHandler InitializeLayout;
        public event InitializeRowEventHandler InitializeRow;
        public event EventHandler<ErrorEventArgs> Error;

        internal bool On(GridEventIds id) { return !Quiet && EventManager.IsEnabled(id); }

        // A DataSet table with a relation has a child band, Bands(1) (frmReminder's reminders under
        // their groups): its rows show in a second list under the first, which follows the first's
        // current row (master-detail binding); Selected.Rows are the child rows once one is picked there.
        internal BoundView ChildView;
        internal bool ChildPicked;
        readonly Dictionary<DataRow, UltraGridRow> childRows = new Dictionary<DataRow, UltraGridRow>();
        internal UltraGridRow ChildRowOf(DataRowView item)
        {
            UltraGridRow r;
            if (!childRows.TryGetValue(item.Row, out r)) childRows[item.Row] = r = new UltraGridRow(this, item) { ChildBand = DisplayLayout.Bands[1] };
            r.ListObject = item;
            return r;
        }
        /// <summary>The child band's rows under a row of the first band (none when there is no child band).</summary>
        internal IEnumerable<UltraGridRow> ChildRowsOf(UltraGridRow row)
        {
            var d = row.ListObject as DataRowView;
            var rel = d != null && DisplayLayout.Bands.Count > 1 && d.Row.Table.ChildRelations.Count > 0 ? d.Row.Table.ChildRelations[0] : null;
            return rel == null ? Enumerable.Empty<UltraGridRow>() : d.CreateChildView(rel).Cast<DataRowView>().Select(ChildRowOf).ToList();
        }
        internal virtual void ChildDoubleClicked(UltraGridCell cell) { }
        internal DataGridViewRow ChildViewRowFor(UltraGridRow row)
        {
            if (ChildView == null) return null;
            foreach (DataGridViewRow r in ChildView.Rows)
            { var d = r.DataBoundItem as DataRowView; if (d != null && d.Row == ((DataRowView)row.ListObject).Row) return r; }
            return null;
        }
        /// <summary>
        /// Only the bound table's first child relation gets a band, one level deep and shown in the
        /// separate ChildView. Infragistics instead makes a band for each relation at each level
        /// and nests each child row under its parent row.
        /// </summary>
        void BindChildBand(DataSet ds)
        {
            childRows.Clear(); ChildPicked = false;
            DisplayLayout.Bands.SetChild(null);
            var t = ds != null && ds.Tables.Contains(dataMember) ? ds.Tables[dataMember] : null;
            var rel = t != null && t.ChildRelations.Count > 0 ? t.ChildRelations[0] : null;
            if (rel == null) { if (ChildView != null) { ChildView.DataSource = null; ChildView.Visible = false; } return; }
            var band = new UltraGridBand(DisplayLayout) { Index = 1 };
            band.Columns.Sync(ListBindingHelper.GetListItemProperties(rel.ChildTable.DefaultView));
            DisplayLayout.Bands.SetChild(band);
            if (ChildView == null)
            {
                ChildView = new BoundView { Dock = DockStyle.Bottom, Height = Math.Max(Height / 2, 150), ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
                    SelectionMode = DataGridViewSelectionMode.FullRowSelect, RowHeadersVisible = false, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, BackgroundColor = SystemColors.Window };
                ChildView.CellMouseDown += (s, e) => ChildPicked = true;
                ChildView.Enter += (s, e) => ChildPicked = true;
                View.CellMouseDown += (s, e) => ChildPicked = false;
                ChildView.DataBindingComplete += (s, e) => ApplyChildLayout();
                ChildView.CellDoubleClick += (s, e) =>
                {
                    var item = e.RowIndex < 0 ? null : ChildView.Rows[e.RowIndex].DataBoundItem as DataRowView;
                    var col = item == null || e.ColumnIndex < 0 ? null : DisplayLayout.Bands[1].Columns.Find(ChildView.Columns[e.ColumnIndex].DataPropertyName);
                    if (col != null) ChildDoubleClicked(ChildRowOf(item).Cells[col]);
                };
                Controls.Add(ChildView);
            }
            ChildView.Visible = true;
            ChildView.Bind(ds, t.TableName + "." + rel.RelationName);
        }
        void ApplyChildLayout()
        {
            if (ChildView == null || DisplayLayout.Bands.Count < 2) return;
            foreach (var c in DisplayLayout.Bands[1].Columns)
                foreach (DataGridViewColumn d in ChildView.Columns)
                    if (string.Equals(d.DataPropertyName, c.Key, StringComparison.OrdinalIgnoreCase))
                    { d.Visible = !c.Hidden; if (!string.IsNullOrEmpty(c.Header.Caption)) d.HeaderText = c.Header.Caption; }
        }

        /// <summary>Binds the list, makes the band's columns from its items and raises InitializeLayout and InitializeRow.</summary>
        public void SetDataBinding(object source, string member)
        {
            dataSource = ValueTable(source); dataMember = member ?? "";
            // A DataSet bound with no member shows its first table (frmReminder's groups).
            var ds = source as DataSet;
            if (dataMember == "" && ds != null && ds.Tables.Count > 0) dataMember = ds.Tables[0].TableName;
            Rows.Reset();
            activeRowFallback = null;
            Quiet = true;
            try
            {
                View.DataSource = null;
                View.Columns.Clear();
                Relist();
                DisplayLayout.Bands[0].Columns.Sync(List == null ? null : ListBindingHelper.GetListItemProperties(List));
                foreach (var c in DisplayLayout.Bands[0].Columns) if (!c.IsBound) View.AddUnbound(c);
                // The view binds to the source itself, so it shares the form's current row (CurrencyManager).
                bool direct = dataSource is IList || dataSource is IListSource;
                View.Bind(direct ? dataSource : List, direct ? dataMember : "");
                BindChildBand(ds);
                OnDataBound();
            }
            finally { Quiet = false; }
            if (List != null && EventManager.IsEnabled(GridEventIds.InitializeLayout)) InitializeLayout?.Invoke(this, new InitializeLayoutEventArgs(DisplayLayout));
            ApplyChildLayout();
            ApplyLayout();
            // The rows of both bands, each group's child rows after it.
            if (EventManager.IsEnabled(GridEventIds.InitializeRow))
                foreach (var r in Rows) foreach (var x in new[] { r }.Concat(ChildRowsOf(r))) InitializeRow?.Invoke(this, new InitializeRowEventArgs(x, false));
            ApplyChildLayout();
            ApplyFilters();
        }

        /// <summary>An array or list of strings (or numbers) shows as one column, "Value", of the items themselves.</summary>
        static object ValueTable(object source)
        {
            var t = source is IList && !(source is IListSource) ? ListBindingHelper.GetListItemType(source) : null;
            if (t == null || !(t == typeof(string) || t.IsPrimitive || t == typeof(decimal))) return source;
            var table = new DataTable { Columns = { { "Value", t } } };
            foreach (var v in (IList)source) table.Rows.Add(v);
            return table;
        }

        /// <summary>The rows' list: the one the view's CurrencyManager shows, so indexes agree.</summary>
        void Relist()
        {
            var old = List as IBindingList;
            if (old != null) old.ListChanged -= OnListChanged;
            IList list = null;
            if (dataSource != null)
            {
                var cm = Manager;
                list = cm != null ? cm.List : ListBindingHelper.GetList(dataSource, dataMember) as IList;
                if (list == null && dataSource is IEnumerable && !(dataSource is string)) list = ((IEnumerable)dataSource).Cast<object>().ToList();
            }
            if (!ReferenceEquals(list, List)) Rows.Reset();
            List = list;
            var bl = List as IBindingList;
            if (bl != null) bl.ListChanged += OnListChanged;
        }
        internal CurrencyManager Manager
        {
            get
            {
                if (dataSource == null || View.BindingContext == null || !(dataSource is IList || dataSource is IListSource)) return null;
                try { return View.BindingContext[dataSource, dataMember] as CurrencyManager; } catch (ArgumentException) { return null; }
            }
        }
        internal virtual void OnDataBound() { }

        void OnListChanged(object sender, ListChangedEventArgs e)
        {
            if (e.ListChangedType == ListChangedType.PropertyDescriptorAdded || e.ListChangedType == ListChangedType.PropertyDescriptorDeleted)
            { BeginInvokeIfCan(() => SetDataBinding(dataSource, dataMember)); return; }
            Rows.Invalidate();
            if (Quiet) return;
            if ((e.ListChangedType == ListChangedType.ItemAdded || e.ListChangedType == ListChangedType.ItemChanged) && e.NewIndex >= 0 && e.NewIndex < List.Count)
            {
                var row = Rows.RowOf(List[e.NewIndex]);
                Quiet = true;
                try { if (InitializeRow != null && EventManager.IsEnabled(GridEventIds.InitializeRow)) InitializeRow(this, new InitializeRowEventArgs(row, e.ListChangedType == ListChangedType.ItemChanged)); }
                finally { Quiet = false; }
                if (Rows.ColumnFilters.Active) ApplyFilters();
            }
            else if (e.ListChangedType == ListChangedType.Reset && Rows.ColumnFilters.Active) ApplyFilters();
        }
        void BeginInvokeIfCan(Action a) { if (IsHandleCreated) BeginInvoke(a); else a(); }

        /// <summary>Puts the layout's settings on the DataGridView.</summary>
        internal void ApplyLayout()
        {
            if (applying) return;
            applying = true;
            try
            {
                var o = DisplayLayout.Override; var bo = DisplayLayout.Bands[0].Override;
                Func<DefaultableBoolean, DefaultableBoolean, DefaultableBoolean> eff = (b, l) => b != DefaultableBoolean.Default ? b : l;
                View.ReadOnly = eff(bo.AllowUpdate, o.AllowUpdate) == DefaultableBoolean.False || this is UltraDropDownBase;
                View.AllowUserToDeleteRows = eff(bo.AllowDelete, o.AllowDelete) != DefaultableBoolean.False;
                View.RowHeadersVisible = eff(bo.RowSelectors, o.RowSelectors) != DefaultableBoolean.False && !(this is UltraDropDownBase);
                var click = bo.CellClickAction != CellClickAction.Default ? bo.CellClickAction : o.CellClickAction;
                var mode = click == CellClickAction.RowSelect || this is UltraDropDownBase ? DataGridViewSelectionMode.FullRowSelect : DataGridViewSelectionMode.RowHeaderSelect;
                if (View.SelectionMode != mode) View.SelectionMode = mode;
                var sel = bo.SelectTypeRow != SelectType.Default ? bo.SelectTypeRow : o.SelectTypeRow;
                View.MultiSelect = sel != SelectType.Single && sel != SelectType.SingleAutoDrag && sel != SelectType.None && !(this is UltraDropDownBase);
                foreach (var c in DisplayLayout.Bands[0].Columns)
                {
                    var d = View.ColumnFor(c);
                    if (d == null) continue;
                    d = View.Kind(c, d);
                    c.Apply(d);
                    if (c.Style == ColumnStyle.Button) d.ReadOnly = false;
                }
                FitColumns();
            }
            finally { applying = false; }
        }

        /// <summary>With AutoFitStyle ResizeAllColumns the visible columns share the grid's width in proportion.</summary>
        internal void FitColumns()
        {
            // Only ResizeAllColumns is acted on here, and any other AutoFitStyle leaves the widths
            // alone. In Infragistics, ExtendLastColumn stretches the last column to the grid's
            // edge.
            if (DisplayLayout.AutoFitStyle != AutoFitStyle.ResizeAllColumns) return;
            var cols = View.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).ToList();
            if (cols.Count == 0) return;
            bool vscroll = View.Controls.OfType<VScrollBar>().Any(b => b.Visible);
            int room = View.ClientSize.Width - (View.RowHeadersVisible ? View.RowHeadersWidth : 0) - (vscroll ? SystemInformation.VerticalScrollBarWidth : 0) - 2;
            int total = cols.Sum(c => c.Width);
            if (room < cols.Count * 10 || total == room) return;
            int used = 0;
            for (int i = 0; i < cols.Count; i++)
            {
                int w = i == cols.Count - 1 ? room - used : (int)Math.Round(cols[i].Width * (double)room / total);
                cols[i].Width = Math.Max(w, 10);
                used += cols[i].Width;
            }
        }

        /// <summary>Hides the rows that the column filters leave out.</summary>
        internal void ApplyFilters()
        {
            foreach (var r in Rows)
            {
                r.FilteredOut = !Rows.ColumnFilters.Passes(r);
                View.ShowRow(r, !r.HiddenResolved);
            }
        }

        /// <summary>The first row whose cell in the given column holds the value (strings compared without case).</summary>
        internal UltraGridRow FindRow(string key, object value)
        {
            if (value == null || value is DBNull || !DisplayLayout.Bands[0].Columns.Exists(key)) return null;
            foreach (var r in Rows)
            {
                var v = r.Cells[key].Value;
                if (Equals(v, value) || string.Equals(Convert.ToString(v), Convert.ToString(value), StringComparison.OrdinalIgnoreCase)) return r;
            }
            return null;
        }

        public UltraGridRow GetRow(ChildRow which)
        {
            var rows = Rows.Where(r => !r.HiddenResolved).ToList();
            return which == ChildRow.First ? rows.FirstOrDefault() : rows.LastOrDefault();
        }

        public UltraGridRow ActiveRow
        {
            get
            {
                if (ChildPicked && ChildView != null && ChildView.CurrentRow != null && ChildView.CurrentRow.DataBoundItem is DataRowView)
                    return ChildRowOf((DataRowView)ChildView.CurrentRow.DataBoundItem);
                var c = View.CurrentCell;
                if (c != null) return View.UltraRow(c.RowIndex);
                return activeRowFallback != null && Rows.IndexOf(activeRowFallback) >= 0 ? activeRowFallback : null;
            }
            set
            {
                activeRowFallback = value;
                if (value == null) { View.CurrentCell = null; return; }
                var d = View.RowFor(value);
                if (d == null || !d.Visible) return;
                var col = View.Columns.Cast<DataGridViewColumn>().Where(x => x.Visible).OrderBy(x => x.DisplayIndex).FirstOrDefault();
                if (col != null) View.CurrentCell = d.Cells[col.Index];
            }
        }

        /// <summary>Ends any edit and writes it to the data.</summary>
        public virtual void UpdateData()
        {
            if (View.IsCurrentCellInEditMode) View.EndEdit();
            var cm = Manager;
            if (cm != null) cm.EndCurrentEdit();
        }

        /// <summary>
        /// BeginUpdate only suspends layout, so the DataGridView still paints between the two
        /// calls. Infragistics' BeginUpdate stops the grid painting until EndUpdate.
        /// </summary>
        public void BeginUpdate() { View.SuspendLayout(); }
        public void EndUpdate() { View.ResumeLayout(); View.Invalidate(); }

        internal void RaiseError(ErrorEventArgs e) { Error?.Invoke(this, e); }
        internal virtual void CellWritten(UltraGridCell cell) { }

        public void BeginInit() { }
        public void EndInit() { ApplyLayout(); }

        /// <summary>A grid on a form uses the form's binding context (a combo's list keeps its own).</summary>
        protected override void OnBindingContextChanged(EventArgs e)
        {
            base.OnBindingContextChanged(e);
            var bc = BindingContext;
            if (this is UltraDropDownBase || bc == null || View.BindingContext == bc) return;
            // A grid bound before it is on the form is unbound under its old context first: Mono's
            // DataGridView stays hooked to the old context's list otherwise (and throws once unbound).
            object source = View.DataSource; string member = View.DataMember;
            Quiet = true;
            try { View.DataSource = null; View.BindingContext = bc; if (source != null) View.Bind(source, member); }
            finally { Quiet = false; }
            if (dataSource != null) { Relist(); ApplyFilters(); }
        }
        protected override void OnParentChanged(EventArgs e) { base.OnParentChanged(e); OnBindingContextChanged(e); }

        protected override void OnContextMenuStripChanged(EventArgs e) { base.OnContextMenuStripChanged(e); View.ContextMenuStrip = ContextMenuStrip; }
        protected override void OnFontChanged(EventArgs e) { base.OnFontChanged(e); View.Font = Font; }
    }

    /// <summary>A grid: the DataGridView fills the control; its clicks and edits raise the grid's events.</summary>
    public class UltraGrid : UltraGridBase
    {
        int lastRow = -1, dirtyRow = -1;
        bool writing;
        // A new grid's size, as a new DataGridView's.
        protected override Size DefaultSize { get { return new Size(240, 150); } }
        public UltraGrid()
        {
            View.Dock = DockStyle.Fill;
            Controls.Add(View);
            View.CellClick += (s, e) => { var c = View.UltraCell(e.RowIndex, e.ColumnIndex); if (c != null && On(GridEventIds.ClickCell)) ClickCell?.Invoke(this, new ClickCellEventArgs(c)); };
            View.CellDoubleClick += (s, e) =>
            {
                var r = View.UltraRow(e.RowIndex);
                // These double-click handlers check only AllEventsEnabled, so disabling
                // GridEventIds.DoubleClickRow or DoubleClickCell alone still raises them here. In
                // Infragistics, EventManager.SetEnabled turns off that one event.
                if (r == null || !EventManager.AllEventsEnabled) return;
                var c = View.UltraCell(e.RowIndex, e.ColumnIndex);
                if (c != null) DoubleClickCell?.Invoke(this, new DoubleClickCellEventArgs(c));
                DoubleClickRow?.Invoke(this, new DoubleClickRowEventArgs(r));
            };
            View.CellContentClick += (s, e) =>
            {
                var c = View.UltraCell(e.RowIndex, e.ColumnIndex);
                if (c != null && View.Columns[e.ColumnIndex] is DataGridViewButtonColumn && EventManager.AllEventsEnabled) ClickCellButton?.Invoke(this, new CellEventArgs(c));
            };
            View.RowEnter += (s, e) => { var r = View.UltraRow(e.RowIndex); if (r != null && e.RowIndex != lastRow && !Quiet && EventManager.AllEventsEnabled) BeforeRowActivate?.Invoke(this, new RowEventArgs(r)); };
            // Raised as the cell is entered; its Cancel is not honoured.
            View.CellEnter += (s, e) => { var c = View.UltraCell(e.RowIndex, e.ColumnIndex); if (c != null && !Quiet && EventManager.AllEventsEnabled) BeforeCellActivate?.Invoke(this, new CancelableCellEventArgs(c)); };
            View.CurrentCellChanged += (s, e) =>
            {
                int i = View.CurrentCell == null ? -1 : View.CurrentCell.RowIndex;
                if (Quiet || !EventManager.AllEventsEnabled) { lastRow = i; return; }
                if (View.CurrentCell != null) AfterCellActivate?.Invoke(this, EventArgs.Empty);
                if (i == lastRow) return;
                lastRow = i;
                if (i >= 0 && On(GridEventIds.AfterRowActivate)) AfterRowActivate?.Invoke(this, EventArgs.Empty);
            };
            View.SelectionChanged += (s, e) => { if (On(GridEventIds.AfterSelectChange)) AfterSelectChange?.Invoke(this, EventArgs.Empty); };
            View.CellBeginEdit += (s, e) => { if (EventManager.AllEventsEnabled) { var a = new CancelEventArgs(); BeforeEnterEditMode?.Invoke(this, a); e.Cancel = a.Cancel; } };
            View.CellValidating += (s, e) =>
            {
                var c = View.UltraCell(e.RowIndex, e.ColumnIndex);
                if (c == null || !View.IsCurrentCellInEditMode || !EventManager.AllEventsEnabled) return;
                var x = new BeforeExitEditModeEventArgs(false, false);
                BeforeExitEditMode?.Invoke(this, x);
                if (x.Cancel) { e.Cancel = true; return; }
                if (!View.IsCurrentCellDirty || !On(GridEventIds.BeforeCellUpdate)) return;
                var a = new BeforeCellUpdateEventArgs(c, e.FormattedValue);
                BeforeCellUpdate?.Invoke(this, a);
                if (a.Cancel) View.CancelEdit();
            };
            View.CellEndEdit += (s, e) => { if (EventManager.AllEventsEnabled) AfterExitEditMode?.Invoke(this, EventArgs.Empty); };
            // Mono's check box cell writes a click straight to its value, without the dirty state
            // that raises CellChange: then the value's change raises it.
            bool boxDirty = false, boxRaising = false;
            View.CellValueChanged += (s, e) =>
            {
                var c = View.UltraCell(e.RowIndex, e.ColumnIndex);
                if (c == null || writing || Quiet) return;
                dirtyRow = e.RowIndex;
                if (View.Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn && View.CurrentCell != null && View.CurrentCell.RowIndex == e.RowIndex && View.CurrentCell.ColumnIndex == e.ColumnIndex)
                {
                    if (!boxDirty && !boxRaising) { boxRaising = true; try { RaiseCellChange(); } finally { boxRaising = false; } }
                    boxDirty = false;
                }
                if (On(GridEventIds.AfterCellUpdate)) AfterCellUpdate?.Invoke(this, new CellEventArgs(c));
            };
            // Mono's check box only marks its click as an edit in progress, and toggles a Yes/No number
            // (-1 or 1) as if it were unticked: the click is written at once, a number as its opposite.
            View.CellContentClick += (s, e) =>
            {
                var box = View.CurrentCell as DataGridViewCheckBoxCell;
                if (box == null || !View.IsCurrentCellInEditMode) return;
                if (box.Value == null || box.Value is bool || box.Value is CheckState) { View.CommitEdit(DataGridViewDataErrorContexts.Commit); return; }
                bool on = !(box.Value is DBNull) && Convert.ToDecimal(box.Value) != 0;
                View.CancelEdit(); View.EndEdit();
                box.Value = Convert.ChangeType(on ? box.FalseValue ?? 0 : box.TrueValue ?? 1, Nullable.GetUnderlyingType(box.ValueType) ?? box.ValueType);
            };
            View.CurrentCellDirtyStateChanged += (s, e) =>
            {
                if (!View.IsCurrentCellDirty || View.CurrentCell == null) return;
                RaiseCellChange();
                // Check boxes and buttons write at once, as their Infragistics cells do.
                boxDirty = View.CurrentCell is DataGridViewCheckBoxCell;
                if (boxDirty) View.CommitEdit(DataGridViewDataErrorContexts.Commit);
            };
            View.EditingControlShowing += (s, e) => { e.Control.TextChanged -= EditTextChanged; e.Control.TextChanged += EditTextChanged; };
            View.RowValidating += (s, e) =>
            {
                if (e.RowIndex != dirtyRow || !EventManager.AllEventsEnabled) return;
                var r = View.UltraRow(e.RowIndex);
                if (r == null) return;
                var a = new CancelableRowEventArgs(r);
                BeforeRowUpdate?.Invoke(this, a);
                e.Cancel = a.Cancel;
            };
            View.RowValidated += (s, e) =>
            {
                if (e.RowIndex != dirtyRow) return;
                dirtyRow = -1;
                var r = View.UltraRow(e.RowIndex);
                if (r != null && EventManager.AllEventsEnabled) AfterRowUpdate?.Invoke(this, new RowEventArgs(r));
            };
            View.UserDeletingRow += (s, e) =>
            {
                var rows = View.SelectedRows.Cast<DataGridViewRow>().Select(r => View.UltraRow(r.Index)).Where(r => r != null).ToArray();
                e.Cancel = !ConfirmDelete(rows);
            };
            View.UserDeletedRow += (s, e) => { if (EventManager.AllEventsEnabled) AfterRowsDeleted?.Invoke(this, EventArgs.Empty); };
        }

        internal override void ChildDoubleClicked(UltraGridCell cell)
        {
            if (!EventManager.AllEventsEnabled) return;
            DoubleClickCell?.Invoke(this, new DoubleClickCellEventArgs(cell));
            DoubleClickRow?.Invoke(this, new DoubleClickRowEventArgs(cell.Row));
        }

        bool ConfirmDelete(UltraGridRow[] rows)
        {
            var a = new BeforeRowsDeletedEventArgs(rows, true);
            if (EventManager.AllEventsEnabled) BeforeRowsDeleted?.Invoke(this, a);
            if (!a.Cancel && a.DisplayPromptMsg)
                a.Cancel = MessageBox.Show("You have selected " + rows.Length + " row(s) for deletion.\nChoose Yes to delete the row(s) or No to exit.", "Delete Rows", MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes;
            return !a.Cancel;
        }

        /// <summary>Raises BeforeExitEditMode for the cell in edit; true when a handler cancels.</summary>
        internal bool RaiseBeforeExitEditMode()
        {
            if (!View.IsCurrentCellInEditMode || !EventManager.AllEventsEnabled) return false;
            var x = new BeforeExitEditModeEventArgs(false, false);
            BeforeExitEditMode?.Invoke(this, x);
            return x.Cancel;
        }
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); View.Focus(); }
        void EditTextChanged(object sender, EventArgs e) { if (View.IsCurrentCellInEditMode) RaiseCellChange(); }
        void RaiseCellChange()
        {
            var c = View.CurrentCell == null ? null : View.UltraCell(View.CurrentCell.RowIndex, View.CurrentCell.ColumnIndex);
            if (c != null && On(GridEventIds.CellChange)) CellChange?.Invoke(this, new CellEventArgs(c));
        }
        internal override void CellWritten(UltraGridCell cell)
        {
            if (On(GridEventIds.AfterCellUpdate)) AfterCellUpdate?.Invoke(this, new CellEventArgs(cell));
        }

        public UltraGridCell ActiveCell
        {
            get { var c = View.CurrentCell; return c == null ? null : View.UltraCell(c.RowIndex, c.ColumnIndex); }
            set { if (value == null) View.CurrentCell = null; else value.Activate(); }
        }

        /// <summary>Deletes the selected rows (after BeforeRowsDeleted and its prompt).</summary>
        public void DeleteSelectedRows() { DeleteSelectedRows(true); }
        public void DeleteSelectedRows(bool displayPrompt)
        {
            var rows = Selected.Rows.ToArray();
            // With nothing in Selected.Rows, the active row is deleted here. Infragistics'
            // DeleteSelectedRows deletes only selected rows.
            if (rows.Length == 0 && ActiveRow != null) rows = new[] { ActiveRow };
            if (rows.Length == 0) return;
            var a = new BeforeRowsDeletedEventArgs(rows, displayPrompt);
            if (EventManager.AllEventsEnabled) BeforeRowsDeleted?.Invoke(this, a);
            if (a.Cancel) return;
            if (a.DisplayPromptMsg && MessageBox.Show("You have selected " + rows.Length + " row(s) for deletion.\nChoose Yes to delete the row(s) or No to exit.", "Delete Rows", MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return;
            foreach (var r in rows) r.Delete();
            if (EventManager.AllEventsEnabled) AfterRowsDeleted?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Commits the row or leaves edit mode; other actions are not made here.</summary>
        public bool PerformAction(UltraGridAction action)
        {
            if (action == UltraGridAction.CommitRow) { UpdateData(); return true; }
            if (action == UltraGridAction.ExitEditMode) return !View.IsCurrentCellInEditMode || View.EndEdit();
            return false;
        }

        public override void UpdateData()
        {
            base.UpdateData();
            if (dirtyRow >= 0)
            {
                var r = View.UltraRow(dirtyRow);
                dirtyRow = -1;
                if (r != null && EventManager.AllEventsEnabled) AfterRowUpdate?.Invoke(this, new RowEventArgs(r));
            }
        }

        /// <summary>Prints the visible columns (captions, then each visible row's cell text) as a plain table.</summary>
        public void Print() { using (var doc = MakeDocument()) doc.Print(); }
        public void Print(RowPropertyCategories categories) { Print(); }
        public void PrintPreview() { PrintPreview(RowPropertyCategories.All); }
        public void PrintPreview(RowPropertyCategories categories)
        {
            using (var doc = MakeDocument())
            using (var dlg = new PrintPreviewDialog { Document = doc, Width = 800, Height = 600 })
                dlg.ShowDialog(FindForm());
        }
        System.Drawing.Printing.PrintDocument MakeDocument()
        {
            var cols = DisplayLayout.Bands[0].Columns.Where(c => !c.Hidden).OrderBy(c => { var d = View.ColumnFor(c); return d == null ? c.Index : d.DisplayIndex; }).ToList();
            var rows = Rows.Where(r => !r.HiddenResolved).ToList();
            var doc = new System.Drawing.Printing.PrintDocument { DocumentName = string.IsNullOrEmpty(Text) ? Name : Text };
            int next = 0;
            doc.BeginPrint += (s, e) => next = 0;
            doc.PrintPage += (s, e) =>
            {
                var g = e.Graphics; var m = e.MarginBounds; var f = Font;
                float lh = f.GetHeight(g) + 4, total = cols.Sum(c => (float)c.Width), scale = total > m.Width ? m.Width / total : 1f;
                float y = m.Top;
                Action<Func<UltraGridColumn, string>, Font> line = (text, font) =>
                {
                    float x = m.Left;
                    foreach (var c in cols) { float w = c.Width * scale; g.DrawString(text(c), font, Brushes.Black, new RectangleF(x, y, w - 2, lh)); x += w; }
                    y += lh;
                };
                using (var bold = new Font(f, FontStyle.Bold)) line(c => c.Header.Caption, bold);
                while (next < rows.Count && y + lh <= m.Bottom) { var r = rows[next++]; line(c => r.Cells[c].Text, f); }
                e.HasMorePages = next < rows.Count;
            };
            return doc;
        }

        /// <summary>Shows the column chooser after BeforeColumnChooserDisplayed.</summary>
        public void ShowColumnChooser()
        {
            var dlg = new ColumnChooserDialog(this);
            var a = new BeforeColumnChooserDisplayedEventArgs(dlg);
            BeforeColumnChooserDisplayed?.Invoke(this, a);
            if (a.Cancel) { dlg.Dispose(); return; }
            dlg.Show(FindForm());
        }

        public event EventHandler<ClickCellEventArgs> ClickCell;
        public event EventHandler<DoubleClickCellEventArgs> DoubleClickCell;
        public event EventHandler<DoubleClickRowEventArgs> DoubleClickRow;
        public event EventHandler<CellEventArgs> ClickCellButton;
        public event EventHandler<CellEventArgs> CellChange;
        public event EventHandler<CellEventArgs> AfterCellUpdate;
        public event EventHandler<BeforeCellUpdateEventArgs> BeforeCellUpdate;
        public event EventHandler<BeforeExitEditModeEventArgs> BeforeExitEditMode;
        public event CancelEventHandler BeforeEnterEditMode;
        public event EventHandler AfterExitEditMode;
        public event EventHandler<BeforeRowsDeletedEventArgs> BeforeRowsDeleted;
        public event EventHandler AfterRowsDeleted;
        public event EventHandler<RowEventArgs> BeforeRowActivate;
        public event EventHandler AfterRowActivate;
        public event EventHandler AfterCellActivate;
        public event EventHandler<CancelableCellEventArgs> BeforeCellActivate;
        public event EventHandler AfterSelectChange;
        public event EventHandler<CancelableRowEventArgs> BeforeRowUpdate;
        public event EventHandler<RowEventArgs> AfterRowUpdate;
        public event EventHandler<BeforeColumnChooserDisplayedEventArgs> BeforeColumnChooserDisplayed;
#pragma warning disable CS0067
        /// <summary>Never raised: these grids do not group rows.</summary>
        public event EventHandler<InitializeGroupByRowEventArgs> InitializeGroupByRow;
#pragma warning restore CS0067
    }

    /// <summary>What a drop-down and a combo share: the value and display members.</summary>
    public abstract class UltraDropDownBase : UltraGridBase
    {
        public string ValueMember { get; set; }
        public string DisplayMember { get; set; }
        internal string ValueMemberResolved
        {
            get
            {
                if (!string.IsNullOrEmpty(ValueMember)) return ValueMember;
                var cols = DisplayLayout.Bands[0].Columns;
                return cols.Count > 0 ? cols[0].Key : "";
            }
        }
        internal string DisplayMemberResolved { get { return string.IsNullOrEmpty(DisplayMember) ? ValueMemberResolved : DisplayMember; } }
    }

    /// <summary>A drop-down list of rows that a grid column uses to show its values; never shown itself.</summary>
    public class UltraDropDown : UltraDropDownBase
    {
        public UltraDropDown() { Visible = false; }
    }

    public class CheckedListSettings
    {
        public string CheckStateMember { get; set; }
    }

    /// <summary>
    /// A combo: a text box, a drop-down button and any editor buttons; the drop-down shows the rows in a
    /// DataGridView. Picking a row makes Value the row's ValueMember and Text its DisplayMember.
    /// </summary>
    public class UltraCombo : UltraDropDownBase
    {
        readonly TextBox box = new TextBox { BorderStyle = System.Windows.Forms.BorderStyle.None };
        // A small font: Mono draws no text that does not fit the 18-pixel button.
        readonly Button button = new Button { Text = "▾", FlatStyle = FlatStyle.Flat, TabStop = false, BackColor = SystemColors.Control, Font = new Font(SystemFonts.DefaultFont.FontFamily, 7f) };
        readonly ToolStripDropDown popup = new ToolStripDropDown { AutoClose = true, Padding = Padding.Empty };
        readonly List<Button> editorButtons = new List<Button>();
        UltraComboStyle style;
        Infragistics.Win.ButtonDisplayStyle dropButtonStyle = Infragistics.Win.ButtonDisplayStyle.Always;
        object value;
        UltraGridRow selectedRow;
        bool settingText;

        public UltraCombo()
        {
            BackColor = SystemColors.Window;
            Size = new Size(120, 22);
            button.FlatAppearance.BorderSize = 0;
            Controls.Add(box); Controls.Add(button);
            popup.Items.Add(new ToolStripControlHost(View) { AutoSize = false, Margin = Padding.Empty, Padding = Padding.Empty });
            // Mono's Close() leaves the hidden drop-down holding the keyboard (a click only gave it back outside
            // where the list stood) and its list the focus: both come back to the combo's box on closing.
            popup.Closed += (s, e) => { typeof(ToolStrip).GetProperty("KeyboardActive", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)?.SetValue(popup, false); box.Focus(); };
            popup.Closed += (s, e) => { if (EventManager.AllEventsEnabled) AfterCloseUp?.Invoke(this, EventArgs.Empty); };
            // Mono's drop-down leaves the hosted list offset from its corner, which cut off the last rows.
            popup.Opened += (s, e) => View.Location = Point.Empty;
            button.Click += (s, e) => ToggleDropdown();
            box.TextChanged += (s, e) => { if (!settingText) OnTextChanged(e); };
            box.KeyDown += (s, e) => { if (e.KeyCode == Keys.Down && e.Alt || e.KeyCode == Keys.F4) DropDown(); else OnKeyDown(e); };
            box.KeyPress += (s, e) => OnKeyPress(e);
            box.KeyUp += (s, e) => OnKeyUp(e);
            box.Validated += (s, e) => { if (!settingText && (selectedRow == null || Text != DisplayText(selectedRow))) MatchText(box.Text); };
            View.CellClick += (s, e) => { var r = View.UltraRow(e.RowIndex); if (r != null) { Select(r); popup.Close(); } };
            View.KeyDown += (s, e) =>
            {
                if (e.KeyCode == Keys.Enter && View.CurrentCell != null) { e.Handled = true; Select(View.UltraRow(View.CurrentCell.RowIndex)); popup.Close(); }
                else if (e.KeyCode == Keys.Escape) popup.Close();
            };
            ButtonsRight.Changed += (s, e) => MakeEditorButtons();
            LayoutParts();
        }

        /// <summary>
        /// CheckStateMember is only held here: the list draws no check boxes from it and Value
        /// stays one row's value. In Infragistics it names the column whose check boxes let several
        /// rows be checked.
        /// </summary>
        public CheckedListSettings CheckedListSettings { get; } = new CheckedListSettings();
        public EditorButtonsCollection ButtonsRight { get; } = new EditorButtonsCollection();
        /// <summary>
        /// LimitToList and AutoEdit are only held here. Text matching no row is kept as both Text
        /// and Value (see MatchText), and typing completes nothing. In Infragistics, LimitToList
        /// keeps focus in the combo until the text matches a row, and AutoEdit fills in a matching
        /// row's text as the user types.
        /// </summary>
        public bool LimitToList { get; set; }
        public bool AutoEdit { get; set; }
        public bool ReadOnly { get { return box.ReadOnly && !button.Enabled; } set { box.ReadOnly = value || style == UltraComboStyle.DropDownList; button.Enabled = !value; } }
        /// <summary>
        /// PreferredDropDownSize is only held here: DropDown sizes the list from DropDownWidth, the
        /// visible columns and MaxDropDownItems instead. Infragistics opens the list at this size
        /// when it is set.
        /// </summary>
        public Size PreferredDropDownSize { get; set; }
        public int DropDownWidth { get; set; }
        public int MaxDropDownItems { get; set; } = 12;
        public Appearance Appearance { get; set; } = new Appearance();
        public TextBox Textbox { get { return box; } }
        public bool IsDroppedDown { get { return popup.Visible; } }
        public UltraComboStyle DropDownStyle { get { return style; } set { style = value; box.ReadOnly = value == UltraComboStyle.DropDownList; box.BackColor = SystemColors.Window; } }
        public Infragistics.Win.ButtonDisplayStyle DropDownButtonDisplayStyle { get { return dropButtonStyle; } set { dropButtonStyle = value; button.Visible = value != Infragistics.Win.ButtonDisplayStyle.Never; LayoutParts(); } }

        public event CancelEventHandler BeforeDropDown;
        public event EventHandler AfterDropDown;
        public event EventHandler AfterCloseUp;
        public event EventHandler<RowSelectedEventArgs> RowSelected;
        public event EventHandler ValueChanged;
        public event EditorButtonEventHandler EditorButtonClick;
        public event BeforeEditorButtonDropDownEventHandler BeforeEditorButtonDropDown;
        public event EditorButtonEventHandler AfterEditorButtonCloseUp;

        public UltraGridRow SelectedRow { get { if (selectedRow != null && Rows.IndexOf(selectedRow) < 0) OnDataBound(); return selectedRow; } set { Select(value); } }
        /// <summary>The row picked (by the list, Text or Value; found again by its value after the list is
        /// refilled); while the list is open, the row the keys move to.</summary>
        public new UltraGridRow ActiveRow { get { return IsDroppedDown ? base.ActiveRow : SelectedRow; } set { base.ActiveRow = value; } }
        public int SelectedIndex { get { return selectedRow == null ? -1 : selectedRow.Index; } set { Select(value >= 0 && value < Rows.Count ? Rows[value] : null); } }
        public bool IsItemInList() { return selectedRow != null || FindRow(DisplayMemberResolved, Text) != null; }
        public bool IsItemInList(string text) { return FindRow(DisplayMemberResolved, text) != null; }

        public object Value
        {
            get { return value; }
            set
            {
                var r = FindRow(ValueMemberResolved, value);
                if (r != null) { Select(r); return; }
                selectedRow = null;
                SetText(value == null || value is DBNull || style == UltraComboStyle.DropDownList ? "" : value.ToString());
                SetValue(value is DBNull ? null : value);
            }
        }

        public override string Text
        {
            get { return box.Text; }
            set { if (box == null) base.Text = value; else MatchText(value); }
        }

        void MatchText(string text)
        {
            var r = string.IsNullOrEmpty(text) ? null : FindRow(DisplayMemberResolved, text);
            if (r != null) { Select(r); return; }
            selectedRow = null;
            SetText(text ?? "");
            SetValue(string.IsNullOrEmpty(text) ? null : text);
        }

        string DisplayText(UltraGridRow r) { return r == null || DisplayMemberResolved == "" ? "" : Convert.ToString(r.Cells[DisplayMemberResolved].Value); }

        void Select(UltraGridRow r)
        {
            selectedRow = r;
            SetText(DisplayText(r));
            var v = r == null || ValueMemberResolved == "" ? null : r.Cells[ValueMemberResolved].Value;
            if (r != null && EventManager.IsEnabled(ComboEventIds.RowSelected)) RowSelected?.Invoke(this, new RowSelectedEventArgs(r));
            SetValue(v is DBNull ? null : v);
        }
        void SetText(string t)
        {
            if (box.Text == t) return;
            settingText = true;
            try { box.Text = t; } finally { settingText = false; }
            OnTextChanged(EventArgs.Empty);
        }
        void SetValue(object v)
        {
            if (Equals(v, value)) return;
            value = v;
            if (EventManager.IsEnabled(ComboEventIds.ValueChanged)) ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        internal override void OnDataBound()
        {
            if (value == null) { selectedRow = null; return; }
            var r = FindRow(ValueMemberResolved, value);
            selectedRow = r;
            if (r != null) SetText(DisplayText(r));
        }

        /// <summary>Opens the drop-down under the combo, sized to its visible columns and rows.</summary>
        public void DropDown()
        {
            if (!button.Enabled) return;
            var a = new CancelEventArgs();
            if (EventManager.AllEventsEnabled) BeforeDropDown?.Invoke(this, a);
            if (a.Cancel) return;
            int w = View.RowHeadersVisible ? View.RowHeadersWidth : 0;
            foreach (DataGridViewColumn c in View.Columns) if (c.Visible) w += c.Width;
            int rowH = View.Rows.Count > 0 ? View.Rows[0].Height : View.RowTemplate.Height;
            int h = (View.ColumnHeadersVisible ? View.ColumnHeadersHeight : 0) + Math.Min(Math.Max(Rows.VisibleRowCount, 1), Math.Max(MaxDropDownItems, 1)) * rowH + 6;
            var host = popup.Items[0];
            host.Size = new Size(Math.Max(DropDownWidth > 0 ? DropDownWidth : Width, Math.Min(w + SystemInformation.VerticalScrollBarWidth + 4, 800)), h);
            if (selectedRow != null) ActiveRow = selectedRow;
            popup.Show(this, new Point(0, Height));
            View.Focus();
            if (EventManager.AllEventsEnabled) AfterDropDown?.Invoke(this, EventArgs.Empty);
        }
        public void ToggleDropdown() { if (IsDroppedDown) popup.Close(); else DropDown(); }
        public bool PerformAction(UltraComboAction action)
        {
            if (action == UltraComboAction.Dropdown) DropDown(); else popup.Close();
            return true;
        }

        /// <summary>Editor buttons sit left of the drop-down button; a drop-down button shows its control.</summary>
        void MakeEditorButtons()
        {
            foreach (var b in editorButtons) { Controls.Remove(b); b.Dispose(); }
            editorButtons.Clear();
            foreach (var eb in ButtonsRight)
            {
                var def = eb;
                var b = new Button { Text = string.IsNullOrEmpty(def.Text) ? (def is DropDownEditorButton ? "▾" : "…") : def.Text, FlatStyle = FlatStyle.Flat, TabStop = false, Visible = def.Visible, Enabled = def.Enabled };
                b.FlatAppearance.BorderSize = 0;
                var img = def.Appearance.Image as Image;
                if (img != null) { b.Image = img; b.Text = ""; }
                b.Click += (s, e) => EditorButtonClicked(def, b);
                editorButtons.Add(b);
                Controls.Add(b);
            }
            LayoutParts();
        }
        void EditorButtonClicked(EditorButton def, Button b)
        {
            var dd = def as DropDownEditorButton;
            if (dd == null) { if (EventManager.AllEventsEnabled) EditorButtonClick?.Invoke(this, new EditorButtonEventArgs(def, this)); return; }
            var a = new BeforeEditorButtonDropDownEventArgs(dd, this);
            if (EventManager.AllEventsEnabled) BeforeEditorButtonDropDown?.Invoke(this, a);
            if (a.Cancel || dd.Control == null) return;
            var drop = new ToolStripDropDown { Padding = Padding.Empty };
            var size = dd.PreferredDropDownSize.IsEmpty ? new Size(Math.Max(Width, dd.Control.Width), Math.Max(dd.Control.Height, 150)) : dd.PreferredDropDownSize;
            var parent = dd.Control.Parent;
            dd.Control.Visible = true;
            drop.Items.Add(new ToolStripControlHost(dd.Control) { AutoSize = false, Size = size, Margin = Padding.Empty, Padding = Padding.Empty });
            drop.Closed += (s, e) =>
            {
                drop.Items.Clear();
                if (parent != null) parent.Controls.Add(dd.Control);
                dd.Control.Visible = false;
                BeginInvoke(new Action(drop.Dispose));
                if (EventManager.AllEventsEnabled) AfterEditorButtonCloseUp?.Invoke(this, new EditorButtonEventArgs(def, this));
            };
            drop.Show(this, new Point(0, Height));
        }

        void LayoutParts()
        {
            int bw = Math.Min(18, Math.Max(Width / 4, 1)), x = Width - 1, h = Math.Max(Height - 2, 1);
            // Not button.Visible: that is false until the form shows, and a combo sized before then kept its button hidden.
            if (dropButtonStyle != Infragistics.Win.ButtonDisplayStyle.Never) { x -= bw; button.SetBounds(x, 1, bw, h); }
            for (int i = editorButtons.Count - 1; i >= 0; i--) if (editorButtons[i].Visible) { x -= bw; editorButtons[i].SetBounds(x, 1, bw, h); }
            box.SetBounds(3, Math.Max((Height - box.PreferredHeight) / 2, 1), Math.Max(x - 4, 1), box.PreferredHeight);
        }
        protected override void OnResize(EventArgs e) { base.OnResize(e); LayoutParts(); }
        // Mono's autoscale moves the parts after a resize; placing them again on layout keeps the button in the combo.
        protected override void OnLayout(LayoutEventArgs e) { base.OnLayout(e); LayoutParts(); }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid);
        }
        protected override void OnEnabledChanged(EventArgs e) { base.OnEnabledChanged(e); box.Enabled = button.Enabled = Enabled; }
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); box.Focus(); }
        protected override void Dispose(bool disposing) { if (disposing) popup.Dispose(); base.Dispose(disposing); }
    }
}
