// Stand-in for the Infragistics WinForms controls, which no registry serves (README.md, "Stand-ins").
// Infragistics.Win: appearances, shared enums, value lists, draw filters and the style manager.
// Appearance and style values are only held; they do not change how anything is drawn.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    public enum DefaultableBoolean { Default, True, False }
    public enum GradientStyle { Default, None, Vertical, Horizontal, VerticalBump, HorizontalBump, Circular, Elliptical, BackwardDiagonal, ForwardDiagonal, GlassTop37, GlassTop50 }
    public enum GradientAlignment { Default, Element, Client, Form, Container }
    public enum Alpha { Default, Opaque, Transparent, UseAlphaLevel }
    public enum AlphaBlendMode { Default, Disabled, Optimized, Standard }
    public enum HAlign { Default, Left, Center, Right }
    public enum VAlign { Default, Top, Middle, Bottom }
    public enum TextPlacement { Default, Beside, BesideImage, BelowImage, LeftOfImage, RightOfImage, NoTextOrCaption, Left, Right, Center, Beginning }
    public enum TextTrimming { Default, None, Character, Word, EllipsisCharacter, EllipsisWord, EllipsisPath }
    public enum UIElementBorderStyle { Default, None, Solid, Dotted, Dashed, Inset, Raised, InsetSoft, RaisedSoft, Etched, Rounded1, Rounded4, TwoColor, WindowsVista }
    public enum EmbeddableElementDisplayStyle { Default, Standard, Office2000, OfficeXP, Office2003, VisualStudio2005, Office2007, WindowsVista }
    public enum HeaderStyle { Default, Standard, WindowsXPCommand, XPThemed, WindowsVista }
    public enum ButtonDisplayStyle { Always, Never, OnMouseEnter, OnMouseHover, OnFocus }
    public enum DropDownStyle { Default, DropDown, DropDownList }
    public enum ValueListDisplayStyle { Default, DisplayText, Picture, DisplayTextAndPicture, DataValue, DataValueAndPicture }

    /// <summary>Draw phases a draw filter can ask for; the grid calls the filter in these phases.</summary>
    [Flags]
    public enum DrawPhase
    {
        None = 0,
        BeforeDrawBorders = 128,
        BeforeDrawFocus = 32768,
        AfterDrawBorders = 65536,
    }

    public class FontData
    {
        public string Name { get; set; }
        public float SizeInPoints { get; set; }
        public DefaultableBoolean Bold { get; set; }
        public DefaultableBoolean Italic { get; set; }
        public DefaultableBoolean Underline { get; set; }
    }

    /// <summary>A bag of look values; controls keep them but draw in their WinForms look.</summary>
    public class Appearance
    {
        public Appearance() { }
        public Appearance(string key) { Key = key; }
        public string Key { get; set; }
        public Color BackColor { get; set; }
        public Color BackColor2 { get; set; }
        public Color BackColorDisabled { get; set; }
        public Color ForeColor { get; set; }
        public Color ForeColorDisabled { get; set; }
        public Color BorderColor { get; set; }
        public GradientStyle BackGradientStyle { get; set; }
        public GradientAlignment BackGradientAlignment { get; set; }
        public Alpha ThemedElementAlpha { get; set; }
        object image;
        /// <summary>Raised when Image changes, so a tool that shows this appearance takes the new image.</summary>
        internal event EventHandler ImageChanged;
        public object Image { get { return image; } set { image = value; ImageChanged?.Invoke(this, EventArgs.Empty); } }
        public HAlign TextHAlign { get; set; }
        public HAlign ImageHAlign { get; set; }
        public VAlign TextVAlign { get; set; }
        public string TextHAlignAsString { get { return TextHAlign.ToString(); } set { TextHAlign = (HAlign)Enum.Parse(typeof(HAlign), value, true); } }
        public TextTrimming TextTrimming { get; set; }
        public Cursor Cursor { get; set; }
        public FontData FontData { get; } = new FontData();
    }

    public interface IValueList { }

    public class ValueListItem
    {
        public ValueListItem() { }
        public ValueListItem(object dataValue) : this(dataValue, dataValue == null ? "" : dataValue.ToString()) { }
        public ValueListItem(object dataValue, string displayText) { DataValue = dataValue; DisplayText = displayText; }
        public object DataValue { get; set; }
        public string DisplayText { get; set; }
        public object Tag { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public override string ToString() { return DisplayText; }
    }

    /// <summary>Value list items; Changed tells the control that shows them.</summary>
    public class ValueListItemsCollection : System.Collections.ObjectModel.Collection<ValueListItem>
    {
        internal event EventHandler Changed;
        public ValueListItem Add(object dataValue, string displayText) { var i = new ValueListItem(dataValue, displayText); base.Add(i); return i; }
        public ValueListItem Add(object dataValue) { var i = dataValue as ValueListItem ?? new ValueListItem(dataValue); base.Add(i); return i; }
        public void AddRange(ValueListItem[] items) { foreach (var i in items) Items.Add(i); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void InsertItem(int index, ValueListItem item) { base.InsertItem(index, item); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void SetItem(int index, ValueListItem item) { base.SetItem(index, item); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(this, EventArgs.Empty); }
    }

    /// <summary>A list of value/text pairs; a grid column that has one shows each value's text.</summary>
    public class ValueList : IValueList
    {
        public ValueList() { }
        public ValueList(int id) { }
        public string Key { get; set; }
        public ValueListItemsCollection ValueListItems { get; } = new ValueListItemsCollection();
        public ValueListDisplayStyle DisplayStyle { get; set; }
        public int SortStyle { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public int MaxDropDownItems { get; set; }
        public Size PreferredDropDownSize { get; set; }
        public ValueListItem FindByDataValue(object value)
        {
            foreach (var i in ValueListItems) if (Equals(i.DataValue, value) || (i.DataValue != null && value != null && i.DataValue.ToString() == value.ToString())) return i;
            return null;
        }
    }

    public class ValueListsCollection : List<ValueList>
    {
        public ValueList Add(string key) { var v = new ValueList { Key = key }; Add(v); return v; }
        public ValueList this[string key] { get { return Find(v => string.Equals(v.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public bool Exists(string key) { return this[key] != null; }
        public new void Remove(ValueList list) { base.Remove(list); }
        public void Remove(int index) { RemoveAt(index); }
        public void Remove(string key) { var v = this[key]; if (v != null) base.Remove(v); }
    }

    // ---- Draw filters: a grid with a DrawFilter asks it for phases and calls it for every cell it draws. ----

    public abstract class UIElement
    {
        public Rectangle Rect { get; protected set; }
        public Control Control { get; protected set; }
    }

    public interface IUIElementDrawFilter
    {
        DrawPhase GetPhasesToFilter(ref UIElementDrawParams drawParams);
        bool DrawElement(DrawPhase drawPhase, ref UIElementDrawParams drawParams);
    }

    /// <summary>What a draw filter gets: the element, the Graphics it is drawn on and the border colour.</summary>
    public struct UIElementDrawParams
    {
        public UIElementDrawParams(UIElement element, Graphics graphics, Color borderColor) { Element = element; Graphics = graphics; BorderColor = borderColor; }
        public UIElement Element { get; }
        public Graphics Graphics { get; }
        public Color BorderColor { get; }

        /// <summary>Draws the given sides of rect as one-pixel lines in the border colour.</summary>
        public void DrawBorders(UIElementBorderStyle style, Border3DSide sides, Rectangle rect)
        {
            if (style == UIElementBorderStyle.None) return;
            using (var pen = new Pen(BorderColor))
            {
                if (style == UIElementBorderStyle.Dotted) pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot;
                else if (style == UIElementBorderStyle.Dashed) pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash;
                int r = rect.Right - 1, b = rect.Bottom - 1;
                bool all = (sides & Border3DSide.All) == Border3DSide.All;
                if (all || (sides & Border3DSide.Left) != 0) Graphics.DrawLine(pen, rect.Left, rect.Top, rect.Left, b);
                if (all || (sides & Border3DSide.Top) != 0) Graphics.DrawLine(pen, rect.Left, rect.Top, r, rect.Top);
                if (all || (sides & Border3DSide.Right) != 0) Graphics.DrawLine(pen, r, rect.Top, r, b);
                if (all || (sides & Border3DSide.Bottom) != 0) Graphics.DrawLine(pen, rect.Left, b, r, b);
            }
        }
    }

    public class PropertyChangedEventArgs : EventArgs { }
}

namespace Infragistics.Win.AppStyling
{
    /// <summary>Style libraries (.isl) are not read; Load only remembers the file name.</summary>
    public static class StyleManager
    {
        public static string FileName { get; private set; }
        /// <summary>
        /// Unlike the Infragistics StyleManager, which reads the style library and applies its
        /// styles to the application's controls, no file is opened here, so a path that does not
        /// exist raises no error.
        /// </summary>
        public static void Load(string fileName) { FileName = fileName; }
    }
}

namespace Infragistics.Shared { }
