// Stand-in for the Infragistics Windows Forms controls (part 2, the controls library's screens):
// the date editor on a DateTimePicker, the option set on a panel of radio buttons (namespace
// Infragistics.Win.UltraWinEditors), and the masked editor on a MaskedTextBox
// (Infragistics.Win.UltraWinMaskedEdit), whose input masks are turned into MaskedTextBox masks.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    // Value is the picked date (or Nothing when cleared); ValueChanged is raised on each change.
    public class UltraDateTimeEditor : DateTimePicker, ISupportInitialize
    {
        public bool AlwaysInEditMode { get; set; }
        public UIElementButtonStyle ButtonStyle { get; set; }
        public EmbeddableElementDisplayStyle DisplayStyle { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }
        public string MaskInput { get; set; }
        public string FormatString
        {
            get { return CustomFormat; }
            set { CustomFormat = value; Format = DateTimePickerFormat.Custom; }
        }
        public DateTime DateTime { get { return base.Value; } set { base.Value = value; } }
        [Bindable(true)]
        public new object Value
        {
            get { return base.Value; }
            set { if (value != null && value != DBNull.Value) base.Value = Convert.ToDateTime(value); }
        }
        public void BeginInit() { }
        public void EndInit() { }
    }

    // A row of radio buttons, one per item; CheckedIndex and CheckedItem follow the checked one.
    public class UltraOptionSet : Panel, ISupportInitialize
    {
        public UltraOptionSet() { Items = new OptionSetItems(this); }
        public OptionSetItems Items { get; }
        public Appearance Appearance { get; set; }
        public new UIElementBorderStyle BorderStyle { get; set; }
        public int ItemSpacingHorizontal { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }
        public event EventHandler ValueChanged;

        public int CheckedIndex
        {
            get
            {
                for (int i = 0; i < Controls.Count; i++) if (((RadioButton)Controls[i]).Checked) return i;
                return -1;
            }
            set { for (int i = 0; i < Controls.Count; i++) ((RadioButton)Controls[i]).Checked = i == value; }
        }
        public ValueListItem CheckedItem { get { int i = CheckedIndex; return i < 0 ? null : Items[i]; } }
        public void BeginInit() { }
        public void EndInit() { }

        internal void Rebuild()
        {
            Controls.Clear();
            int x = 0;
            foreach (var item in Items)
            {
                var radio = new RadioButton { Text = item.DisplayText, AutoSize = true, Location = new Point(x, 0), Font = Font };
                radio.CheckedChanged += (s, e) => { if (((RadioButton)s).Checked) ValueChanged?.Invoke(this, EventArgs.Empty); };
                Controls.Add(radio);
                x += radio.PreferredSize.Width + ItemSpacingHorizontal;
            }
        }
    }

    public class OptionSetItems : System.Collections.ObjectModel.Collection<ValueListItem>
    {
        readonly UltraOptionSet owner;
        internal OptionSetItems(UltraOptionSet owner) { this.owner = owner; }
        public void AddRange(ValueListItem[] items) { foreach (var i in items) Items.Add(i); owner.Rebuild(); }
    }
}

namespace Infragistics.Win.UltraWinMaskedEdit
{
    public enum EditAsType { UseSpecifiedMask, String, Integer, Double, Currency, Date, Time }
    public enum MaskMode { Raw, IncludeLiterals, IncludePromptChars, IncludeBoth, IncludeLiteralsWithPadding }
    public enum MaskedEditTabNavigation { NextControl, NextSection }

    // The mask's digit places (n, #, 9, h, m) take digits; "{LOC}" and other literals are kept as they are.
    public class UltraMaskedEdit : MaskedTextBox, ISupportInitialize
    {
        string inputMask;
        public UltraMaskedEdit() { TextMaskFormat = MaskFormat.IncludeLiterals; PromptChar = '_'; }
        public Appearance Appearance { get; set; }
        public new UIElementBorderStyle BorderStyle { get; set; }
        public EditAsType EditAs { get; set; }
        public MaskedEditTabNavigation TabNavigation { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }
        public int NonAutoSizeHeight { get; set; }
        public bool Nullable { get; set; } = true;
        public string NullText { get; set; }
        public SpinButtonDisplayStyle SpinButtonDisplayStyle { get; set; }
        public string InputMask
        {
            get { return inputMask; }
            set
            {
                inputMask = value;
                var mask = new System.Text.StringBuilder();
                foreach (char c in (value ?? "").Replace("{LOC}", ""))
                    mask.Append(c == 'n' || c == '#' || c == '9' ? "9" : c == 'h' || c == 'm' || c == 's' ? "0" : "\\" + c);
                Mask = mask.ToString();
            }
        }
        public void BeginInit() { }
        public void EndInit() { }
    }
}
