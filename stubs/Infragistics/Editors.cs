// Stand-in for the Infragistics WinForms controls, which no registry serves (README.md, "Stand-ins").
// Infragistics.Win.UltraWinEditors and UltraWinMaskedEdit: editors on their nearest WinForms control
// (DateTimePicker, ComboBox, TextBox). Appearance and style values are only held.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    public class EditorButton
    {
        public EditorButton() { }
        public EditorButton(string key) { Key = key; }
        public string Key { get; set; }
        public string Text { get; set; }
        public object Tag { get; set; }
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public Appearance Appearance { get; set; } = new Appearance();
    }

    /// <summary>A button that drops down a control (Control) under its editor.</summary>
    public class DropDownEditorButton : EditorButton
    {
        public DropDownEditorButton() { }
        public DropDownEditorButton(string key) : base(key) { }
        public Control Control { get; set; }
        public Size PreferredDropDownSize { get; set; }
    }

    public class EditorButtonsCollection : List<EditorButton>
    {
        internal event EventHandler Changed;
        public new void Add(EditorButton b) { base.Add(b); Changed?.Invoke(this, EventArgs.Empty); }
        public EditorButton this[string key] { get { return Find(b => string.Equals(b.Key, key, StringComparison.OrdinalIgnoreCase)); } }
    }

    public class EditorButtonEventArgs : EventArgs
    {
        public EditorButtonEventArgs(EditorButton button, object context) { Button = button; Context = context; }
        public EditorButton Button { get; }
        public object Context { get; }
    }
    public class BeforeEditorButtonDropDownEventArgs : CancelEventArgs
    {
        public BeforeEditorButtonDropDownEventArgs(DropDownEditorButton button, object context) { Button = button; Context = context; }
        public DropDownEditorButton Button { get; }
        public object Context { get; }
    }
    public delegate void EditorButtonEventHandler(object sender, EditorButtonEventArgs e);
    public delegate void BeforeEditorButtonDropDownEventHandler(object sender, BeforeEditorButtonDropDownEventArgs e);

    /// <summary>A date editor on a DateTimePicker whose Value may also be empty (Nothing), which shows blank.</summary>
    public class UltraDateTimeEditor : DateTimePicker, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        object value;
        bool setting;
        string format;
        public UltraDateTimeEditor() { Format = DateTimePickerFormat.Short; value = base.Value; }
        public Appearance Appearance { get; set; } = new Appearance();
        public EmbeddableElementDisplayStyle DisplayStyle { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }
        public string FormatString { get { return format; } set { format = value; ShowValue(); } }

        /// <summary>The date, or Nothing when empty; a string is read as a date.</summary>
        public new object Value
        {
            get { return value; }
            set
            {
                DateTime d;
                object v = value is DBNull ? null : value is string ? (DateTime.TryParse((string)value, out d) ? (object)d : null) : value == null ? null : (object)Convert.ToDateTime(value);
                bool changed = !Equals(v, this.value);
                this.value = v;
                setting = true;
                try { if (v != null) base.Value = Clamp((DateTime)v); } finally { setting = false; }
                ShowValue();
                if (changed) base.OnValueChanged(EventArgs.Empty);
            }
        }
        public DateTime DateTime { get { return value == null ? DateTime.Today : (DateTime)value; } set { Value = value; } }
        public override string Text { get { return value == null ? "" : base.Text; } set { Value = string.IsNullOrEmpty(value) ? null : value; } }
        /// <summary>
        /// Selects nothing here, unlike the Infragistics date editor, whose SelectAll selects the
        /// text in its edit area.
        /// </summary>
        public void SelectAll() { }
        DateTime Clamp(DateTime d) { return d < MinDate ? MinDate : d > MaxDate ? MaxDate : d; }
        void ShowValue()
        {
            Format = DateTimePickerFormat.Custom;
            CustomFormat = value == null ? " " : string.IsNullOrEmpty(format) ? System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern : format;
        }
        protected override void OnValueChanged(EventArgs e)
        {
            if (setting) return;
            value = base.Value;
            ShowValue();
            base.OnValueChanged(e);
        }
    }

    /// <summary>A combo editor on a ComboBox: its items are value/text pairs, Value is the picked item's value.</summary>
    public class UltraComboEditor : ComboBox, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        public UltraComboEditor()
        {
            Items = new ValueListItemsCollection();
            Items.Changed += (s, e) => { var v = Value; base.Items.Clear(); base.Items.AddRange(Items.Cast<object>().ToArray()); if (v != null) Value = v; };
            base.DropDownStyle = ComboBoxStyle.DropDown;
        }
        public new ValueListItemsCollection Items { get; }
        public Appearance Appearance { get; set; } = new Appearance();
        public EmbeddableElementDisplayStyle DisplayStyle { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }
        /// <summary>
        /// AutoComplete is only held: typing fills in nothing here, unlike the Infragistics combo
        /// editor, which completes the typed text from a matching item.
        /// </summary>
        public bool AutoComplete { get; set; }
        public event EventHandler ValueChanged;
        public new DropDownStyle DropDownStyle
        {
            get { return base.DropDownStyle == ComboBoxStyle.DropDownList ? Infragistics.Win.DropDownStyle.DropDownList : Infragistics.Win.DropDownStyle.DropDown; }
            set { base.DropDownStyle = value == Infragistics.Win.DropDownStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown; }
        }
        public new ValueListItem SelectedItem { get { return base.SelectedItem as ValueListItem; } set { base.SelectedItem = value; } }

        /// <summary>The picked item's value (the bound SelectedValue when a DataSource is set); the text when nothing matches.</summary>
        public object Value
        {
            get
            {
                if (DataSource != null) return SelectedIndex >= 0 ? SelectedValue : (Text == "" ? null : Text);
                var i = base.SelectedItem as ValueListItem;
                return i != null ? i.DataValue : (Text == "" ? null : Text);
            }
            set
            {
                if (DataSource != null) { if (value == null) SelectedIndex = -1; else SelectedValue = value; return; }
                var i = Items.FirstOrDefault(x => Equals(x.DataValue, value) || (x.DataValue != null && value != null && x.DataValue.ToString() == value.ToString()));
                if (i != null) base.SelectedItem = i;
                else { SelectedIndex = -1; if (base.DropDownStyle != ComboBoxStyle.DropDownList) Text = value == null ? "" : value.ToString(); }
            }
        }
        /// <summary>
        /// Only a change of SelectedIndex raises ValueChanged here, so typing text that matches no
        /// item changes Value without raising it, unlike Infragistics, whose ValueChanged also
        /// follows edits to the text.
        /// </summary>
        protected override void OnSelectedIndexChanged(EventArgs e) { base.OnSelectedIndexChanged(e); ValueChanged?.Invoke(this, e); }
    }
}

namespace Infragistics.Win.UltraWinMaskedEdit
{
    public enum MaskMode { Raw, IncludeLiterals, IncludePromptChars, IncludeBoth, IncludeLiteralsWithPadding }
    public enum EditAsType { UseSpecifiedMask, String, Double, Integer, Currency, Date, Time, DateTime }

    /// <summary>A masked editor on a TextBox: the mask and modes are held; the text is what was typed.</summary>
    public class UltraMaskedEdit : TextBox
    {
        public string InputMask { get; set; }
        public MaskMode DataMode { get; set; }
        public MaskMode DisplayMode { get; set; }
        public MaskMode ClipMode { get; set; }
        public EditAsType EditAs { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public DefaultableBoolean UseFlatMode { get; set; }
        public Color ImageTransparentColor { get; set; }
        public object Value { get { return Text; } set { Text = value == null || value is DBNull ? "" : value.ToString(); } }
    }
}
