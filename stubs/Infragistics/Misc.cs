// Stand-in for the Infragistics WinForms controls, which no registry serves (README.md, "Stand-ins").
// Panels, group boxes, drop-down buttons and popup containers (Infragistics.Win.Misc), the dock manager,
// tabbed MDI manager, explorer bar, tree, list view and calendar look: each is its nearest WinForms
// control or a plain component; appearance and style values are only held.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.Misc
{
    /// <summary>A panel whose children go in ClientArea, a panel that fills it.</summary>
    public class UltraPanel : Panel
    {
        public UltraPanel() { ClientArea = new Panel { Dock = DockStyle.Fill }; Controls.Add(ClientArea); }
        public Panel ClientArea { get; }
        public Appearance Appearance { get; set; } = new Appearance();
        public bool UseAppStyling { get; set; } = true;
    }

    public class UltraGroupBox : GroupBox, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance HeaderAppearance { get; set; } = new Appearance();
        public bool UseAppStyling { get; set; } = true;
    }

    public class UltraExpandableGroupBoxPanel : Panel { }

    /// <summary>A group box that folds to its caption when Expanded is False and back to ExpandedSize.</summary>
    public class UltraExpandableGroupBox : GroupBox, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        bool expanded = true;
        Size expandedSize;
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance HeaderAppearance { get; set; } = new Appearance();
        public bool UseAppStyling { get; set; } = true;
        public bool ShowFocus { get; set; }
        public Size ExpandedSize { get { return expandedSize; } set { expandedSize = value; if (expanded) Size = value; } }
        public event EventHandler ExpandedStateChanged;
        public bool Expanded
        {
            get { return expanded; }
            set
            {
                if (expanded == value) return;
                if (expanded && expandedSize.IsEmpty) expandedSize = Size;
                expanded = value;
                foreach (Control c in Controls) c.Visible = value;
                Size = value ? expandedSize : new Size(Width, Font.Height + 8);
                ExpandedStateChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        protected override void OnClick(EventArgs e) { base.OnClick(e); if (PointToClient(Cursor.Position).Y < Font.Height + 4) Expanded = !Expanded; }
    }

    /// <summary>Shows PopupControl in a drop-down under the control that asks.</summary>
    public class UltraPopupControlContainer : Component
    {
        ToolStripDropDown drop;
        public UltraPopupControlContainer() { }
        public UltraPopupControlContainer(IContainer container) { if (container != null) container.Add(this); }
        public Control PopupControl { get; set; }
        public Size PreferredDropDownSize { get; set; }
        public bool IsDisplayed { get { return drop != null && drop.Visible; } }
        public void Show(Control owner) { Show(owner, new Point(0, owner.Height)); }
        public void Show(Control owner, Point location)
        {
            if (PopupControl == null) return;
            if (drop == null)
            {
                drop = new ToolStripDropDown { Padding = Padding.Empty };
                // Mono's drop-down leaves the hosted control at its place on the form, off the drop-down's corner.
                drop.Opened += (s, e) => PopupControl.Location = Point.Empty;
                if (!PreferredDropDownSize.IsEmpty) PopupControl.Size = PreferredDropDownSize;
                drop.Items.Add(new ToolStripControlHost(PopupControl) { Margin = Padding.Empty, Padding = Padding.Empty, AutoSize = false, Size = PopupControl.Size });
            }
            PopupControl.Visible = true;
            drop.Show(owner, location);
        }
        public void Close() { if (drop != null) drop.Close(); }
        protected override void Dispose(bool disposing)
        {
            if (disposing && drop != null) { drop.Items.Clear(); drop.Dispose(); }
            base.Dispose(disposing);
        }
    }

    /// <summary>A button that drops down the popup of its PopupItemProvider (a popup container or a toolbars manager menu).</summary>
    public class UltraDropDownButton : Button
    {
        public object PopupItemProvider { get; set; }
        public string PopupItemKey { get; set; }
        public bool RightAlignPopup { get; set; }
        public bool ShowFocusRect { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public event EventHandler DroppingDown;
        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            DroppingDown?.Invoke(this, EventArgs.Empty);
            var pc = PopupItemProvider as UltraPopupControlContainer;
            if (pc != null) pc.Show(this);
            var tm = PopupItemProvider as Infragistics.Win.UltraWinToolbars.UltraToolbarsManager;
            if (tm != null && !string.IsNullOrEmpty(PopupItemKey)) tm.ShowPopup(PopupItemKey, PointToScreen(new Point(0, Height)));
        }
    }
}

