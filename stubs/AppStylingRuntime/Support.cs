// Stand-in for the parts of the application-styling runtime assembly (Infragistics AppStylist
// runtime) that the checkout of the runtime lacks: the enums, delegates and helpers its classes call.
// Compiled into the runtime's own project, since its classes override these types' internal members.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Resources;
using System.Windows.Forms;
using Infragistics.Win.AppStyling;
using Infragistics.Win.UltraWinEditors;

namespace Infragistics.Shared
{
    // The runtime's string table (AssemblyRef.BaseResourceName), read by key.
    internal static class SR
    {
        static readonly ResourceManager strings =
            new ResourceManager(Infragistics.Win.AppStyling.AssemblyRef.BaseResourceName, typeof(SR).Assembly);

        public static string GetString(string name) { return strings.GetString(name); }

        public static string GetString(string name, params object[] args)
        {
            return string.Format(GetString(name), args);
        }
    }

    [AttributeUsage(AttributeTargets.All)]
    internal sealed class LocalizedDescriptionAttribute : DescriptionAttribute
    {
        public LocalizedDescriptionAttribute(string key) : base(key) { }
        public override string Description { get { return SR.GetString(DescriptionValue); } }
    }

    [AttributeUsage(AttributeTargets.All)]
    internal sealed class LocalizedCategoryAttribute : CategoryAttribute
    {
        public LocalizedCategoryAttribute(string key) : base(key) { }
        protected override string GetLocalizedString(string value) { return SR.GetString(value); }
    }
}

namespace Infragistics.Win.AppStyling.Runtime
{
    internal enum ConflictAction { Prompt, Rename, RenameAll, Replace, ReplaceAll, Skip, Stop }

    public enum PromptToSaveResult { NoPromptNeeded, Saved, NotSaved, Cancelled }

    internal enum RoleExplorerContext { Unknown, None, UIRole, ComponentRole, StyleSet, SharedObjectRole, Resource }

    internal delegate void StyleSetSelectionCommittedEventHandler(object sender, StyleSetEventArgs e);
    internal delegate void RolePropertyChangedEventHandler(object sender, RolePropertyChangedEventArgs e);
    internal delegate void ColorChangedEventHandler(object sender, ColorSelectionCommittedEventArgs e);
    internal delegate void ColorSelectionCommittedEventHandler(object sender, ColorSelectionCommittedEventArgs e);
    internal delegate void ColorSelectionCancelledEventHandler(object sender, ColorSelectionCancelledEventArgs e);
    public delegate void NewStyleSetCreatedEventHandler(object sender, NewStyleSetCreatedEventArgs e);
    public delegate void StyleLibrarySavedEventHandler(object sender, StyleLibrarySavedEventArgs e);
    public delegate void StyleLibraryOpenedEventHandler(object sender, StyleLibraryOpenedEventArgs e);

    // A form that belongs to another window (for the role selection tooltips).
    internal interface IOwnedForm
    {
        Form Owner { get; }
    }

    internal static class LocalizedStrings
    {
        internal static string PromptToSaveDialogTitle { get { return Shared.SR.GetString("PromptToSaveDialogTitle"); } }
        internal static string PromptToSaveDialogText { get { return Shared.SR.GetString("PromptToSaveDialogText"); } }
        internal static string PromptToChangeDefaultComponentStyleSetTitle { get { return Shared.SR.GetString("PromptToChangeDefaultComponentStyleSetTitle"); } }
        internal static string PromptToChangeDefaultComponentStyleSetText { get { return Shared.SR.GetString("PromptToChangeDefaultComponentStyleSetText"); } }
        internal static string PromptToDeleteColorCategoryDialogTitle { get { return Shared.SR.GetString("PromptToDeleteColorCategoryDialogTitle"); } }
        internal static string PromptToDeleteColorCategoryDialogText { get { return Shared.SR.GetString("PromptToDeleteColorCategoryDialogText"); } }
        internal static string PromptToDeleteStyleSetDialogTitle { get { return Shared.SR.GetString("PromptToDeleteStyleSetDialogTitle"); } }
        internal static string PromptToDeleteStyleSetDialogText { get { return Shared.SR.GetString("PromptToDeleteStyleSetDialogText"); } }
    }

