// Stand-in for the Infragistics Windows Forms controls, namespace Infragistics.Win.UltraWinEditors:
// the check editor (a CheckBox that also raises CheckedValueChanged) and the text editor (a TextBox).
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    public partial class UltraCheckEditor : CheckBox, ISupportInitialize
    {
        public event EventHandler CheckedValueChanged;

        protected override void OnCheckedChanged(EventArgs e)
        {
            CheckedValueChanged?.Invoke(this, e);
            base.OnCheckedChanged(e);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public partial class UltraTextEditor : TextBox, ISupportInitialize
    {
        Appearance appearance;

        public Appearance Appearance
        {
            get { return appearance ?? (Appearance = new Appearance()); }
            set { appearance = Appearance.Attach(this, appearance, value); }
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