namespace Infragistics.Win.UltraWinDock
{
    public class DockAreaPane { public bool IsVisible { get; set; } = true; }

    /// <summary>The dock manager: PinAll shows its docked windows (its areas, or those on HostControl); UnpinAll marks
    /// them unpinned and leaves them shown, since the auto-hide slide-out is not reproduced.</summary>
    public class UltraDockManager : Component
    {
        internal readonly List<WindowDockingArea> Owned = new List<WindowDockingArea>();
        bool visible = true;
        public UltraDockManager() { }
        public UltraDockManager(IContainer container) { if (container != null) container.Add(this); }
        public Control HostControl { get; set; }
        IEnumerable<WindowDockingArea> Areas
        {
            get { return Owned.Concat(HostControl == null ? Enumerable.Empty<WindowDockingArea>() : HostControl.Controls.OfType<WindowDockingArea>()).Distinct(); }
        }
        public bool Visible { get { return visible; } set { visible = value; foreach (var a in Areas) a.Visible = value && a.Pane.IsVisible; } }
        public void PinAll() { foreach (var a in Areas) { a.Pane.IsVisible = true; a.Visible = visible; } }
        public void UnpinAll() { foreach (var a in Areas) a.Pane.IsVisible = false; }
    }

    public class WindowDockingArea : Panel
    {
        UltraDockManager owner;
        public DockAreaPane Pane { get; } = new DockAreaPane();
        public UltraDockManager Owner { get { return owner; } set { owner = value; if (value != null) value.Owned.Add(this); } }
    }
    public class DockableWindow : Panel { public UltraDockManager Owner { get; set; } }
    public class UnpinnedTabArea : Panel { public UltraDockManager Owner { get; set; } }
    public class AutoHideControl : Panel { public UltraDockManager Owner { get; set; } }
}

namespace Infragistics.Win.UltraWinTabbedMdi
{
    public delegate void PropertyChangedEventHandler(object sender, Infragistics.Win.PropertyChangedEventArgs e);

    /// <summary>The tabbed MDI manager: Enabled is held and reported through PropertyChanged.</summary>
    public class UltraTabbedMdiManager : Component
    {
        bool enabled = true;
        public UltraTabbedMdiManager() { }
        public UltraTabbedMdiManager(IContainer container) { if (container != null) container.Add(this); }
        /// <summary>
        /// MdiParent and Enabled are only held here, so no child form ever gets a tab, whereas the
        /// Infragistics manager shows each MDI child of its MdiParent as a tab while it is enabled.
        /// </summary>
        public Form MdiParent { get; set; }
        public bool Enabled { get { return enabled; } set { if (enabled == value) return; enabled = value; PropertyChanged?.Invoke(this, new Infragistics.Win.PropertyChangedEventArgs()); } }
        public event PropertyChangedEventHandler PropertyChanged;
    }
}

namespace Infragistics.Win.UltraWinExplorerBar
{
    public class UltraExplorerBarItemSettings
    {
        internal UltraExplorerBarItem Item;
        DefaultableBoolean enabled;
        public DefaultableBoolean Enabled { get { return enabled; } set { enabled = value; if (Item != null) Item.Show(); } }
        public Appearance AppearancesSmall { get; set; } = new Appearance();
    }

    public class UltraExplorerBarItem
    {
        string text = "";
        bool visible = true;
        internal LinkLabel Link;
        public UltraExplorerBarItem() { Settings = new UltraExplorerBarItemSettings { Item = this }; }
        public UltraExplorerBarItem(string key) : this() { Key = key; }
        public string Key { get; set; }
        public object Tag { get; set; }
        public string Text { get { return text; } set { text = value ?? ""; Show(); } }
        public bool Visible { get { return visible; } set { visible = value; Show(); } }
        public UltraExplorerBarItemSettings Settings { get; }
        internal void Show() { if (Link != null) { Link.Text = text; Link.Visible = visible; Link.Enabled = Settings.Enabled != DefaultableBoolean.False; } }
    }