    internal static class NamedColor
    {
        // The colour of a known colour name, or Color.Empty.
        internal static Color GetColor(string name)
        {
            Color color = Color.FromName(name);
            return color.IsKnownColor ? color : Color.Empty;
        }
    }

    internal static class Utils
    {
        internal static string GetColorCategoryName(ColorCategory category)
        {
            return category.Name;
        }

        // The file name itself when it is free, else the first "name (n).ext" that is.
        internal static string GetUniqueFileName(string fileName)
        {
            string folder = Path.GetDirectoryName(fileName);
            string name = Path.GetFileNameWithoutExtension(fileName);
            string extension = Path.GetExtension(fileName);
            for (int n = 2; File.Exists(fileName); n++)
                fileName = Path.Combine(folder, string.Format("{0} ({1}){2}", name, n, extension));
            return fileName;
        }

        // A copy of the appearance for previewing; the caller disposes it.
        internal static AppearanceBase GetActualAppearance(AppearanceBase appearance)
        {
            return (AppearanceBase)appearance.Clone();
        }

        internal static UIElementBorderStyle DetermineAppropriatePreviewBorderStyle(Appearance appearance)
        {
            return appearance != null && !appearance.BorderColor.IsEmpty ? UIElementBorderStyle.Solid : UIElementBorderStyle.Default;
        }

        internal static void DrawColorBox(UIElementDrawParams drawParams, Color color)
        {
            Rectangle rect = drawParams.Element.Rect;
            rect.Width -= 1;
            rect.Height -= 1;
            using (var brush = new SolidBrush(color))
                drawParams.Graphics.FillRectangle(brush, rect);
            drawParams.Graphics.DrawRectangle(Pens.Black, rect);
        }

        // One item per value of the enum, shown by name; the default value selected.
        internal static void FillComboFromEnum(UltraComboEditor combo, Enum defaultValue)
        {
            combo.Items.Clear();
            foreach (object value in Enum.GetValues(defaultValue.GetType()))
                combo.Items.Add(value, value.ToString());
            combo.Value = defaultValue;
        }

        // Puts the control in the placeholder's place (parent, bounds, anchoring, tab order).
        internal static void ReplacePlaceHolderControl(Control placeholder, Control replacement)
        {
            replacement.Bounds = placeholder.Bounds;
            replacement.Anchor = placeholder.Anchor;
            replacement.Dock = placeholder.Dock;
            replacement.TabIndex = placeholder.TabIndex;
            Control parent = placeholder.Parent;
            if (parent == null) return;
            int index = parent.Controls.GetChildIndex(placeholder);
            parent.Controls.Remove(placeholder);
            parent.Controls.Add(replacement);
            parent.Controls.SetChildIndex(replacement, index);
        }

        // The colour's own ARGB value (a named or system colour resolved).
        internal static Color GetActualColor(Color color)
        {
            return color.IsEmpty ? color : Color.FromArgb(color.ToArgb());
        }
    }

    // Styles the Windows Forms controls of a form with a style library: here it keeps each
    // control's settings; applying them belongs to the styling engine.
    public class InboxControlStyler : Component, ISupportInitialize
    {
        readonly Dictionary<Control, InboxControlStyleSettings> settings = new Dictionary<Control, InboxControlStyleSettings>();

        public InboxControlStyler(IContainer container) { if (container != null) container.Add(this); }

        public string DefaultStyleLibraryName { get; set; }

        public void SetStyleSettings(Control control, InboxControlStyleSettings styleSettings)
        {
            settings[control] = styleSettings;
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class InboxControlStyleSettings
    {
        public InboxControlStyleSettings(string styleSetName, DefaultableBoolean hasStyle)
        {
            StyleSetName = styleSetName;
            HasStyle = hasStyle;
        }

        public string StyleSetName { get; }
        public DefaultableBoolean HasStyle { get; }
    }
}
