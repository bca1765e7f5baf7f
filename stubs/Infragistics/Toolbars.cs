// Stand-in for the Infragistics WinForms controls, which no registry serves (README.md, "Stand-ins").
// Infragistics.Win.UltraWinToolbars: the toolbars manager shows its toolbars as ToolStrips (the main menu
// bar as a MenuStrip) in its dock areas, its popup menus as drop-downs and context menus, and raises
// ToolClick with the tool when one is clicked. Tools are found by key without regard to letter case.
// A tool placed on a toolbar or menu is an instance of the root tool of the same key: they share
// SharedProps, which hold the caption, visibility, enabled state, checked state and value.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinToolbars
{
    /// <summary>
    /// Imitates the toolbars manager with ToolStrips: Build gives each toolbar a ToolStrip (a
    /// MenuStrip for the main menu bar) filled with the items its tools' CreateItem makes, and
    /// Arrange docks each strip in the dock area of its position or straight on the container.
    /// Every item joins the SharedProps of the manager's tool of its key, so one Update pushes
    /// caption, image, visibility, enabled and checked state to all copies. Clicks, typing and
    /// picks go back through the tool to the tool's and the manager's events, which EventManager
    /// can switch off.
    /// </summary>
    public enum DockedPosition { Top, Bottom, Left, Right, Floating }
    public enum ToolbarStyle { Default, Office2000, OfficeXP, Office2003, VisualStudio2005, Office2007 }
    public enum ToolDisplayStyle { DefaultForToolType, ImageOnlyOnToolbars, ImageAndText, TextOnlyAlways, ImageOnlyAlways, TextOnlyInMenus, ImageAndTextOnRight }
    public enum StateButtonToolbarDisplayStyle { Default, Glyph, StateButton }
    public enum StateButtonMenuDisplayStyle { Default, DisplayCheckmark, DisplayToolImage }
    public enum RuntimeCustomizationOptions { None, AllowAltClickToolDragging, AllowCustomizeDialog, AllowImageEditing, All }

    public class AppearancesHolder
    {
        readonly SharedProps owner;
        Appearance appearance;
        internal AppearancesHolder(SharedProps owner) { this.owner = owner; Appearance = new Appearance(); }
        public Appearance Appearance
        {
            get { return appearance; }
            set { if (appearance != null) appearance.ImageChanged -= Changed; appearance = value ?? new Appearance(); appearance.ImageChanged += Changed; owner.Update(); }
        }
        void Changed(object sender, EventArgs e) { owner.Update(); }
    }

    /// <summary>What all instances of one tool share; changes show on every ToolStrip item of the tool.</summary>
    public class SharedProps
    {
        string caption = "", toolTip;
        bool visible = true, enabled = true;
        internal bool Checked;
        internal object Value;
        internal string Text = "";
        internal readonly List<ToolStripItem> Items = new List<ToolStripItem>();
        public string Caption { get { return caption; } set { caption = value ?? ""; Update(); } }
        public bool Visible { get { return visible; } set { visible = value; Update(); } }
        public bool Enabled { get { return enabled; } set { enabled = value; Update(); } }
        public string ToolTipText { get { return toolTip; } set { toolTip = value; Update(); } }
        public string Category { get; set; }
        public object Tag { get; set; }
        public string CustomizerCaption { get; set; }
        public Shortcut Shortcut { get; set; }
        public ToolDisplayStyle DisplayStyle { get; set; }
        public int Width { get; set; }
        public SharedProps() { AppearancesSmall = new AppearancesHolder(this); AppearancesLarge = new AppearancesHolder(this); }
        public AppearancesHolder AppearancesSmall { get; }
        public AppearancesHolder AppearancesLarge { get; }
        public Appearance Appearance { get; set; } = new Appearance();
        internal void Update()
        {
            Items.RemoveAll(i => i.IsDisposed);
            // Only an Image object shows here; an image given as an index into the manager's image
            // lists, which the library looks up, gives no image, since ImageListSmall and
            // ImageListLarge are only stored.
            var img = AppearancesSmall == null ? null : AppearancesSmall.Appearance.Image as Image ?? Appearance.Image as Image;
            foreach (var i in Items)
            {
                if (img != null && !(i is ToolStripControlHost)) i.Image = img;
                // Every update, including the one Hook makes right after creating an item, sets
                // the shared caption on each item, so InstanceProps.Caption doesn't show here,
                // whereas in the library an instance caption overrides the shared one on that
                // instance.
                if (!(i is ToolStripControlHost)) i.Text = caption;
                // InstanceProps.Visible is not read; only the shared visibility hides items, while
                // the library can hide a single instance.
                i.Available = visible;
                i.Enabled = enabled;
                i.ToolTipText = toolTip;
                var b = i as ToolStripButton; if (b != null) b.Checked = Checked;
                var m = i as ToolStripMenuItem; if (m != null && !m.HasDropDownItems) m.Checked = Checked;
            }
        }
    }

    public class InstanceProps
    {
        public bool IsFirstInGroup { get; set; }
        public int Width { get; set; }
        public string Caption { get; set; }
        public ToolDisplayStyle DisplayStyle { get; set; }
        public bool Visible { get; set; } = true;
    }

    public abstract class ToolBase
    {
        SharedProps own = new SharedProps();
        internal ToolsCollection Parent;
        protected ToolBase(string key) { Key = key; }
        public string Key { get; }
        public object Tag { get; set; }
        public InstanceProps InstanceProps { get; } = new InstanceProps();
        public SharedProps SharedPropsInternal { get { return own; } }
        public SharedProps SharedProps { get { return Root.own; } }
        public UltraToolbarsManager ToolbarsManager { get { return Parent == null ? null : Parent.Manager; } }
        public bool IsRootTool { get { var m = ToolbarsManager; return m != null && Parent == m.Tools; } }
        public bool EnabledResolved { get { return SharedProps.Enabled; } }
        /// <summary>The manager's tool of this key, which holds what instances share; this tool itself until there is one.</summary>
        internal ToolBase Root
        {
            get
            {
                var m = ToolbarsManager;
                if (m == null || Parent == m.Tools) return this;
                var r = m.Tools.Find(Key);
                return r ?? this;
            }
        }
        internal abstract ToolStripItem CreateItem(bool inMenu);

        /// <summary>Makes the item, joins it to the shared props and sends its click to the manager.</summary>
        protected ToolStripItem Hook(ToolStripItem item)
        {
            var sp = SharedProps;
            sp.Items.Add(item);
            if (!(item is ToolStripControlHost)) item.Text = string.IsNullOrEmpty(InstanceProps.Caption) ? sp.Caption : InstanceProps.Caption;
            item.Tag = this;
            sp.Update();
            var mi = item as ToolStripMenuItem;
            if (mi != null && sp.Shortcut != Shortcut.None) { try { mi.ShortcutKeys = (Keys)sp.Shortcut; } catch (ArgumentException) { } }
            return item;
        }
        /// <summary>Raised on the clicked tool and on the manager's tool of its key, before the manager's ToolClick.</summary>
        public event ToolClickEventHandler ToolClick;
        internal void RaiseClick()
        {
            var m = ToolbarsManager;
            if (m != null && !m.EventManager.AllEventsEnabled) return;
            var e = new ToolClickEventArgs(this);
            ToolClick?.Invoke(this, e);
            var r = Root;
            if (r != this) r.ToolClick?.Invoke(r, e);
            if (m != null) m.RaiseToolClick(this);
        }
    }

    public class ButtonTool : ToolBase
    {
        public ButtonTool(string key) : base(key) { }
        internal override ToolStripItem CreateItem(bool inMenu)
        {
            ToolStripItem i = inMenu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripButton();
            i.Click += (s, e) => RaiseClick();
            return Hook(i);
        }
    }

    /// <summary>A button that stays down (Checked); tools with one option set key are checked one at a time.</summary>
    public class StateButtonTool : ToolBase
    {
        public StateButtonTool(string key) : this(key, "") { }
        public StateButtonTool(string key, string optionSetKey) : base(key) { OptionSetKey = optionSetKey; }
        public string OptionSetKey { get; set; }
        public StateButtonMenuDisplayStyle MenuDisplayStyle { get; set; }
        public StateButtonToolbarDisplayStyle ToolbarDisplayStyle { get; set; }
        public bool Checked
        {
            get { return SharedProps.Checked; }
            set
            {
                if (SharedProps.Checked == value) return;
                SharedProps.Checked = value;
                SharedProps.Update();
                var m = ToolbarsManager;
                if (value && m != null && !string.IsNullOrEmpty(OptionSetKey))
                    foreach (var t in m.Tools.OfType<StateButtonTool>())
                        if (t.Key != Key && string.Equals(t.OptionSetKey, OptionSetKey, StringComparison.OrdinalIgnoreCase)) t.Checked = false;
            }
        }
        internal override ToolStripItem CreateItem(bool inMenu)
        {
            ToolStripItem i = inMenu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripButton();
            i.Click += (s, e) => { Checked = string.IsNullOrEmpty(OptionSetKey) ? !Checked : true; RaiseClick(); };
            return Hook(i);
        }
    }

    /// <summary>A menu: a drop-down button on a toolbar, a menu item elsewhere; its items are made again each time it opens.</summary>
    public class PopupMenuTool : ToolBase
    {
        readonly ToolsCollection tools;
        public PopupMenuTool(string key) : base(key) { tools = new ToolsCollection(this); }
        public ToolsCollection Tools { get { return ((PopupMenuTool)Root).tools; } }
        public ToolsCollection NonInheritedTools { get { return Tools; } }
        /// <summary>
        /// AllowTearaway and Settings are only stored; a menu here can't be torn off into a
        /// floating toolbar as in the library.
        /// </summary>
        public DefaultableBoolean AllowTearaway { get; set; }
        public ToolbarSettings Settings { get; } = new ToolbarSettings();
        internal override ToolStripItem CreateItem(bool inMenu)
        {
            ToolStripDropDownItem i = inMenu ? (ToolStripDropDownItem)new ToolStripMenuItem() : new ToolStripDropDownButton();
            Fill(i.DropDownItems);
            i.DropDownOpening += (s, e) =>
            {
                var m = ToolbarsManager;
                if (m != null && m.RaiseBeforeDropdown(this)) return;
                Fill(i.DropDownItems);
            };
            i.DropDownClosed += (s, e) => { var m = ToolbarsManager; if (m != null) m.RaiseAfterCloseup(this); };
            return Hook(i);
        }
        internal void Fill(ToolStripItemCollection items)
        {
            items.Clear();
            foreach (var t in Tools)
            {
                if (t.InstanceProps.IsFirstInGroup && items.Count > 0) items.Add(new ToolStripSeparator());
                items.Add(t.CreateItem(true));
            }
        }
    }

    /// <summary>A text box on a toolbar; its own events are raised on the tool the user types in and on the manager's tool.</summary>
    public class TextBoxTool : ToolBase
    {
        public TextBoxTool(string key) : base(key) { }
        public string Text { get { return SharedProps.Text; } set { SetText(value, null); } }
        public Appearance EditAppearance { get; set; } = new Appearance();
        ToolStripTextBox Box { get { return SharedProps.Items.OfType<ToolStripTextBox>().FirstOrDefault(b => !b.IsDisposed && b.Owner != null && b.Owner.Visible) ?? SharedProps.Items.OfType<ToolStripTextBox>().FirstOrDefault(); } }
        public bool IsActiveTool { get { var b = Box; return b != null && b.Focused; } set { var b = Box; if (value && b != null) b.Focus(); } }
        public bool IsInEditMode { get { return IsActiveTool; } set { IsActiveTool = value; } }
        public int SelectionStart { get { var b = Box; return b == null ? 0 : b.SelectionStart; } set { var b = Box; if (b != null) b.SelectionStart = value; } }
        public int SelectionLength { get { var b = Box; return b == null ? 0 : b.SelectionLength; } set { var b = Box; if (b != null) b.SelectionLength = value; } }
        public int WidthResolved { get { var b = Box; return b != null ? b.Width : InstanceProps.Width > 0 ? InstanceProps.Width : SharedProps.Width > 0 ? SharedProps.Width : 100; } }

        public event CancelableToolEventHandler BeforeToolActivate;
        public event AfterToolEnterEditModeEventHandler AfterToolEnterEditMode;
        public event BeforeToolExitEditModeEventHandler BeforeToolExitEditMode;
        public event AfterToolExitEditModeEventHandler AfterToolExitEditMode;
        public event ToolEventHandler AfterToolDeactivate;
        public event ToolKeyEventHandler ToolKeyDown;
        public event ToolKeyEventHandler ToolKeyUp;
        public event ToolKeyPressEventHandler ToolKeyPress;
        public event ToolEventHandler ToolValueChanged;

        void SetText(string value, ToolStripTextBox from)
        {
            SharedProps.Text = value ?? "";
            foreach (var b in SharedProps.Items.OfType<ToolStripTextBox>()) if (b != from && b.Text != SharedProps.Text) b.Text = SharedProps.Text;
        }
        /// <summary>The tools that hear this box's events: this one and the manager's tool of its key.</summary>
        IEnumerable<TextBoxTool> Listeners { get { var r = Root as TextBoxTool; return r == null || r == this ? new[] { this } : new[] { this, r }; } }
        bool EventsOn { get { var m = ToolbarsManager; return m == null || m.EventManager.AllEventsEnabled; } }

        internal override ToolStripItem CreateItem(bool inMenu)
        {
            var b = new ToolStripTextBox { Text = Text };
            int w = InstanceProps.Width > 0 ? InstanceProps.Width : SharedProps.Width;
            if (w > 0) b.Size = new Size(w, b.Height);
            b.Enter += (s, e) =>
            {
                if (!EventsOn) return;
                // The Cancel flag of BeforeToolActivate is not read here, so a handler can't stop
                // the box from taking focus as it can in the library.
                foreach (var t in Listeners) { var a = new CancelableToolEventArgs(this); t.BeforeToolActivate?.Invoke(t, a); }
                var m = ToolbarsManager; if (m != null) m.RaiseBeforeToolActivate(this);
                foreach (var t in Listeners) t.AfterToolEnterEditMode?.Invoke(t, new AfterToolEnterEditModeEventArgs(this));
            };
            b.Leave += (s, e) =>
            {
                if (!EventsOn) return;
                // BeforeToolExitEditMode can't keep the box in edit mode either: its Cancel is not
                // read, and the after-events follow at once.
                foreach (var t in Listeners) { t.BeforeToolExitEditMode?.Invoke(t, new BeforeToolExitEditModeEventArgs(this)); t.AfterToolExitEditMode?.Invoke(t, new AfterToolExitEditModeEventArgs(this)); t.AfterToolDeactivate?.Invoke(t, new ToolEventArgs(this)); }
            };
            b.TextChanged += (s, e) =>
            {
                if (SharedProps.Text == b.Text) return;
                SetText(b.Text, b);
                if (!EventsOn) return;
                foreach (var t in Listeners) t.ToolValueChanged?.Invoke(t, new ToolEventArgs(this));
                var m = ToolbarsManager; if (m != null) m.RaiseToolValueChanged(this);
            };
            b.KeyDown += (s, e) =>
            {
                if (!EventsOn) return;
                var a = new ToolKeyEventArgs(this, e.KeyData);
                foreach (var t in Listeners) t.ToolKeyDown?.Invoke(t, a);
                var m = ToolbarsManager; if (m != null) m.RaiseToolKeyDown(this, a);
                e.Handled = a.Handled; e.SuppressKeyPress = a.SuppressKeyPress;
            };
            b.KeyUp += (s, e) =>
            {
                if (!EventsOn) return;
                var a = new ToolKeyEventArgs(this, e.KeyData);
                foreach (var t in Listeners) t.ToolKeyUp?.Invoke(t, a);
                e.Handled = a.Handled;
            };
            b.KeyPress += (s, e) =>
            {
                if (!EventsOn) return;
                var a = new ToolKeyPressEventArgs(this, e.KeyChar);
                foreach (var t in Listeners) t.ToolKeyPress?.Invoke(t, a);
                var m = ToolbarsManager; if (m != null) m.RaiseToolKeyPress(this, a);
                e.Handled = a.Handled;
            };
            return Hook(b);
        }
    }

    /// <summary>A drop-down list on a toolbar; its items are its ValueList's, Value the picked item's value.</summary>
    public class ComboBoxTool : ToolBase
    {
        ValueList valueList;
        public ComboBoxTool(string key) : base(key) { }
        public ValueList ValueList { get { var r = (ComboBoxTool)Root; return r.valueList ?? (r.valueList = new ValueList()); } set { ((ComboBoxTool)Root).valueList = value; } }
        public Appearance EditAppearance { get; set; } = new Appearance();
        /// <summary>
        /// DropDownStyle is only stored: the ToolStripComboBox keeps its default DropDown style, so
        /// the user can type any text even where the library would allow only the list's items.
        /// </summary>
        public DropDownStyle DropDownStyle { get; set; }
        public int SelectedIndex
        {
            get { var l = ValueList.ValueListItems; var v = SharedProps.Value; for (int i = 0; i < l.Count; i++) if (Equals(l[i].DataValue, v)) return i; return -1; }
            set { var l = ValueList.ValueListItems; Value = value >= 0 && value < l.Count ? l[value].DataValue : null; }
        }
        public object SelectedItem { get { int i = SelectedIndex; return i < 0 ? null : ValueList.ValueListItems[i]; } }
        public object Value
        {
            get { return SharedProps.Value; }
            set
            {
                SharedProps.Value = value;
                var item = ValueList.FindByDataValue(value);
                SharedProps.Text = item != null ? item.DisplayText : Convert.ToString(value);
                foreach (var c in SharedProps.Items.OfType<ToolStripComboBox>()) c.Text = SharedProps.Text;
            }
        }
        public string Text { get { return SharedProps.Text; } set { var i = ValueList.ValueListItems.FirstOrDefault(x => string.Equals(x.DisplayText, value, StringComparison.OrdinalIgnoreCase)); Value = i != null ? i.DataValue : value; } }
        internal override ToolStripItem CreateItem(bool inMenu)
        {
            var c = new ToolStripComboBox();
            c.Items.AddRange(ValueList.ValueListItems.Cast<object>().ToArray());
            int w = InstanceProps.Width > 0 ? InstanceProps.Width : SharedProps.Width;
            if (w > 0) c.Size = new Size(w, c.Height);
            c.Text = SharedProps.Text;
            // The box's own change: Mono raises the item's TextChanged before the box holds a text the code
            // sets, which read as the user's pick (and undid it).
            c.ComboBox.TextChanged += (s, e) =>
            {
                if (c.Text == SharedProps.Text) return;
                Text = c.Text;
                var m = ToolbarsManager; if (m != null) m.RaiseToolValueChanged(this);
            };
            return Hook(c);
        }
    }

    /// <summary>A list of the installed font names on a toolbar.</summary>
    public class FontListTool : ToolBase
    {
        public FontListTool(string key) : base(key) { }
        public Appearance EditAppearance { get; set; } = new Appearance();
        public string Text { get { return SharedProps.Text; } set { SharedProps.Text = value ?? ""; foreach (var c in SharedProps.Items.OfType<ToolStripComboBox>()) c.Text = SharedProps.Text; } }
        public object Value { get { return Text; } set { Text = Convert.ToString(value); } }
        internal override ToolStripItem CreateItem(bool inMenu)
        {
            var c = new ToolStripComboBox { Size = new Size(InstanceProps.Width > 0 ? InstanceProps.Width : 140, 21) };
            c.Items.AddRange(FontFamily.Families.Select(f => (object)f.Name).ToArray());
            c.Text = Text;
            c.ComboBox.TextChanged += (s, e) =>
            {
                if (c.Text == SharedProps.Text) return;
                Text = c.Text;
                var m = ToolbarsManager; if (m != null) m.RaiseToolValueChanged(this);
            };
            return Hook(c);
        }
    }

    public class LabelTool : ToolBase
    {
        public LabelTool(string key) : base(key) { }
        internal override ToolStripItem CreateItem(bool inMenu) { return Hook(new ToolStripLabel()); }
    }

    // ---------------------------------------------------------------- collections and toolbars

    /// <summary>Tools of a toolbar, a menu or the manager; lookup by key ignores letter case.</summary>
    public class ToolsCollection : IEnumerable<ToolBase>
    {
        readonly List<ToolBase> list = new List<ToolBase>();
        readonly object owner;
        internal ToolsCollection(object owner) { this.owner = owner; }
        internal UltraToolbarsManager Manager
        {
            get
            {
                if (owner is UltraToolbarsManager) return (UltraToolbarsManager)owner;
                if (owner is UltraToolbar) return ((UltraToolbar)owner).Manager;
                if (owner is ToolBase) return ((ToolBase)owner).ToolbarsManager;
                return null;
            }
        }
        internal ToolBase Find(string key) { return list.Find(t => string.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase)); }
        public int Count { get { return list.Count; } }
        public ToolBase this[int index] { get { return list[index]; } }
        public ToolBase this[string key]
        {
            get { var t = Find(key); if (t == null) throw new ArgumentException("Key not found: " + key, "key"); return t; }
        }
        public bool Exists(string key) { return Find(key) != null; }
        public int IndexOf(ToolBase tool) { return list.IndexOf(tool); }
        public int IndexOf(string key) { return list.IndexOf(Find(key)); }
        public int Add(ToolBase tool) { Insert(list.Count, tool); return list.Count - 1; }
        public void AddRange(ToolBase[] tools) { foreach (var t in tools) { t.Parent = this; list.Add(t); } Changed(); }
        public void Insert(int index, ToolBase tool) { tool.Parent = this; list.Insert(index, tool); Changed(); }
        /// <summary>Places an instance of the manager's tool of this key here.</summary>
        public ToolBase AddTool(string key) { return InsertTool(list.Count, key); }
        public ToolBase InsertTool(int index, string key)
        {
            var m = Manager;
            var root = m == null ? null : m.Tools.Find(key);
            if (root == null) throw new ArgumentException("Key not found: " + key, "key");
            var t = root.GetType() == typeof(StateButtonTool) ? new StateButtonTool(root.Key, ((StateButtonTool)root).OptionSetKey)
                : (ToolBase)Activator.CreateInstance(root.GetType(), root.Key);
            Insert(index, t);
            return t;
        }
        public void AddToolRange(string[] keys) { foreach (var k in keys) AddTool(k); }
        /// <summary>Removing a tool from the manager removes it, by key, from every toolbar and menu too.</summary>
        public void Remove(ToolBase tool)
        {
            var m = owner as UltraToolbarsManager;
            if (m == null) { list.Remove(tool); Changed(); return; }
            var seen = new HashSet<ToolsCollection>();
            Purge(tool.Key, seen);
            foreach (var tb in m.Toolbars) tb.Tools.Purge(tool.Key, seen);
            Changed();
        }
        void Purge(string key, HashSet<ToolsCollection> seen)
        {
            if (!seen.Add(this)) return;
            list.RemoveAll(t => string.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase));
            foreach (var p in list.OfType<PopupMenuTool>().ToList()) p.Tools.Purge(key, seen);
        }
        public void RemoveAt(int index) { list.RemoveAt(index); Changed(); }
        public void Clear() { list.Clear(); Changed(); }
        void Changed() { var m = Manager; if (m != null) m.ToolsChanged(owner); }
        public IEnumerator<ToolBase> GetEnumerator() { return list.ToList().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>
    /// Of these settings only the manager's ToolDisplayStyle has an effect, in Build; a toolbar's
    /// or menu's own Settings and the Allow options change nothing, unlike the library.
    /// </summary>
    public class ToolbarSettings
    {
        public DefaultableBoolean AllowCustomize { get; set; }
        public DefaultableBoolean AllowDockBottom { get; set; }
        public DefaultableBoolean AllowDockLeft { get; set; }
        public DefaultableBoolean AllowDockRight { get; set; }
        public DefaultableBoolean AllowDockTop { get; set; }
        public DefaultableBoolean AllowFloating { get; set; }
        public DefaultableBoolean AllowHiding { get; set; }
        public DefaultableBoolean FillEntireRow { get; set; }
        public DefaultableBoolean UseLargeImages { get; set; }
        public TextPlacement CaptionPlacement { get; set; }
        public ToolDisplayStyle ToolDisplayStyle { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
    }

    /// <summary>One toolbar: a ToolStrip (a MenuStrip for the main menu bar) in the dock area of its position.</summary>
    public class UltraToolbar
    {
        DockedPosition position;
        bool visible = true;
        internal UltraToolbarsManager Manager;
        internal ToolStrip Strip;
        public UltraToolbar(string key) { Key = key; NonInheritedTools = new ToolsCollection(this); }
        public string Key { get; }
        public string Text { get; set; }
        public ToolsCollection NonInheritedTools { get; }
        public ToolsCollection Tools { get { return NonInheritedTools; } }
        public ToolbarSettings Settings { get; } = new ToolbarSettings();
        public bool IsMainMenuBar { get; set; }
        /// <summary>
        /// DockedRow and DockedColumn only order the strips in Arrange; every toolbar takes a full
        /// row or column of its own, whereas the library places toolbars of one row side by side by
        /// column.
        /// </summary>
        public int DockedColumn { get; set; }
        public int DockedRow { get; set; }
        /// <summary>
        /// FloatingSize is not used, and a floating toolbar is a child of the container kept inside
        /// its client area (see Arrange), not a window of its own that can leave the form as in the
        /// library.
        /// </summary>
        public Size FloatingSize { get; set; }
        Point floating;
        /// <summary>Where a floating toolbar stands, in screen coordinates.</summary>
        public Point FloatingLocation { get { return floating; } set { floating = value; if (Manager != null) Manager.Arrange(); } }
        public bool ShowInToolbarList { get; set; } = true;
        public DockedPosition DockedPosition { get { return position; } set { position = value; if (Manager != null) Manager.Arrange(); } }
        public bool Visible { get { return visible; } set { visible = value; if (Strip != null) Strip.Visible = value; if (Manager != null) Manager.Arrange(); } }
        public int Index { get { return Manager == null ? -1 : Manager.Toolbars.IndexOf(this); } }
        public UltraToolbarsManager ToolbarsManager { get { return Manager; } }
        public int Height { get { return Strip == null ? 0 : Strip.Height; } }
    }

    /// <summary>The main menu bar: a toolbar shown as a MenuStrip.</summary>
    public class MenuBarToolbar : UltraToolbar
    {
        public MenuBarToolbar(string key) : base(key) { IsMainMenuBar = true; }
    }

    public class UltraToolbarsCollection : IEnumerable<UltraToolbar>
    {
        readonly UltraToolbarsManager manager;
        readonly List<UltraToolbar> list = new List<UltraToolbar>();
        internal UltraToolbarsCollection(UltraToolbarsManager m) { manager = m; }
        public int Count { get { return list.Count; } }
        public UltraToolbar this[int index] { get { return list[index]; } }
        public UltraToolbar this[string key]
        {
            get { var t = list.Find(x => string.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase)); if (t == null) throw new ArgumentException("Key not found: " + key, "key"); return t; }
        }
        public bool Exists(string key) { return list.Exists(x => string.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase)); }
        public int IndexOf(UltraToolbar t) { return list.IndexOf(t); }
        public void AddRange(UltraToolbar[] toolbars) { foreach (var t in toolbars) { t.Manager = manager; list.Add(t); } manager.ToolsChanged(this); }
        public UltraToolbar Add(string key) { var t = new UltraToolbar(key) { Manager = manager }; list.Add(t); manager.ToolsChanged(this); return t; }
        public IEnumerator<UltraToolbar> GetEnumerator() { return list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return list.GetEnumerator(); }
    }

    // ---------------------------------------------------------------- event arguments

    public class ToolEventArgs : EventArgs
    {
        public ToolEventArgs(ToolBase tool) { Tool = tool; }
        public ToolBase Tool { get; }
    }
    public class ToolClickEventArgs : ToolEventArgs
    {
        public ToolClickEventArgs(ToolBase tool) : base(tool) { }
        public ToolClickEventArgs(ToolBase tool, object listToolItem) : base(tool) { ListToolItem = listToolItem; }
        public object ListToolItem { get; }
    }
    public class CancelableToolEventArgs : ToolEventArgs
    {
        public CancelableToolEventArgs(ToolBase tool) : base(tool) { }
        public bool Cancel { get; set; }
    }
    public class BeforeToolDropdownEventArgs : CancelableToolEventArgs { public BeforeToolDropdownEventArgs(ToolBase tool) : base(tool) { } }
    public class ToolDropdownEventArgs : ToolEventArgs { public ToolDropdownEventArgs(ToolBase tool) : base(tool) { } }
    public class AfterToolEnterEditModeEventArgs : ToolEventArgs { public AfterToolEnterEditModeEventArgs(ToolBase tool) : base(tool) { } }
    public class AfterToolExitEditModeEventArgs : ToolEventArgs { public AfterToolExitEditModeEventArgs(ToolBase tool) : base(tool) { } }
    public class BeforeToolExitEditModeEventArgs : CancelableToolEventArgs { public BeforeToolExitEditModeEventArgs(ToolBase tool) : base(tool) { } }
    public class ToolKeyEventArgs : KeyEventArgs
    {
        public ToolKeyEventArgs(ToolBase tool, Keys keyData) : base(keyData) { Tool = tool; }
        public ToolBase Tool { get; }
    }
    public class ToolKeyPressEventArgs : KeyPressEventArgs
    {
        public ToolKeyPressEventArgs(ToolBase tool, char keyChar) : base(keyChar) { Tool = tool; }
        public ToolBase Tool { get; }
    }

    public delegate void ToolClickEventHandler(object sender, ToolClickEventArgs e);
    public delegate void ToolEventHandler(object sender, ToolEventArgs e);
    public delegate void BeforeToolDropdownEventHandler(object sender, BeforeToolDropdownEventArgs e);
    public delegate void ToolDropdownEventHandler(object sender, ToolDropdownEventArgs e);
    public delegate void ToolKeyEventHandler(object sender, ToolKeyEventArgs e);
    public delegate void ToolKeyPressEventHandler(object sender, ToolKeyPressEventArgs e);
    public delegate void CancelableToolEventHandler(object sender, CancelableToolEventArgs e);
    public delegate void AfterToolEnterEditModeEventHandler(object sender, AfterToolEnterEditModeEventArgs e);
    public delegate void AfterToolExitEditModeEventHandler(object sender, AfterToolExitEditModeEventArgs e);
    public delegate void BeforeToolExitEditModeEventHandler(object sender, BeforeToolExitEditModeEventArgs e);

    /// <summary>Switches the manager's events off while the code changes its tools.</summary>
    public class ToolbarsEventManager
    {
        public bool AllEventsEnabled { get; set; } = true;
    }

    // ---------------------------------------------------------------- the manager and its dock areas

    /// <summary>Where a manager's toolbars of one docked position go: a strip of ToolStrips along that side.</summary>
    public class UltraToolbarsDockArea : Control
    {
        DockedPosition position;
        public AlphaBlendMode AlphaBlendMode { get; set; }
        UltraToolbarsManager manager;
        public DockedPosition DockedPosition
        {
            get { return position; }
            set
            {
                position = value;
                Dock = value == DockedPosition.Bottom ? DockStyle.Bottom : value == DockedPosition.Left ? DockStyle.Left : value == DockedPosition.Right ? DockStyle.Right : DockStyle.Top;
                if (manager != null) manager.Arrange();
            }
        }
        public UltraToolbarsManager ToolbarsManager
        {
            get { return manager; }
            set { manager = value; if (value != null) { value.Areas.Add(this); DockedPosition = position; } }
        }
        internal void Fit()
        {
            bool vertical = position == DockedPosition.Left || position == DockedPosition.Right;
            int size = 0;
            foreach (Control c in Controls)
            {
                var tb = c.Tag as UltraToolbar;
                if (tb == null || tb.Visible) size += vertical ? c.PreferredSize.Width : c.PreferredSize.Height;
            }
            if (vertical) Width = size; else Height = size;
            Visible = size > 0;
        }
    }

    /// <summary>Shows its toolbars on DockWithinContainer (in its dock areas) and raises the tool events.</summary>
    public class UltraToolbarsManager : Component, ISupportInitialize
    {
        bool initializing, built;
        Control container;
        internal readonly List<UltraToolbarsDockArea> Areas = new List<UltraToolbarsDockArea>();
        readonly Dictionary<Control, string> contextMenus = new Dictionary<Control, string>();
        readonly List<ContextMenuStrip> menus = new List<ContextMenuStrip>();
        protected override void Dispose(bool disposing) { if (disposing) foreach (var m in menus) m.Dispose(); base.Dispose(disposing); }

        public UltraToolbarsManager() { Tools = new ToolsCollection(this); Toolbars = new UltraToolbarsCollection(this); }
        public UltraToolbarsManager(IContainer container) : this() { if (container != null) container.Add(this); }

        public ToolsCollection Tools { get; }
        public UltraToolbarsCollection Toolbars { get; }
        public ToolbarSettings ToolbarSettings { get; } = new ToolbarSettings();
        public Control DockWithinContainer { get { return container; } set { container = value; if (!initializing) Build(); } }
        public Type DockWithinContainerBaseType { get; set; }
        public int DesignerFlags { get; set; }
        public Size ImageSizeSmall { get; set; }
        public Size ImageSizeLarge { get; set; }
        public bool MdiMergeable { get; set; }
        public int ShowFullMenusDelay { get; set; }
        public ToolbarStyle Style { get; set; }
        /// <summary>
        /// LockToolbars, ShowQuickCustomizeButton, RuntimeCustomizationOptions, MdiMergeable and
        /// the style and appearance properties are only stored; no customizing, merging or styling
        /// happens in this stub.
        /// </summary>
        public bool LockToolbars { get; set; }
        public bool ShowQuickCustomizeButton { get; set; }
        public bool ShowShortcutsInToolTips { get; set; }
        public RuntimeCustomizationOptions RuntimeCustomizationOptions { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public object ImageListSmall { get; set; }
        public object ImageListLarge { get; set; }
        public AlphaBlendMode AlphaBlendMode { get; set; }
        public int FloatingToolbarFadeDelay { get; set; }
        public ToolbarsEventManager EventManager { get; } = new ToolbarsEventManager();
        /// <summary>
        /// BeginUpdate and EndUpdate do nothing in this stub, while the library defers its updates
        /// between them; here only BeginInit and EndInit hold back Build.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }

        public event ToolClickEventHandler ToolClick;
        public event BeforeToolDropdownEventHandler BeforeToolDropdown;
        public event ToolDropdownEventHandler AfterToolCloseup;
        public event ToolEventHandler ToolValueChanged;
        public event ToolKeyEventHandler ToolKeyDown;
        public event ToolKeyPressEventHandler ToolKeyPress;
        public event CancelableToolEventHandler BeforeToolActivate;

        public void BeginInit() { initializing = true; }
        public void EndInit() { initializing = false; Build(); }

        bool On { get { return EventManager.AllEventsEnabled; } }
        internal void RaiseToolClick(ToolBase tool) { if (On) ToolClick?.Invoke(this, new ToolClickEventArgs(tool)); }
        internal bool RaiseBeforeDropdown(ToolBase tool) { var e = new BeforeToolDropdownEventArgs(tool); if (On) BeforeToolDropdown?.Invoke(this, e); return e.Cancel; }
        internal void RaiseAfterCloseup(ToolBase tool) { if (On) AfterToolCloseup?.Invoke(this, new ToolDropdownEventArgs(tool)); }
        internal void RaiseToolValueChanged(ToolBase tool) { if (On) ToolValueChanged?.Invoke(this, new ToolEventArgs(tool)); }
        internal void RaiseBeforeToolActivate(ToolBase tool) { if (On) BeforeToolActivate?.Invoke(this, new CancelableToolEventArgs(tool)); }
        internal void RaiseToolKeyDown(ToolBase tool, ToolKeyEventArgs a) { if (On) ToolKeyDown?.Invoke(this, a); }
        internal void RaiseToolKeyPress(ToolBase tool, ToolKeyPressEventArgs a) { if (On) ToolKeyPress?.Invoke(this, a); }

        internal void ToolsChanged(object owner) { if (built && !initializing) Build(); }

        /// <summary>Makes every toolbar's ToolStrip again and places them.</summary>
        void Build()
        {
            if (container == null) return;
            built = true;
            foreach (var tb in Toolbars)
            {
                if (tb.Strip == null)
                {
                    tb.Strip = tb.IsMainMenuBar ? new MenuStrip() : new ToolStrip();
                    // Grips are hidden, so the user can't drag a toolbar to another position or
                    // row, which the library allows unless the toolbars are locked.
                    tb.Strip.GripStyle = ToolStripGripStyle.Hidden;
                    tb.Strip.Name = tb.Key;
                    tb.Strip.Tag = tb;
                }
                var items = tb.Strip.Items;
                items.Clear();
                foreach (var t in tb.Tools)
                {
                    if (t.InstanceProps.IsFirstInGroup && items.Count > 0) items.Add(new ToolStripSeparator());
                    var i = t.CreateItem(tb.IsMainMenuBar);
                    if (!tb.IsMainMenuBar && t is ButtonTool && ToolbarSettings.ToolDisplayStyle == ToolDisplayStyle.ImageAndText) i.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText;
                    items.Add(i);
                }
                tb.Strip.Visible = tb.Visible;
                tb.Strip.ContextMenuStrip = ToolbarsList();
            }
            foreach (var c in contextMenus.ToList()) SetContextMenuUltra(c.Key, c.Value);
            Arrange();
        }

        /// <summary>The toolbars' own right-click menu: the toolbars of the list, ticked when shown; a click shows or hides one.</summary>
        ContextMenuStrip ToolbarsList()
        {
            var cm = new ContextMenuStrip();
            menus.Add(cm);
            cm.Opening += (s, e) =>
            {
                cm.Items.Clear();
                foreach (var t in Toolbars.Where(t => t.ShowInToolbarList && !t.IsMainMenuBar).ToList())
                    cm.Items.Add(new ToolStripMenuItem(t.Text ?? t.Key, null, (o, a) => t.Visible = !t.Visible) { Checked = t.Visible });
                e.Cancel = cm.Items.Count == 0;
            };
            return cm;
        }

        /// <summary>Puts each toolbar's ToolStrip in the dock area of its position (or straight on the container).</summary>
        internal void Arrange()
        {
            if (!built || container == null) return;
            foreach (var tb in Toolbars.OrderByDescending(t => t.DockedRow).ThenByDescending(t => t.DockedColumn))
            {
                if (tb.Strip == null) continue;
                if (tb.DockedPosition == DockedPosition.Floating)
                {
                    // A floating toolbar stands over the container at its floating location (kept inside it).
                    tb.Strip.Dock = DockStyle.None;
                    if (tb.Strip.Parent != container) container.Controls.Add(tb.Strip);
                    var at = container.IsHandleCreated ? container.PointToClient(tb.FloatingLocation) : tb.FloatingLocation;
                    tb.Strip.Location = new Point(Math.Max(0, Math.Min(at.X, container.ClientSize.Width - tb.Strip.Width)), Math.Max(0, Math.Min(at.Y, container.ClientSize.Height - tb.Strip.Height)));
                    tb.Strip.BringToFront();
                    continue;
                }
                var pos = tb.DockedPosition;
                var area = Areas.FirstOrDefault(a => a.DockedPosition == pos && !a.IsDisposed);
                bool vertical = pos == DockedPosition.Left || pos == DockedPosition.Right;
                tb.Strip.LayoutStyle = vertical ? ToolStripLayoutStyle.VerticalStackWithOverflow : ToolStripLayoutStyle.HorizontalStackWithOverflow;
                if (area != null)
                {
                    tb.Strip.Dock = vertical ? DockStyle.Left : DockStyle.Top;
                    if (tb.Strip.Parent != area) area.Controls.Add(tb.Strip);
                }
                else
                {
                    tb.Strip.Dock = pos == DockedPosition.Bottom ? DockStyle.Bottom : pos == DockedPosition.Left ? DockStyle.Left : pos == DockedPosition.Right ? DockStyle.Right : DockStyle.Top;
                    if (tb.Strip.Parent != container) { container.Controls.Add(tb.Strip); container.Controls.SetChildIndex(tb.Strip, container.Controls.Count - 1); }
                }
            }
            foreach (var a in Areas) a.Fit();
        }

        /// <summary>Gives the control a context menu made from the popup menu tool of this key.</summary>
        public void SetContextMenuUltra(Control control, string key)
        {
            contextMenus[control] = key;
            if (string.IsNullOrEmpty(key)) { control.ContextMenuStrip = null; return; }
            var cm = control.ContextMenuStrip;
            if (cm == null || !(cm.Tag is string))
            {
                cm = new ContextMenuStrip { Tag = key };
                cm.Opening += (s, e) =>
                {
                    var p = Tools.Find((string)cm.Tag) as PopupMenuTool;
                    if (p == null || RaiseBeforeDropdown(p)) { e.Cancel = true; return; }
                    p.Fill(cm.Items);
                    e.Cancel = cm.Items.Count == 0;
                };
                control.ContextMenuStrip = cm;
                menus.Add(cm);
            }
            cm.Tag = key;
            var pm = Tools.Find(key) as PopupMenuTool;
            if (pm != null) pm.Fill(cm.Items);
        }
        public string GetContextMenuUltra(Control control) { string k; return contextMenus.TryGetValue(control, out k) ? k : null; }

        /// <summary>Shows the popup menu tool of this key at the mouse.</summary>
        public void ShowPopup(string key) { ShowPopup(key, Cursor.Position); }
        public void ShowPopup(string key, Point screenPoint)
        {
            var p = Tools[key] as PopupMenuTool;
            if (p == null || RaiseBeforeDropdown(p)) return;
            var cm = new ContextMenuStrip();
            p.Fill(cm.Items);
            cm.Closed += (s, e) => cm.BeginInvoke(new Action(cm.Dispose));
            cm.Show(screenPoint);
        }
    }
}
