// Stand-in for the Infragistics WinForms controls, which no registry serves (README.md, "Stand-ins").
// Infragistics.Win.UltraWinTabControl: a TabControl whose tabs are UltraTab objects, each with its page.
// The controls of the shared controls page show on whichever tab is selected.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinTabs
{
    /// <summary>
    /// Imitates the tab control on a WinForms TabControl: each UltraTab owns a TabPage, and
    /// SyncPages rebuilds the page list from the visible tabs in collection order, keeping the
    /// selection where it can. A change of selection moves the shared page's controls onto the
    /// newly selected page and then raises SelectedTabChanged with the previous and the new tab.
    /// </summary>
    public enum TabLayoutStyle { SingleRowAutoSize, SingleRowFixed, SingleRowSizeToFit, MultiRowAutoSize, MultiRowFixed, MultiRowSizeToFit }
}

namespace Infragistics.Win.UltraWinTabControl
{
    public enum UltraTabControlStyle { Default, Flat, PropertyPage, StateButtons, VisualStudio, Office2003, Office2007Ribbon, Wizard, Excel, NotePage }
    public enum ViewStyle { Default, Standard, Office2003, Office2007, VisualStudio2005, WindowsVista }

    public class UltraTabPageControl : TabPage
    {
        public UltraTab Tab { get; internal set; }
    }

    /// <summary>Holds the controls that every tab shows; they move onto the selected tab's page.</summary>
    public class UltraTabSharedControlsPage : Panel { }

    public class UltraTab
    {
        string text = "";
        bool visible = true;
        UltraTabPageControl page;
        internal UltraTabControl Control;
        public UltraTab() { }
        public UltraTab(string key, string text) { Key = key; Text = text; }
        public string Key { get; set; }
        public object Tag { get; set; }
        public string ToolTipText { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        /// <summary>
        /// Enabled and ToolTipText are only stored in this stub; the library greys out a disabled
        /// tab and shows the tip over it.
        /// </summary>
        public bool Enabled { get; set; } = true;
        public string Text { get { return text; } set { text = value ?? ""; if (page != null) page.Text = text.Replace("&", ""); } }
        public UltraTabPageControl TabPage { get { return page; } set { page = value; if (value != null) { value.Tab = this; value.Text = text.Replace("&", ""); } } }
        public bool Visible { get { return visible; } set { visible = value; if (Control != null) Control.SyncPages(); } }
        public int Index { get { return Control == null ? -1 : Control.Tabs.IndexOf(this); } }
        public bool Selected { get { return Control != null && Control.SelectedTab == this; } set { if (value && Control != null) Control.SelectedTab = this; } }
        public bool Active { get { return Selected; } set { Selected = value; } }
    }

