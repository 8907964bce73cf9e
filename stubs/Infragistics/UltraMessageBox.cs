// Stand-in for the Infragistics Windows Forms controls, namespace Infragistics.Win.UltraMessageBox:
// the message box manager of the styling runtime, shown with the Windows Forms MessageBox.
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace Infragistics.Win.UltraMessageBox
{
    public class UltraMessageBoxManager : Component
    {
        public UltraMessageBoxManager() { }
        public UltraMessageBoxManager(IContainer container) { if (container != null) container.Add(this); }

        public string StyleLibraryName { get; set; }

        public DialogResult ShowMessageBox(UltraMessageBoxInfo info)
        {
            return MessageBox.Show(info.Owner, info.Text, info.Caption, info.Buttons, info.Icon);
        }
    }

    public class UltraMessageBoxInfo : IDisposable
    {
        public IWin32Window Owner { get; set; }
        public string Text { get; set; }
        public string Caption { get; set; }
        public MessageBoxButtons Buttons { get; set; } = MessageBoxButtons.OK;
        public MessageBoxIcon Icon { get; set; } = MessageBoxIcon.None;
        public void Dispose() { }
    }
}