    public class UltraExplorerBarItemsCollection : IEnumerable<UltraExplorerBarItem>
    {
        readonly List<UltraExplorerBarItem> list = new List<UltraExplorerBarItem>();
        internal event EventHandler Changed;
        public int Count { get { return list.Count; } }
        public UltraExplorerBarItem this[int index] { get { return list[index]; } }
        public UltraExplorerBarItem this[string key] { get { var i = Find(key); if (i == null) throw new ArgumentException("Key not found: " + key, "key"); return i; } }
        internal UltraExplorerBarItem Find(string key) { return list.Find(i => string.Equals(i.Key, key, StringComparison.OrdinalIgnoreCase)); }
        public bool Exists(string key) { return Find(key) != null; }
        public UltraExplorerBarItem Add(string key, string text) { var i = new UltraExplorerBarItem(key) { Text = text }; Add(i); return i; }
        public void Add(UltraExplorerBarItem item) { list.Add(item); Changed?.Invoke(this, EventArgs.Empty); }
        public void AddRange(UltraExplorerBarItem[] items) { list.AddRange(items); Changed?.Invoke(this, EventArgs.Empty); }
        public IEnumerator<UltraExplorerBarItem> GetEnumerator() { return list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return list.GetEnumerator(); }
    }

    public class UltraExplorerBarGroup
    {
        public UltraExplorerBarGroup() { }
        public UltraExplorerBarGroup(string key) { Key = key; }
        public string Key { get; set; }
        public string Text { get; set; }
        public object Tag { get; set; }
        /// <summary>
        /// Visible and Text are read only when the bar rebuilds, which happens when groups or items
        /// are added, so a later change shows nothing until the next add, unlike Infragistics,
        /// where the group updates at once.
        /// </summary>
        public bool Visible { get; set; } = true;
        public UltraExplorerBarItemsCollection Items { get; } = new UltraExplorerBarItemsCollection();
    }