    public class UltraTabsCollection : IEnumerable<UltraTab>
    {
        readonly UltraTabControl owner;
        readonly List<UltraTab> list = new List<UltraTab>();
        internal UltraTabsCollection(UltraTabControl owner) { this.owner = owner; }
        public int Count { get { return list.Count; } }
        public UltraTab this[int index] { get { return list[index]; } }
        public UltraTab this[string key]
        {
            get { var t = list.Find(x => string.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase)); if (t == null) throw new ArgumentException("Key not found: " + key, "key"); return t; }
        }
        public bool Exists(string key) { return list.Exists(x => string.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase)); }
        public int IndexOf(UltraTab t) { return list.IndexOf(t); }
        public void AddRange(UltraTab[] tabs) { foreach (var t in tabs) { t.Control = owner; if (t.TabPage == null) t.TabPage = new UltraTabPageControl(); list.Add(t); } owner.SyncPages(); }
        public UltraTab Add(string key, string text) { var t = new UltraTab(key, text); AddRange(new[] { t }); return t; }
        public void Remove(UltraTab t) { list.Remove(t); owner.SyncPages(); }
        public IEnumerator<UltraTab> GetEnumerator() { return list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return list.GetEnumerator(); }
    }

    public class SelectedTabChangedEventArgs : EventArgs
    {
        public SelectedTabChangedEventArgs(UltraTab previous, UltraTab tab) { PreviousSelectedTab = previous; Tab = tab; }
        public UltraTab PreviousSelectedTab { get; }
        public UltraTab Tab { get; }
    }
    public delegate void SelectedTabChangedEventHandler(object sender, SelectedTabChangedEventArgs e);

    public class UltraTabControl : TabControl, ISupportInitialize
    {
        UltraTab previous;
        bool syncing;
        UltraTabSharedControlsPage shared;
        public UltraTabControl() { Tabs = new UltraTabsCollection(this); }

        public UltraTabsCollection Tabs { get; }
        /// <summary>
        /// Style, ViewStyle, TabLayoutStyle and the appearances are only stored here and change
        /// nothing on screen, unlike the library, which draws the tabs by them.
        /// </summary>
        public UltraTabControlStyle Style { get; set; }
        public ViewStyle ViewStyle { get; set; }
        public Infragistics.Win.UltraWinTabs.TabLayoutStyle TabLayoutStyle { get; set; }
        public new Appearance Appearance { get; set; } = new Appearance();
        public Appearance ClientAreaAppearance { get; set; } = new Appearance();
        public System.Drawing.Color BackColorInternal { get; set; }
        public DefaultableBoolean ShowTabListButton { get; set; }
        public bool UseAppStyling { get; set; } = true;
        public UltraTabSharedControlsPage SharedControlsPage { get { return shared; } set { shared = value; MoveShared(); } }
        public event SelectedTabChangedEventHandler SelectedTabChanged;

        public new UltraTab SelectedTab
        {
            get { var p = base.SelectedTab as UltraTabPageControl; return p == null ? null : p.Tab; }
            set { if (value != null && value.TabPage != null && TabPages.Contains(value.TabPage)) base.SelectedTab = value.TabPage; }
        }
        public UltraTab ActiveTab { get { return SelectedTab; } set { SelectedTab = value; } }

        protected override Control.ControlCollection CreateControlsInstance() { return new Pages(this); }
        class Pages : TabControl.ControlCollection
        {
            readonly UltraTabControl owner;
            public Pages(UltraTabControl owner) : base(owner) { this.owner = owner; }
            public override void Add(Control value)
            {
                var s = value as UltraTabSharedControlsPage;
                if (s != null) { owner.shared = s; return; }
                base.Add(value);
            }
        }

        /// <summary>Shows the pages of the visible tabs, in the tabs' order.</summary>
        internal void SyncPages()
        {
            var want = Tabs.Where(t => t.Visible && t.TabPage != null).Select(t => (TabPage)t.TabPage).ToList();
            if (TabPages.Cast<TabPage>().SequenceEqual(want)) return;
            var sel = SelectedTab;
            syncing = true;
            try
            {
                TabPages.Clear();
                foreach (var p in want) TabPages.Add(p);
                if (sel != null && sel.Visible) SelectedTab = sel;
            }
            finally { syncing = false; }
            OnSelectedIndexChanged(EventArgs.Empty);
        }

        readonly List<Control> sharedControls = new List<Control>();
        void MoveShared()
        {
            var page = base.SelectedTab;
            if (shared == null || page == null) return;
            sharedControls.AddRange(shared.Controls.Cast<Control>());
            foreach (var c in sharedControls) if (c.Parent != page) { page.Controls.Add(c); c.BringToFront(); }
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            if (syncing) return;
            base.OnSelectedIndexChanged(e);
            MoveShared();
            var now = SelectedTab;
            if (now == previous) return;
            var before = previous; previous = now;
            SelectedTabChanged?.Invoke(this, new SelectedTabChangedEventArgs(before, now));
        }

        public void BeginInit() { }
        public void EndInit() { SyncPages(); MoveShared(); }
    }
}
