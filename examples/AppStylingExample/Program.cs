// Example caller of the application-styling runtime: it creates AppStylistSupport, and
// puts its style set list, role explorer and property editor on a window; where the component
// is refused (its licence check), the window shows the refusal instead.
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Infragistics.Win.AppStyling.Runtime;

namespace AppStylingExample
{
    static class Program
    {
        [STAThread]
        static int Main()
        {
            Application.EnableVisualStyles();
            var form = new Form { Text = "AppStylistSupport example", Width = 900, Height = 600 };
            AppStylistSupport support = null;
            string result;
            try
            {
                support = new AppStylistSupport();
                support.OwningWindow = form;
                support.StyleLibraryName = "Example";
                support.NewStyleLibrary();
                support.RoleExplorer.Dock = DockStyle.Left;
                support.PropertyEditor.Dock = DockStyle.Fill;
                support.StyleSetListDropDown.Dock = DockStyle.Top;
                form.Controls.Add(support.PropertyEditor);
                form.Controls.Add(support.RoleExplorer);
                form.Controls.Add(support.StyleSetListDropDown);
                result = "AppStylistSupport created; style set: " + support.SelectedStyleSetName;
            }
            catch (LicenseException ex)
            {
                result = "AppStylistSupport refused by its licence check: " + ex.Message;
            }
            Console.WriteLine(result);
            form.Controls.Add(new Label { Text = result, Dock = DockStyle.Bottom, Height = 40 });
            Application.Run(form);
            return support == null ? 1 : 0;
        }
    }
}
