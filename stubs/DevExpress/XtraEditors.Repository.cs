// Stands in for DevExpress.XtraEditors.Repository: editor settings shared by grid cells and editors; they keep what is set.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>Settings of one kind of editor; also the cell editor of a grid column.</summary>
    public partial class RepositoryItem : Component, ISupportInitialize
    {
        public string Name { get; set; }
        public bool AutoHeight { get; set; } = true;
        public bool ReadOnly { get; set; }
        public string NullText { get; set; } = "";
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FormatInfo EditFormat { get; } = new FormatInfo();
        public event EventHandler Click;
        public event EventHandler EditValueChanged;
        /// <summary>True between the designer's BeginInit and EndInit: the editor raises no change events then.</summary>
        public bool IsLoading { get; private set; }
        public void BeginInit() { IsLoading = true; }
        public void EndInit() { IsLoading = false; }
        internal void RaiseClick(object sender, EventArgs e) => Click?.Invoke(sender, e);
        internal void RaiseEditValueChanged(object sender, EventArgs e) => EditValueChanged?.Invoke(sender, e);

        /// <summary>The text a cell shows for a value.</summary>
        public virtual string GetDisplayText(object editValue)
        {
            if (editValue == null || editValue is DBNull) return ApplyCustomDisplayText(editValue, NullText ?? "");
            return ApplyCustomDisplayText(editValue, DisplayFormat.GetDisplayText(editValue));
        }
    }

    public partial class RepositoryItemTextEdit : RepositoryItem { }

    /// <summary>A text editor with buttons; a click on a button raises ButtonClick and Click.</summary>
    public partial class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public TextEditStyles TextEditStyle { get; set; }
        public event ButtonPressedEventHandler ButtonClick;
        internal void RaiseButtonClick(object sender, EditorButton b)
        {
            ButtonClick?.Invoke(sender, new ButtonPressedEventArgs(b));
            RaiseClick(sender, EventArgs.Empty);
        }
    }

    /// <summary>A look-up editor: shows DisplayMember of the DataSource row whose ValueMember equals the value.</summary>
    public partial class RepositoryItemLookUpEditBase : RepositoryItemButtonEdit
    {
        public object DataSource { get; set; }
        public string DisplayMember { get; set; } = "";
        public string ValueMember { get; set; } = "";

        internal static IList ListOf(object ds)
        {
            if (ds is DataTable t) return t.DefaultView;
            if (ds is DataSet s && s.Tables.Count > 0) return s.Tables[0].DefaultView;
            if (ds is IListSource ls) return ls.GetList();
            return ds as IList;
        }
        internal static object Field(object row, string member)
        {
            if (row == null) return null;
            if (string.IsNullOrEmpty(member)) return row;
            try
            {
                if (row is DataRowView v) return v.Row.Table.Columns.Contains(member) ? v[member] : null;
                if (row is DataRow r) return r.Table.Columns.Contains(member) ? r[member] : null;
            }
            catch (DataException) { return null; } // a row deleted or removed from its table while a list still shows it

            var p = TypeDescriptor.GetProperties(row)[member];
            return p != null ? p.GetValue(row) : null;
        }
        /// <summary>The DataSource row whose ValueMember equals the value, or null.</summary>
        public object GetRowByKeyValue(object value)
        {
            IList list = ListOf(DataSource);
            if (list == null || value == null || value is DBNull) return null;
            foreach (object row in list)
            {
                object k = Field(row, ValueMember);
                if (Equals(k, value) || (k != null && Convert.ToString(k) == Convert.ToString(value))) return row;
            }
            return null;
        }
        public override string GetDisplayText(object editValue)
        {
            object row = GetRowByKeyValue(editValue);
            if (row == null) return editValue == null || editValue is DBNull ? NullText ?? "" : (ListOf(DataSource) == null ? base.GetDisplayText(editValue) : "");
            return base.GetDisplayText(Field(row, DisplayMember));
        }
    }

    public partial class RepositoryItemGridLookUpEdit : RepositoryItemLookUpEditBase
    {
        public DevExpress.XtraGrid.Views.Grid.GridView PopupView { get; set; }
    }

    /// <summary>The repository of a grid: the editors its columns may use.</summary>
    public partial class RepositoryItemCollection : List<RepositoryItem>
    {
        public void AddRange(RepositoryItem[] items) { base.AddRange(items); }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum ButtonPredefines { Glyph, Close, Right, Left, Up, Down, Ellipsis, Combo, Plus, Minus, Redo, Undo, OK, Delete, DropDown, Search, Clear, Separator, SpinUp, SpinDown, SpinRight, SpinLeft }
    public enum TextEditStyles { Standard, DisableTextEditor, HideTextEditor }

    /// <summary>A button of a button editor.</summary>
    public partial class EditorButton
    {
        public EditorButton() : this(ButtonPredefines.Ellipsis) { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        /// <summary>
        /// The shortcut, the four appearances and toolTipAnchor are dropped here, whereas
        /// DevExpress keeps them on the button.
        /// </summary>
        public EditorButton(ButtonPredefines kind, string caption, int width, bool enabled, bool visible, bool isLeft, EditorButtonImageOptions imageOptions,
            DevExpress.Utils.KeyShortcut shortcut, DevExpress.Utils.SerializableAppearanceObject appearance, DevExpress.Utils.SerializableAppearanceObject appearanceHovered,
            DevExpress.Utils.SerializableAppearanceObject appearancePressed, DevExpress.Utils.SerializableAppearanceObject appearanceDisabled, string toolTip, object tag,
            DevExpress.Utils.SuperToolTip superTip, DevExpress.Utils.ToolTipAnchor toolTipAnchor)
        { Kind = kind; Caption = caption; Width = width; Enabled = enabled; Visible = visible; IsLeft = isLeft; ImageOptions = imageOptions ?? new EditorButtonImageOptions(); ToolTip = toolTip; Tag = tag; SuperTip = superTip; }
        public bool IsLeft { get; set; }
        public string ToolTip { get; set; } = "";
        public DevExpress.Utils.SuperToolTip SuperTip { get; set; }
        public EditorButtonImageOptions ImageOptions { get; private set; } = new EditorButtonImageOptions();
        public System.Drawing.Image Image { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        public ButtonPredefines Kind { get; set; }
        public string Caption { get; set; } = "";
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public object Tag { get; set; }
        public int Width { get; set; } = -1;
        public int Index { get; internal set; }
    }

    public partial class EditorButtonCollection : List<EditorButton>
    {
        /// <summary>
        /// Index is set once, when the button is added. Buttons placed with the inherited Insert,
        /// or left after a Remove, keep stale numbers, whereas DevExpress gives a button's current
        /// position in its collection.
        /// </summary>
        public new void Add(EditorButton b) { b.Index = Count; base.Add(b); }
        public void AddRange(EditorButton[] buttons) { foreach (var b in buttons) Add(b); }
    }

    public partial class ButtonPressedEventArgs : EventArgs
    {
        public ButtonPressedEventArgs(EditorButton button) { Button = button; }
        public EditorButton Button { get; }
    }
    public delegate void ButtonPressedEventHandler(object sender, ButtonPressedEventArgs e);
}

namespace DevExpress.XtraEditors.Repository
{
    public enum ExportMode { Default, Value, DisplayText }
    public partial class RepositoryItemCheckEdit : RepositoryItem
    {
        public bool AutoWidth { get; set; }
        public CheckStyles CheckStyle { get; set; }
        public object DisplayValueChecked { get; set; }
        public object DisplayValueUnchecked { get; set; }
        public object DisplayValueGrayed { get; set; }
        public object ValueGrayed { get; set; }
        public ExportMode ExportMode { get; set; }
        public DevExpress.Utils.HorzAlignment GlyphAlignment { get; set; }
        public StyleIndeterminate NullStyle { get; set; }
        public int RadioGroupIndex { get; set; } = -1;
        public DevExpress.XtraEditors.SimpleButtonImageOptions ImageOptions { get; } = new DevExpress.XtraEditors.SimpleButtonImageOptions();
        public event EventHandler CheckedChanged;
        internal void RaiseCheckedChanged(object sender) => CheckedChanged?.Invoke(sender, EventArgs.Empty);
        public override string GetDisplayText(object editValue)
        {
            // ValueUnchecked, ValueGrayed and DisplayValueGrayed are not consulted. Every value
            // other than ValueChecked, null included, shows DisplayValueUnchecked, whereas
            // DevExpress shows the grayed text for a grayed value.
            bool on = editValue != null && !(editValue is DBNull) && (Equals(editValue, ValueChecked) || Convert.ToString(editValue) == Convert.ToString(ValueChecked));
            object d = on ? DisplayValueChecked : DisplayValueUnchecked;
            return d != null ? ApplyCustomDisplayText(editValue, Convert.ToString(d)) : base.GetDisplayText(editValue);
        }
        public string Caption { get; set; } = "";
        public object ValueChecked { get; set; } = true;
        public object ValueUnchecked { get; set; } = false;
    }
}

namespace DevExpress.XtraEditors.Repository
{
    using System.Drawing;
    using System.Linq;
    using System.Windows.Forms;

    public partial class RepositoryItemTextEdit
    {
        public int MaxLength { get; set; }
        public CharacterCasing CharacterCasing { get; set; }
        public char PasswordChar { get; set; }
        public DevExpress.XtraEditors.Mask.MaskProperties Mask { get; } = new DevExpress.XtraEditors.Mask.MaskProperties();
    }
    public partial class RepositoryItemMemoEdit : RepositoryItemTextEdit
    {
        public ScrollBars ScrollBars { get; set; }
        public bool WordWrap { get; set; } = true;
        public bool AcceptsReturn { get; set; } = true;
        public bool AcceptsTab { get; set; }
    }
    public partial class RepositoryItemMemoExEdit : RepositoryItemMemoEdit { }
    public partial class RepositoryItemRichTextEdit : RepositoryItemMemoEdit { }

    public partial class RepositoryItemSpinEdit : RepositoryItemButtonEdit
    {
        public decimal MinValue { get; set; }
        public decimal MaxValue { get; set; }
        public bool IsFloatValue { get; set; } = true;
        public decimal Increment { get; set; } = 1;
    }
    public partial class RepositoryItemDateEdit : RepositoryItemButtonEdit
    {
        public DateTime MinValue { get; set; }
        public DateTime MaxValue { get; set; }
    }
    public partial class RepositoryItemTimeEdit : RepositoryItemDateEdit { }

    /// <summary>Items of a combo box.</summary>
    public partial class ComboBoxItemCollection : List<object>
    {
        public void AddRange(object[] items) => base.AddRange(items);
        public void AddRange(ICollection items) { foreach (var i in items) Add(i); }
        public void BeginUpdate() { }
        public void EndUpdate() { }
    }
    public partial class RepositoryItemComboBox : RepositoryItemButtonEdit
    {
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
        public int DropDownRows { get; set; } = 7;
    }
    public partial class RepositoryItemImageComboBox : RepositoryItemComboBox
    {
        /// <summary>
        /// This list is separate from the inherited RepositoryItemComboBox.Items, so code that
        /// reaches the editor through its base type finds that list empty. In DevExpress both names
        /// lead to one collection.
        /// </summary>
        public new ImageComboBoxItemCollection Items { get; } = new ImageComboBoxItemCollection();
        public object SmallImages { get; set; }
        public override string GetDisplayText(object editValue)
        {
            var i = Items.FirstOrDefault(x => Equals(x.Value, editValue));
            return i != null ? i.Description : base.GetDisplayText(editValue);
        }
    }

    public partial class RepositoryItemLookUpEdit : RepositoryItemLookUpEditBase
    {
        public LookUpColumnInfoCollection Columns { get; } = new LookUpColumnInfoCollection();
        public int DropDownRows { get; set; } = 7;
    }
    public partial class RepositoryItemSearchLookUpEdit : RepositoryItemGridLookUpEdit { }

    /// <summary>A drop-down of check boxes over Items (or DataSource); the value is the checked values joined by SeparatorChar.</summary>
    public partial class RepositoryItemCheckedComboBoxEdit : RepositoryItemLookUpEditBase
    {
        public CheckedListBoxItemCollection Items { get; } = new CheckedListBoxItemCollection();
        public char SeparatorChar { get; set; } = ',';
        public int DropDownRows { get; set; } = 7;
        internal void FillFromDataSource()
        {
            var list = ListOf(DataSource);
            // Items are rebuilt only when their count differs from the list's. A DataSource
            // swapped for another of the same length therefore keeps the old values and texts,
            // whereas DevExpress takes the items from whatever source is bound.
            if (list == null || Items.Count == list.Count) return;
            Items.Clear();
            foreach (var row in list) Items.Add(new CheckedListBoxItem(Field(row, ValueMember), Convert.ToString(Field(row, DisplayMember))));
        }
        internal object GetCheckedValue() => EditValueType == EditValueTypeCollection.List ? (object)Items.GetCheckedValues()
            : string.Join(SeparatorChar + " ", Items.Where(i => i.CheckState == CheckState.Checked).Select(i => Convert.ToString(i.Value)));
        List<string> ValuesOf(object value) => value is IEnumerable e && !(value is string) ? e.Cast<object>().Select(Convert.ToString).ToList()
            : Convert.ToString(value ?? "").Split(SeparatorChar).Select(p => p.Trim()).Where(p => p != "").ToList();
        internal void SetCheckedFromValue(object value)
        {
            FillFromDataSource();
            var parts = ValuesOf(value);
            foreach (var i in Items) i.CheckState = parts.Contains(Convert.ToString(i.Value)) ? CheckState.Checked : CheckState.Unchecked;
        }
        /// <summary>The descriptions of the items whose values the edit value holds; a value no item has shows as itself.</summary>
        public override string GetDisplayText(object editValue)
        {
            FillFromDataSource();
            var parts = ValuesOf(editValue);
            var shown = Items.Where(i => parts.Contains(Convert.ToString(i.Value))).Select(i => i.ToString())
                .Concat(parts.Where(p => !Items.Any(i => Convert.ToString(i.Value) == p))).ToList();
            return ApplyCustomDisplayText(editValue, string.Join(SeparatorChar + " ", shown));
        }
        public CheckedListBoxItemCollection GetItems() => Items;
    }

    public partial class RepositoryItemRadioGroup : RepositoryItem
    {
        public RadioGroupItemCollection Items { get; } = new RadioGroupItemCollection();
        public int Columns { get; set; }
    }
    public partial class RepositoryItemHyperLinkEdit : RepositoryItemButtonEdit { }
    public partial class RepositoryItemPictureEdit : RepositoryItem { }
    public partial class RepositoryItemImageEdit : RepositoryItemPictureEdit { }
    public partial class RepositoryItemProgressBar : RepositoryItem
    {
        public int Minimum { get; set; }
        public int Maximum { get; set; } = 100;
        public int Step { get; set; } = 10;
        public bool ShowTitle { get; set; }
    }
    public partial class RepositoryItemZoomTrackBar : RepositoryItem
    {
        public int Minimum { get; set; }
        public int Maximum { get; set; } = 10;
    }
}

namespace DevExpress.XtraEditors.Controls
{
    using System.Linq;
    using System.Windows.Forms;

    public enum BorderStyles { Default, NoBorder, Simple, Flat, HotFlat, UltraFlat, Style3D, Office2003 }
    public enum BestFitMode { None, BestFit, BestFitResizePopup }
    public enum StyleIndeterminate { Unchecked, Gray, Grayed, Inactive, InactiveChecked }
    public enum CheckStyles { Standard, Radio, Style1, Style2, Style3, Style4, Style5, Style6, Style7, Style8, Style9, Style10, Style11, Style12, Style13, Style14, Style15, Style16, UserDefined }
    public enum EditValueChangedFiringMode { Default, Buffered }
    public partial class EditorButtonImageOptions
    {
        public System.Drawing.Image Image { get; set; }
        public DevExpress.XtraEditors.ImageLocation Location { get; set; }
    }
    public enum PopupCloseMode { Normal, Cancel, Immediate, CloseUpKey, ButtonClick }

    /// <summary>A column shown in a look-up's drop-down list.</summary>
    public partial class LookUpColumnInfo
    {
        public LookUpColumnInfo() { }
        public LookUpColumnInfo(string fieldName) { FieldName = fieldName; }
        public LookUpColumnInfo(string fieldName, string caption) { FieldName = fieldName; Caption = caption; }
        public LookUpColumnInfo(string fieldName, string caption, int width) : this(fieldName, caption) { Width = width; }
        public LookUpColumnInfo(string fieldName, int width) : this(fieldName) { Width = width; }
        public LookUpColumnInfo(string fieldName, int width, string caption) : this(fieldName, caption, width) { }
        public LookUpColumnInfo(string fieldName, string caption, int width, DevExpress.Utils.FormatType formatType, string formatString, bool visible, DevExpress.Utils.HorzAlignment alignment)
            : this(fieldName, caption, width) { FormatType = formatType; FormatString = formatString; Visible = visible; Alignment = alignment; }
        /// <summary>
        /// allowSort is dropped here, whereas DevExpress stores it on the column.
        /// </summary>
        public LookUpColumnInfo(string fieldName, string caption, int width, DevExpress.Utils.FormatType formatType, string formatString, bool visible, DevExpress.Utils.HorzAlignment alignment, DevExpress.Data.ColumnSortOrder sortOrder, DevExpress.Utils.DefaultBoolean allowSort)
            : this(fieldName, caption, width, formatType, formatString, visible, alignment) { SortOrder = sortOrder; }
        public DevExpress.Utils.FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";
        public DevExpress.Utils.HorzAlignment Alignment { get; set; }
        public DevExpress.Data.ColumnSortOrder SortOrder { get; set; }
        public string FieldName { get; set; } = "";
        public string Caption { get; set; } = "";
        public int Width { get; set; } = 20;
        public bool Visible { get; set; } = true;
    }
    public partial class LookUpColumnInfoCollection : List<LookUpColumnInfo>
    {
        public void AddRange(LookUpColumnInfo[] columns) => base.AddRange(columns);
        public LookUpColumnInfo this[string fieldName] => this.FirstOrDefault(c => c.FieldName == fieldName);
    }

    public partial class CheckedListBoxItem
    {
        public CheckedListBoxItem() { }
        public CheckedListBoxItem(object value) { Value = value; }
        public CheckedListBoxItem(object value, string description) { Value = value; Description = description; }
        public CheckedListBoxItem(object value, bool isChecked) { Value = value; CheckState = isChecked ? CheckState.Checked : CheckState.Unchecked; }
        public CheckedListBoxItem(object value, string description, CheckState checkState) : this(value, description) { CheckState = checkState; }
        public CheckedListBoxItem(object value, CheckState checkState) : this(value) { CheckState = checkState; }
        public CheckedListBoxItem(object value, CheckState checkState, bool enabled) : this(value, checkState) { Enabled = enabled; }
        CheckState checkState;
        string description;
        public object Value { get; set; }
        public string Description { get => description; set { description = value; Changed?.Invoke(); } }
        public CheckState CheckState { get => checkState; set { if (checkState == value) return; checkState = value; Changed?.Invoke(); } }
        public bool Enabled { get; set; } = true;
        internal event Action Changed;
        public override string ToString() => Description ?? Convert.ToString(Value);
    }
    /// <summary>Checked-list items; owners are told when items or their states change.</summary>
    public partial class CheckedListBoxItemCollection : List<CheckedListBoxItem>
    {
        internal event Action Changed;
        void Notify() => Changed?.Invoke();
        CheckedListBoxItem Put(CheckedListBoxItem i) { base.Add(i); i.Changed += Notify; Notify(); return i; }
        public new void Add(CheckedListBoxItem item) => Put(item);
        public void AddRange(CheckedListBoxItem[] items) { foreach (var i in items) { base.Add(i); i.Changed += Notify; } Notify(); }
        public CheckedListBoxItem Add(object value) => Put(value as CheckedListBoxItem ?? new CheckedListBoxItem(value));
        public CheckedListBoxItem Add(object value, string description) => Put(new CheckedListBoxItem(value, description));
        public CheckedListBoxItem Add(object value, bool isChecked) => Put(new CheckedListBoxItem(value, isChecked));
        public CheckedListBoxItem Add(object value, string description, CheckState checkState, bool enabled) => Put(new CheckedListBoxItem(value, description, checkState) { Enabled = enabled });
        public CheckedListBoxItem Add(object value, CheckState checkState, bool enabled) => Put(new CheckedListBoxItem(value, null, checkState) { Enabled = enabled });
        public new void Clear() { foreach (var i in this) i.Changed -= Notify; base.Clear(); Notify(); }
        public new bool Remove(CheckedListBoxItem item) { item.Changed -= Notify; bool r = base.Remove(item); Notify(); return r; }
        public new void RemoveAt(int index) { this[index].Changed -= Notify; base.RemoveAt(index); Notify(); }
        public CheckedListBoxItem this[object value] => this.FirstOrDefault(i => Equals(i.Value, value));
        public new CheckedListBoxItem this[int index] => base[index];
        /// <summary>
        /// These do nothing, so Changed still fires for every change between BeginUpdate and
        /// EndUpdate, unlike DevExpress, which holds change notifications until EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
    }

    public partial class RadioGroupItem
    {
        public RadioGroupItem() { }
        public RadioGroupItem(object value, string description) { Value = value; Description = description; }
        public object Value { get; set; }
        public string Description { get; set; } = "";
        public bool Enabled { get; set; } = true;
    }
    public partial class RadioGroupItemCollection : List<RadioGroupItem>
    {
        public void AddRange(RadioGroupItem[] items) => base.AddRange(items);
    }

    public partial class ImageComboBoxItem
    {
        public ImageComboBoxItem() { }
        public ImageComboBoxItem(string description, object value, int imageIndex) { Description = description; Value = value; ImageIndex = imageIndex; }
        public ImageComboBoxItem(string description, object value) : this(description, value, -1) { }
        public ImageComboBoxItem(object value) : this(Convert.ToString(value), value, -1) { }
        public string Description { get; set; } = "";
        public object Value { get; set; }
        public int ImageIndex { get; set; } = -1;
        public override string ToString() => Description;
    }
    public partial class ImageComboBoxItemCollection : List<ImageComboBoxItem>
    {
        public void AddRange(ImageComboBoxItem[] items) => base.AddRange(items);
    }

    public partial class ChangingEventArgs : CancelEventArgs
    {
        public ChangingEventArgs(object oldValue, object newValue) { OldValue = oldValue; NewValue = newValue; }
        public object OldValue { get; }
        public object NewValue { get; set; }
    }
    public delegate void ChangingEventHandler(object sender, ChangingEventArgs e);

    public partial class ClosedEventArgs : EventArgs
    {
        public ClosedEventArgs(PopupCloseMode closeMode) { CloseMode = closeMode; }
        public PopupCloseMode CloseMode { get; }
    }
    public delegate void ClosedEventHandler(object sender, ClosedEventArgs e);

    public partial class OpenLinkEventArgs : EventArgs
    {
        public OpenLinkEventArgs(object editValue) { EditValue = editValue; }
        public object EditValue { get; set; }
        public bool Handled { get; set; }
    }
    public delegate void OpenLinkEventHandler(object sender, OpenLinkEventArgs e);
}

namespace DevExpress.XtraEditors.Mask
{
    public enum MaskType { None, DateTime, DateTimeAdvancingCaret, Numeric, RegEx, Regular, Simple, Custom }
    public partial class MaskProperties
    {
        public MaskType MaskType { get; set; }
        public string EditMask { get; set; } = "";
        public bool UseMaskAsDisplayFormat { get; set; }
        public bool ShowPlaceHolders { get; set; } = true;
        public bool IgnoreMaskBlank { get; set; } = true;
        public bool BeepOnError { get; set; }
        public char PlaceHolder { get; set; } = '_';
        public bool SaveLiteral { get; set; } = true;
    }
}

namespace DevExpress.XtraEditors.Controls
{
    /// <summary>An edited value about to be accepted; Valid=false rejects it with ErrorText.</summary>
    public partial class BaseContainerValidateEditorEventArgs : EventArgs
    {
        public BaseContainerValidateEditorEventArgs(object value) { Value = value; }
        public object Value { get; set; }
        public bool Valid { get; set; } = true;
        public string ErrorText { get; set; } = "";
    }
    public delegate void BaseContainerValidateEditorEventHandler(object sender, BaseContainerValidateEditorEventArgs e);
}

namespace DevExpress.XtraEditors.Controls
{
    /// <summary>The text an editor shows for its value; handlers may change DisplayText.</summary>
    public partial class CustomDisplayTextEventArgs : EventArgs
    {
        public CustomDisplayTextEventArgs(object value, string displayText) { Value = value; DisplayText = displayText; }
        public object Value { get; }
        public string DisplayText { get; set; }
    }
    public delegate void CustomDisplayTextEventHandler(object sender, CustomDisplayTextEventArgs e);
}

namespace DevExpress.XtraEditors.Repository
{
    using DevExpress.XtraEditors.Controls;

    public partial class RepositoryItem
    {
        public event CustomDisplayTextEventHandler CustomDisplayText;
        internal string ApplyCustomDisplayText(object value, string text)
        {
            if (CustomDisplayText == null) return text;
            var e = new CustomDisplayTextEventArgs(value, text);
            CustomDisplayText(this, e);
            return e.DisplayText;
        }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    using System.Drawing;
    using DevExpress.Utils;
    using DevExpress.XtraEditors.Controls;

    public partial class RepositoryItem
    {
        public AppearanceObject AppearanceDisabled { get; } = new AppearanceObject();
        public AppearanceObject AppearanceFocused { get; } = new AppearanceObject();
        public AppearanceObject AppearanceReadOnly { get; } = new AppearanceObject();
        public bool AllowFocused { get; set; } = true;
        public BorderStyles BorderStyle { get; set; }
        public EditValueChangedFiringMode EditValueChangedFiringMode { get; set; }
        public int EditValueChangedDelay { get; set; }
        public object Tag { get; set; }
        public event EventHandler DoubleClick;
        public event System.Windows.Forms.KeyEventHandler KeyDown;
        public event System.Windows.Forms.KeyPressEventHandler KeyPress;
        public event ChangingEventHandler EditValueChanging;
        internal void RaiseDoubleClick(object sender) => DoubleClick?.Invoke(sender, EventArgs.Empty);
        internal void RaiseKeyDown(object sender, System.Windows.Forms.KeyEventArgs e) => KeyDown?.Invoke(sender, e);
        internal void RaiseKeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e) => KeyPress?.Invoke(sender, e);
        internal void RaiseEditValueChanging(object sender, ChangingEventArgs e) => EditValueChanging?.Invoke(sender, e);
    }
    public partial class RepositoryItemTextEdit
    {
        public bool ValidateOnEnterKey { get; set; }
        public string NullValuePrompt { get; set; } = "";
        public bool NullValuePromptShowForEmptyValue { get; set; }
        public DefaultBoolean AllowNullInput { get; set; }
        public AppearanceObject AppearanceDropDown { get; } = new AppearanceObject();
    }
    public partial class RepositoryItemLookUpEditBase
    {
        public bool ShowHeader { get; set; } = true;
        public bool ShowFooter { get; set; } = true;
        public BestFitMode BestFitMode { get; set; }
        public int PopupWidth { get; set; }
        public DevExpress.XtraEditors.PopupWidthMode PopupWidthMode { get; set; }
        public Size PopupFormMinSize { get; set; }
        public Size PopupFormSize { get; set; }
        public object GetDataSourceRowByKeyValue(object keyValue) => GetRowByKeyValue(keyValue);
        public AppearanceObject AppearanceDropDownHeader { get; } = new AppearanceObject();
        public int AutoSearchColumnIndex { get; set; }
        public int BestFitRowCount { get; set; }
        public bool PopupSizeable { get; set; } = true;
        public bool ShowLines { get; set; } = true;
        public DefaultBoolean AcceptEditorTextAsNewValue { get; set; }
        public SearchMode SearchMode { get; set; }
        public event EventHandler Popup;
        public event ClosedEventHandler Closed;
        internal void RaisePopup(object sender) => Popup?.Invoke(sender, EventArgs.Empty);
        internal void RaiseClosed(object sender, ClosedEventArgs e) => Closed?.Invoke(sender, e);
        public object GetDataSourceValue(string fieldName, int rowIndex) { var l = ListOf(DataSource); return l != null && rowIndex >= 0 && rowIndex < l.Count ? Field(l[rowIndex], fieldName) : null; }
        public object GetKeyValueByDisplayText(string displayText)
        {
            var l = ListOf(DataSource);
            if (l != null) foreach (var r in l) if (Convert.ToString(Field(r, DisplayMember)) == displayText) return Field(r, ValueMember);
            return null;
        }
        public event ProcessNewValueEventHandler ProcessNewValue;
        public event PopupFilterEventHandler PopupFilter;
        internal void RaiseProcessNewValue(object sender, ProcessNewValueEventArgs e) => ProcessNewValue?.Invoke(sender, e);
        internal string RaisePopupFilter(object sender)
        {
            if (PopupFilter == null) return "";
            var e = new PopupFilterEventArgs();
            PopupFilter(sender, e);
            return e.Criteria;
        }
    }
    public partial class RepositoryItemDateEdit
    {
        public DefaultBoolean CalendarTimeEditing { get; set; }
        RepositoryItemTimeEdit vistaTime, calendarTime;
        public RepositoryItemTimeEdit VistaTimeProperties => vistaTime ?? (vistaTime = new RepositoryItemTimeEdit());
        public RepositoryItemTimeEdit CalendarTimeProperties => calendarTime ?? (calendarTime = new RepositoryItemTimeEdit());
    }
    public partial class RepositoryItemPictureEdit
    {
        public DevExpress.XtraEditors.Controls.PictureSizeMode SizeMode { get; set; }
        public DevExpress.XtraEditors.SimpleButtonImageOptions InitialImageOptions { get; } = new DevExpress.XtraEditors.SimpleButtonImageOptions();
    }
    public partial class RepositoryItemImageEdit
    {
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public object Images { get; set; }
    }
    public partial class RepositoryItemProgressBar
    {
        public Color StartColor { get; set; }
        public Color EndColor { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
        public bool PercentView { get; set; } = true;
    }
    public partial class RepositoryItemRichTextEdit
    {
        public RichTextEditScrollbarOptions OptionsVerticalScrollbar { get; } = new RichTextEditScrollbarOptions();
        public DevExpress.XtraRichEdit.DocumentFormat DocumentFormat { get; set; }
        public bool ShowCaretInReadOnly { get; set; }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum SearchMode { AutoComplete, AutoFilter, OnlyInPopup, AutoSearch }
    public enum PictureSizeMode { Clip, Stretch, Zoom, StretchHorizontal, StretchVertical, Squeeze }

    /// <summary>Text typed into a look-up that matches no item; Handled=true keeps it.</summary>
    public partial class ProcessNewValueEventArgs : EventArgs
    {
        public ProcessNewValueEventArgs(object displayValue) { DisplayValue = displayValue; }
        public object DisplayValue { get; set; }
        public bool Handled { get; set; }
    }
    public delegate void ProcessNewValueEventHandler(object sender, ProcessNewValueEventArgs e);

    /// <summary>A filter for the rows a look-up's drop-down lists (criteria text).</summary>
    public partial class PopupFilterEventArgs : EventArgs
    {
        public string Criteria { get; set; } = "";
    }
    public delegate void PopupFilterEventHandler(object sender, PopupFilterEventArgs e);
}

namespace DevExpress.XtraEditors.Controls
{
    using System.Windows.Forms;

    /// <summary>An item of a checked list about to change its state.</summary>
    public partial class ItemCheckEventArgs : EventArgs
    {
        public ItemCheckEventArgs(int index, CheckState state) { Index = index; State = state; }
        public int Index { get; }
        public CheckState State { get; set; }
    }
    public delegate void ItemCheckEventHandler(object sender, ItemCheckEventArgs e);
}

namespace DevExpress.XtraEditors.Repository
{
    using System.Linq;
    using DevExpress.Utils;
    using DevExpress.XtraEditors.Controls;

    public enum EditValueTypeCollection { CSV, List }
    public partial class RichTextEditScrollbarOptions { public DevExpress.XtraRichEdit.RichEditScrollbarVisibility Visibility { get; set; } }

    public partial class RepositoryItemMemoEdit
    {
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
    }
    public partial class RepositoryItemMemoExEdit
    {
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
    }
    public partial class RepositoryItemImageComboBox
    {
        public HorzAlignment GlyphAlignment { get; set; }
    }
    public partial class RepositoryItemCheckEdit
    {
        public bool AllowGrayed { get; set; }
        public bool Enabled { get; set; } = true;
        public bool IsRadioButton => CheckStyle == CheckStyles.Radio;
    }
    public partial class RepositoryItemCheckedComboBoxEdit
    {
        public bool AllowMultiSelect { get; set; }
        public string SelectAllItemCaption { get; set; } = "(Выделить все)";
        public bool SelectAllItemVisible { get; set; } = true;
        public bool SynchronizeEditValueWithCheckedItems { get; set; } = true;
        /// <summary>CSV: the value is the checked values joined by SeparatorChar; List: a list of them.</summary>
        public EditValueTypeCollection EditValueType { get; set; }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    using System.Linq;

    public partial class CheckedListBoxItem
    {
        public object Tag { get; set; }
    }
    public partial class CheckedListBoxItemCollection
    {
        public List<object> GetCheckedValues() => this.Where(i => i.CheckState == System.Windows.Forms.CheckState.Checked).Select(i => i.Value).ToList();
    }
}

namespace DevExpress.XtraEditors.Container
{
    using System.ComponentModel;

    /// <summary>A component that keeps repository items for its editors.</summary>
    public partial class ComponentEditorContainer : Component
    {
        public DevExpress.XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; } = new DevExpress.XtraEditors.Repository.RepositoryItemCollection();
    }
}
