// Stand-in for the dialogs of the application-styling runtime assembly (Infragistics AppStylist
// runtime) that the checkout of the runtime lacks. Their editing UI belongs to the styling engine: each
// is a plain dialog with OK and Cancel that hands back what it was given.
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.AppStyling;

namespace Infragistics.Win.AppStyling.Runtime
{
    /// <summary>
    /// Dialogs that show only an OK and a Cancel button, at a fixed size, centred on the parent,
    /// titled with their own type name, and keeping the support object they were given. The style
    /// set manager ignores createNewStyleSet and opens over the support's owning window. The
    /// conflict dialogs answer Rename after OK and Stop otherwise, and never remember the choice.
    /// The resource chooser returns every resource of its library. The wizard always reports a
    /// blank library, with no copy file and no generated library.
    /// </summary>
    internal class StyleDialog : Form
    {
        internal StyleDialog(AppStylistSupport appStylistSupport)
        {
            AppStylistSupport = appStylistSupport;
            var ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(120, 100) };
            var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Location = new Point(200, 100) };
            Controls.Add(ok);
            Controls.Add(cancel);
            AcceptButton = ok;
            CancelButton = cancel;
            ClientSize = new Size(290, 135);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            Text = GetType().Name;
        }

        internal AppStylistSupport AppStylistSupport { get; }
    }

    internal class StyleSetManagerDialog : StyleDialog
    {
        internal StyleSetManagerDialog(AppStylistSupport appStylistSupport) : base(appStylistSupport) { }

        internal StyleSetSettings SelectedStyleSet { get { return AppStylistSupport.SelectedStyleSet; } }

        internal DialogResult ShowDialog(bool createNewStyleSet)
        {
            return ShowDialog(AppStylistSupport.OwningWindow);
        }
    }

    internal class LibraryMetaDataDialog : StyleDialog
    {
        internal LibraryMetaDataDialog(AppStylistSupport appStylistSupport) : base(appStylistSupport) { }
    }

    internal class IslColorCategoryManagerDialog : StyleDialog
    {
        internal IslColorCategoryManagerDialog(AppStylistSupport appStylistSupport) : base(appStylistSupport) { }
    }

    internal class IslGeneratorDialog : StyleDialog
    {
        internal IslGeneratorDialog(AppStylistSupport appStylistSupport) : base(appStylistSupport) { }

        internal string TemplateFolder { get; set; }
        internal string PaletteFolder { get; set; }
        internal ApplicationStyleLibrary ApplicationStyleLibrary { get { return AppStylistSupport.ApplicationStyleLibrary; } }
    }

    internal class NewStyleLibraryWizard : StyleDialog
    {
        internal enum NewStyleLibraryTypes { Blank, Copy, Template }

        internal NewStyleLibraryWizard(AppStylistSupport appStylistSupport) : base(appStylistSupport) { }

        internal string TemplateFolder { get; set; }
        internal string PaletteFolder { get; set; }
        internal string LibraryFolder { get; set; }
        internal NewStyleLibraryTypes NewStyleLibraryType { get { return NewStyleLibraryTypes.Blank; } }
        internal string CopyFileName { get { return null; } }
        internal ApplicationStyleLibrary GeneratedApplicationStyleLibrary { get { return null; } }
    }

    internal class ResourceChooserDialog : StyleDialog
    {
        readonly ApplicationStyleLibrary library;

        internal ResourceChooserDialog(AppStylistSupport appStylistSupport, ApplicationStyleLibrary library)
            : base(appStylistSupport)
        {
            this.library = library;
        }

        internal ResourceChooserDialog(AppStylistSupport appStylistSupport, ApplicationStyleLibrary library,
            Infragistics.Win.UltraWinTree.SelectType selectType)
            : this(appStylistSupport, library) { }

        // Every resource of the library.
        internal ResourceSettings[] SelectedResources
        {
            get
            {
                var all = new System.Collections.Generic.List<ResourceSettings>();
                foreach (ResourceSettings resource in library.Resources) all.Add(resource);
                return all.ToArray();
            }
        }
    }

    internal class ResourceConflictDialog : StyleDialog
    {
        internal ResourceConflictDialog(AppStylistSupport appStylistSupport, ResourceSettings existing,
            ResourceSettings importing, string newName)
            : base(appStylistSupport) { }

        internal ConflictAction ConflictAction { get { return DialogResult == DialogResult.OK ? ConflictAction.Rename : ConflictAction.Stop; } }
        internal bool RememberChoice { get { return false; } }
    }

    internal class ImageExportConflictDialog : StyleDialog
    {
        internal ImageExportConflictDialog(AppStylistSupport appStylistSupport, string fileName, Image image, string newName)
            : base(appStylistSupport) { }

        internal ConflictAction ConflictAction { get { return DialogResult == DialogResult.OK ? ConflictAction.Rename : ConflictAction.Stop; } }
        internal bool RememberChoice { get { return false; } }
    }

    internal class CreateResourceFromStateDialog : StyleDialog
    {
        internal CreateResourceFromStateDialog() : base(null) { }

        internal string ResourceName { get; private set; }
        internal bool Promote { get; private set; }

        internal DialogResult ShowDialog(IWin32Window owner, string resourceName, bool promote)
        {
            ResourceName = resourceName;
            Promote = promote;
            return ShowDialog(owner);
        }
    }

    internal class ResourceCopyFromConfirmationDialog : StyleDialog
    {
        internal ResourceCopyFromConfirmationDialog(AppStylistSupport appStylistSupport, ResourceSettings original,
            ResourceSettings replacement)
            : base(appStylistSupport) { }
    }
}