    public class UltraExplorerBarGroupsCollection : IEnumerable<UltraExplorerBarGroup>
    {
        readonly List<UltraExplorerBarGroup> list = new List<UltraExplorerBarGroup>();
        internal event EventHandler Changed;
        public int Count { get { return list.Count; } }
        public UltraExplorerBarGroup this[int index] { get { return list[index]; } }
        public UltraExplorerBarGroup this[string key] { get { return list.Find(g => string.Equals(g.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public UltraExplorerBarGroup Add(string key, string text) { var g = new UltraExplorerBarGroup(key) { Text = text }; AddRange(new[] { g }); return g; }
        public void AddRange(UltraExplorerBarGroup[] groups) { list.AddRange(groups); foreach (var g in groups) g.Items.Changed += (s, e) => Changed?.Invoke(this, e); Changed?.Invoke(this, EventArgs.Empty); }
        public IEnumerator<UltraExplorerBarGroup> GetEnumerator() { return list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return list.GetEnumerator(); }
    }

    public class ItemEventArgs : EventArgs
    {
        public ItemEventArgs(UltraExplorerBarItem item) { Item = item; }
        public UltraExplorerBarItem Item { get; }
    }
    public class CancelableItemEventArgs : CancelEventArgs
    {
        public CancelableItemEventArgs(UltraExplorerBarItem item) { Item = item; }
        public UltraExplorerBarItem Item { get; }
    }
    public delegate void ItemClickEventHandler(object sender, ItemEventArgs e);
    public delegate void CancelableItemEventHandler(object sender, CancelableItemEventArgs e);

    /// <summary>The explorer bar: each group a caption and its items as links; clicking one raises ItemClick.</summary>
    public class UltraExplorerBar : FlowLayoutPanel
    {
        public UltraExplorerBar()
        {
            FlowDirection = FlowDirection.TopDown;
            WrapContents = false;
            AutoScroll = true;
            Groups.Changed += (s, e) => Rebuild();
        }
        public UltraExplorerBarGroupsCollection Groups { get; } = new UltraExplorerBarGroupsCollection();
        public event ItemClickEventHandler ItemClick;
#pragma warning disable CS0067
        /// <summary>Never raised: items are not edited in place.</summary>
        public event CancelableItemEventHandler ItemEnteringEditMode;
#pragma warning restore CS0067
        public UltraExplorerBarItem GetItemByKey(string key)
        {
            foreach (var g in Groups) { var i = g.Items.Find(key); if (i != null) return i; }
            return null;
        }
        void Rebuild()
        {
            SuspendLayout();
            Controls.Clear();
            foreach (var g in Groups)
            {
                Controls.Add(new Label { Text = g.Text, Font = new Font(Font, FontStyle.Bold), AutoSize = true, Visible = g.Visible, Margin = new Padding(3, 8, 3, 2) });
                foreach (var i in g.Items)
                {
                    var item = i;
                    item.Link = new LinkLabel { AutoSize = true, Margin = new Padding(12, 2, 3, 2) };
                    item.Link.LinkClicked += (s, e) => ItemClick?.Invoke(this, new ItemEventArgs(item));
                    item.Show();
                    Controls.Add(item.Link);
                }
            }
            ResumeLayout();
        }
    }
}

namespace Infragistics.Win.UltraWinTree
{
    public class Override
    {
        public Appearance ActiveNodeAppearance { get; set; } = new Appearance();
        public Appearance SelectedNodeAppearance { get; set; } = new Appearance();
        public Appearance NodeAppearance { get; set; } = new Appearance();
    }

    /// <summary>A tree node with a key (the TreeNode's Name); a hidden node is kept out of the tree.</summary>
    public class UltraTreeNode : TreeNode
    {
        bool visible = true;
        internal UltraTree Owner;
        public UltraTreeNode() { }
        public UltraTreeNode(string key, string text) : base(text) { Name = key; }
        public string Key { get { return Name; } set { Name = value; } }
        public bool Visible { get { return visible; } set { visible = value; if (Owner != null) Owner.ShowNodes(); } }
        public Override Override { get; } = new Override();
    }

    public class UltraTree : TreeView, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        readonly List<UltraTreeNode> all = new List<UltraTreeNode>();
        public UltraTree() { Nodes = new UltraTreeNodesCollection(this); HideSelection = false; }
        public new UltraTreeNodesCollection Nodes { get; }
        public Override Override { get; set; } = new Override();
        public Appearance Appearance { get; set; } = new Appearance();
        public Color NodeConnectorColor { get; set; }
        public Color ImageTransparentColor { get; set; }
        public UltraTreeNode ActiveNode { get { return SelectedNode as UltraTreeNode; } set { SelectedNode = value; } }
        public UltraTreeNode GetNodeByKey(string key) { return all.Find(n => string.Equals(n.Key, key, StringComparison.OrdinalIgnoreCase)); }
        internal void Add(IEnumerable<UltraTreeNode> nodes) { foreach (var n in nodes) { n.Owner = this; all.Add(n); } ShowNodes(); }
        internal void ShowNodes()
        {
            BeginUpdate();
            base.Nodes.Clear();
            foreach (var n in all) if (n.Visible) base.Nodes.Add(n);
            EndUpdate();
        }
    }

    public class UltraTreeNodesCollection : IEnumerable<UltraTreeNode>
    {
        readonly UltraTree tree;
        readonly List<UltraTreeNode> list = new List<UltraTreeNode>();
        internal UltraTreeNodesCollection(UltraTree tree) { this.tree = tree; }
        public int Count { get { return list.Count; } }
        public UltraTreeNode this[int index] { get { return list[index]; } }
        public UltraTreeNode this[string key] { get { return list.Find(n => string.Equals(n.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public void AddRange(UltraTreeNode[] nodes) { list.AddRange(nodes); tree.Add(nodes); }
        public UltraTreeNode Add(string key, string text) { var n = new UltraTreeNode(key, text); AddRange(new[] { n }); return n; }
        public IEnumerator<UltraTreeNode> GetEnumerator() { return list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return list.GetEnumerator(); }
    }
}

namespace Infragistics.Win.UltraWinListView
{
    public enum UltraListViewStyle { Details, List, Icons, Tiles, Thumbnails }
    public enum CheckBoxStyle { None, CheckBox, RadioButton }

    public class ViewSettingsList
    {
        internal UltraListView Owner;
        CheckBoxStyle style;
        /// <summary>
        /// RadioButton turns on ordinary WinForms check boxes here, so several items can be checked
        /// at once, unlike Infragistics, where the radio style lets only one item be checked.
        /// </summary>
        public CheckBoxStyle CheckBoxStyle { get { return style; } set { style = value; if (Owner != null) Owner.CheckBoxes = value != CheckBoxStyle.None; } }
        public Size ImageSize { get; set; }
        public bool MultiColumn { get; set; }
    }

    /// <summary>A list view item with a key (the item's Name) and a CheckState.</summary>
    public class UltraListViewItem : ListViewItem
    {
        /// <summary>
        /// The appearance argument is ignored in this stub, unlike Infragistics, which applies it
        /// to the new item.
        /// </summary>
        public UltraListViewItem(object value, object[] subItemValues, Appearance appearance) : base(Convert.ToString(value))
        {
            if (subItemValues != null) foreach (var v in subItemValues) SubItems.Add(Convert.ToString(v));
        }
        public string Key { get { return Name; } set { Name = value; } }
        public object Value { get { return Text; } set { Text = Convert.ToString(value); } }
        public CheckState CheckState { get { return Checked ? CheckState.Checked : CheckState.Unchecked; } set { Checked = value == CheckState.Checked; } }
    }

    public class ItemCheckStateChangedEventArgs : EventArgs
    {
        public ItemCheckStateChangedEventArgs(UltraListViewItem item) { Item = item; }
        public UltraListViewItem Item { get; }
    }
    public delegate void ItemCheckStateChangedEventHandler(object sender, ItemCheckStateChangedEventArgs e);

    /// <summary>The list view's items, found by key as UltraListViewItem.</summary>
    public class UltraListViewItemsCollection : IEnumerable<UltraListViewItem>
    {
        readonly ListView view;
        internal UltraListViewItemsCollection(ListView view) { this.view = view; }
        public int Count { get { return view.Items.Count; } }
        public UltraListViewItem this[int index] { get { return (UltraListViewItem)view.Items[index]; } }
        public UltraListViewItem this[string key] { get { return view.Items[key] as UltraListViewItem; } }
        public void AddRange(UltraListViewItem[] items) { view.Items.AddRange(items); }
        public UltraListViewItem Add(string key, string text) { var i = new UltraListViewItem(text, null, null) { Key = key }; view.Items.Add(i); return i; }
        public void Clear() { view.Items.Clear(); }
        public IEnumerator<UltraListViewItem> GetEnumerator() { return view.Items.Cast<UltraListViewItem>().ToList().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class UltraListView : ListView, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        public UltraListView() { ViewSettingsList = new ViewSettingsList { Owner = this }; base.View = System.Windows.Forms.View.List; Items = new UltraListViewItemsCollection(this); }
        public new UltraListViewItemsCollection Items { get; }
        public ViewSettingsList ViewSettingsList { get; }
        public DefaultableBoolean UseFlatMode { get; set; }
        public new UIElementBorderStyle BorderStyle { get; set; }
        /// <summary>
        /// Thumbnails is set as LargeIcon and so reads back as Icons, and a SmallIcon view reads
        /// back as List, unlike Infragistics, where View returns the style that was set.
        /// </summary>
        public new UltraListViewStyle View
        {
            get { return base.View == System.Windows.Forms.View.Details ? UltraListViewStyle.Details : base.View == System.Windows.Forms.View.Tile ? UltraListViewStyle.Tiles : base.View == System.Windows.Forms.View.LargeIcon ? UltraListViewStyle.Icons : UltraListViewStyle.List; }
            set { base.View = value == UltraListViewStyle.Details ? System.Windows.Forms.View.Details : value == UltraListViewStyle.Tiles ? System.Windows.Forms.View.Tile : value == UltraListViewStyle.List ? System.Windows.Forms.View.List : System.Windows.Forms.View.LargeIcon; }
        }
        public event ItemCheckStateChangedEventHandler ItemCheckStateChanged;
        protected override void OnItemChecked(ItemCheckedEventArgs e)
        {
            base.OnItemChecked(e);
            var i = e.Item as UltraListViewItem;
            if (i != null) ItemCheckStateChanged?.Invoke(this, new ItemCheckStateChangedEventArgs(i));
        }
    }
}

namespace Infragistics.Win.UltraWinSchedule
{
    /// <summary>The calendar look shared by schedule controls: a plain component.</summary>
    public class UltraCalendarLook : Component
    {
        public UltraCalendarLook() { }
        public UltraCalendarLook(IContainer container) { if (container != null) container.Add(this); }
        public Appearance Appearance { get; set; } = new Appearance();
    }
}
