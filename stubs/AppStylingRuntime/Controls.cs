// Stand-in for the parts of the application-styling runtime assembly (Infragistics AppStylist
// runtime) that the checkout of the runtime lacks: the base classes of its editors, and the role and
// resource trees, role/component/appearance editors, style set drop-down and colour selector it
// hosts. Plain Windows Forms controls: each keeps what it is given and shows it as a list; the
// styling engine's own editing UI is not here.
using System;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.AppStyling;
using Infragistics.Win.Misc;

namespace Infragistics.Win.AppStyling.Runtime
{
    /// <summary>
    /// Plain Windows Forms controls that mostly keep what they are given and show it in a list,
    /// tree or property grid. The role tree adds the library's root roles with their child nodes,
    /// then its component roles and shared objects as top-level nodes, and tags each node with its
    /// object. The editors show the style object fetched for the selected role, and turn each grid
    /// edit into RolePropertyChanged with the grid's object and the changed item's label. An editor
    /// segment calls PopulateUI or ResetUI only when EditObject changes to another reference. The
    /// colour drop-down initialises and hooks its derived control before each show, and unhooks it
    /// when the drop-down closes.
    /// </summary>
    public class AppStylingControlBase : UserControl
    {
        // Turns off the styling of the control and the controls on it.
        internal static void DisableAllAppStyling(Control control)
        {
            var label = control as UltraLabel;
            if (label != null) label.UseAppStyling = false;
            foreach (Control child in control.Controls) DisableAllAppStyling(child);
        }
    }

    public class AppStylerDialogDependentControlBase : AppStylingControlBase
    {
        public AppStylistSupport AppStylistSupport { get; set; }

        public void DisableAppStyling() { DisableAllAppStyling(this); }

        internal virtual void LocalizeStrings() { }

        protected override void OnLoad(EventArgs e)
        {
            LocalizeStrings();
            base.OnLoad(e);
        }
    }

    // A part of an editor that edits one object: EditObject set, it shows it (PopulateUI) or clears (ResetUI).
    internal class EditorSegmentBase : AppStylingControlBase
    {
        object editObject;

        internal AppStylistSupport AppStylistSupport { get; set; }
        internal bool SendPropChangeRequests { get { return AppStylistSupport != null; } }

        internal object EditObject
        {
            get { return editObject; }
            set { if (editObject == value) return; editObject = value; OnEditObjectChanged(); }
        }

        internal event RolePropertyChangedEventHandler RolePropertyChanged;

        internal virtual void LocalizeStrings() { }
        protected virtual void ResetUI() { }
        protected virtual void PopulateUI() { }

        internal void OnEditObjectChanged()
        {
            if (editObject == null) ResetUI(); else PopulateUI();
        }

        internal void OnRolePropertyChanged(object target, string propertyName)
        {
            RolePropertyChanged?.Invoke(this, new RolePropertyChangedEventArgs(target, propertyName));
        }

        protected override void OnLoad(EventArgs e)
        {
            LocalizeStrings();
            base.OnLoad(e);
        }
    }

    // Lists the style sets of the library; picking one commits it.
    public class StyleSetListDropDown : AppStylerDialogDependentControlBase
    {
        readonly ComboBox list = new ComboBox { Dock = DockStyle.Fill, DropDownStyle = ComboBoxStyle.DropDownList };
        ApplicationStyleLibrary library;

        public StyleSetListDropDown()
        {
            Controls.Add(list);
            Height = list.Height;
            list.SelectionChangeCommitted += (s, e) =>
                StyleSetSelectionCommitted?.Invoke(this, new StyleSetEventArgs(SelectedStyleSet));
        }

        internal event StyleSetSelectionCommittedEventHandler StyleSetSelectionCommitted;

        internal ApplicationStyleLibrary ApplicationStyleLibrary
        {
            set { library = value; RefreshStyleSetList(null); }
        }

        internal StyleSetSettings SelectedStyleSet
        {
            get { return list.SelectedItem as StyleSetSettings; }
            set { list.SelectedItem = value; }
        }

        internal void RefreshStyleSetList(StyleSetSettings selected)
        {
            list.Items.Clear();
            list.DisplayMember = "Key";
            if (library != null)
                foreach (StyleSetSettings set in library.StyleSets) list.Items.Add(set);
            SelectedStyleSet = selected;
        }

        internal void UpdateReferences() { RefreshStyleSetList(SelectedStyleSet); }

        internal void SetSelectedStyleSet(string name)
        {
            SelectedStyleSet = library == null ? null : library.StyleSets[name];
        }
    }

    // The UI roles of the library as a tree.
    internal class RoleTree : UserControl
    {
        readonly TreeView tree = new TreeView { Dock = DockStyle.Fill, HideSelection = false };
        ApplicationStyleLibrary library;

        public RoleTree()
        {
            Controls.Add(tree);
            tree.AfterSelect += (s, e) => RoleSelected?.Invoke(this, EventArgs.Empty);
        }

        internal event EventHandler RoleSelected;

        internal ApplicationStyleLibrary ApplicationStyleLibrary
        {
            set { library = value; UpdateReferences(); }
        }

        internal object SelectedObject
        {
            get { return tree.SelectedNode == null ? null : tree.SelectedNode.Tag; }
            set { tree.SelectedNode = Find(tree.Nodes, n => n.Tag == value); }
        }

        internal void UpdateReferences()
        {
            tree.Nodes.Clear();
            if (library == null) return;
            foreach (RoleNode role in library.RootRoles) Add(tree.Nodes, role);
            foreach (ComponentRoleInfo role in library.ComponentRoles) tree.Nodes.Add(new TreeNode(role.Name) { Tag = role });
            foreach (SharedObjectInfo role in library.SharedObjects) tree.Nodes.Add(new TreeNode(role.Name) { Tag = role });
        }

        static void Add(TreeNodeCollection nodes, RoleNode role)
        {
            var node = nodes.Add(role.Name);
            node.Tag = role;
            foreach (RoleNode child in role.Nodes) Add(node.Nodes, child);
        }

        static TreeNode Find(TreeNodeCollection nodes, Predicate<TreeNode> match)
        {
            foreach (TreeNode node in nodes)
            {
                if (match(node)) return node;
                var found = Find(node.Nodes, match);
                if (found != null) return found;
            }
            return null;
        }

        internal string GetSelectedObjectName() { return tree.SelectedNode == null ? null : tree.SelectedNode.Text; }

        internal bool SelectComponentRole(string name) { return Select(n => n.Tag is ComponentRoleInfo && n.Text == name); }
        internal bool SelectUIRole(string name, RoleState state) { return Select(n => n.Tag is RoleNode && n.Text == name); }

        bool Select(Predicate<TreeNode> match)
        {
            var node = Find(tree.Nodes, match);
            if (node != null) tree.SelectedNode = node;
            return node != null;
        }

        internal RoleExplorerContext GetCurrentContext()
        {
            object selected = SelectedObject;
            if (selected is RoleNode) return RoleExplorerContext.UIRole;
            if (selected is ComponentRoleInfo) return RoleExplorerContext.ComponentRole;
            if (selected is SharedObjectInfo) return RoleExplorerContext.SharedObjectRole;
            return RoleExplorerContext.None;
        }

        // Filtering and used-role highlighting belong to the styling engine's tree.
        internal void HighlightUsedRoles() { }
        internal void UpdateUsedStateOfSelectedRoleNode() { }
        internal void FilterBy(string componentRoleName) { }
        internal void RefreshFilterList() { }
        internal ComponentRoleFilterState GetComponentRoleFilterState(string name) { return ComponentRoleFilterState.None; }
    }

    // The resources of the library as a list.
    internal class ResourceTree : UserControl
    {
        readonly ListBox list = new ListBox { Dock = DockStyle.Fill, DisplayMember = "Name" };
        ApplicationStyleLibrary library;

        public ResourceTree()
        {
            Controls.Add(list);
            list.SelectedIndexChanged += (s, e) => ResourceSelected?.Invoke(this, EventArgs.Empty);
        }

        internal event EventHandler ResourceSelected;

        internal ApplicationStyleLibrary ApplicationStyleLibrary
        {
            set { library = value; RefreshResources(false); }
        }

        internal ResourceSettings SelectedResource
        {
            get { return list.SelectedItem as ResourceSettings; }
            set { list.SelectedItem = value; }
        }

        internal string GetSelectedObjectName() { return SelectedResource == null ? null : SelectedResource.Name; }

        internal void RefreshResources(bool retainSelection)
        {
            var selected = SelectedResource;
            list.Items.Clear();
            if (library != null)
                foreach (ResourceSettings resource in library.Resources) list.Items.Add(resource);
            if (retainSelection) SelectedResource = selected;
        }

        internal bool SelectResource(string name)
        {
            SelectedResource = library == null ? null : library.Resources[name];
            return SelectedResource != null;
        }

        internal void UpdateReferences() { RefreshResources(true); }

        // The preview and used-by list belong to the styling engine's tree.
        internal void RefreshResourcePreview() { }
        internal void PopulateUsedByList() { }
    }

    // Shows the selected UI role's style settings.
    internal class RoleEditor : UserControl
    {
        readonly PropertyGrid grid = new PropertyGrid { Dock = DockStyle.Fill };

        public RoleEditor()
        {
            Controls.Add(grid);
            grid.PropertyValueChanged += (s, e) =>
                RolePropertyChanged?.Invoke(this, new RolePropertyChangedEventArgs(grid.SelectedObject, e.ChangedItem.Label));
        }

        internal bool PreviewChunkVisible { get; set; }
        internal event RolePropertyChangedEventHandler RolePropertyChanged;

        internal void SetSelectedObject(StyleSetSettings styleSet, RoleNode role, bool force)
        {
            grid.SelectedObject = styleSet == null || role == null ? null : styleSet.RoleStyles.GetStyle(role.Name, true);
        }

        internal void SelectState(RoleState state) { }
        internal void RefreshResources() { grid.Refresh(); }
        internal Size GetPreferredSize() { return base.GetPreferredSize(Size.Empty); }
    }

    // Shows the selected component role's (or shared object's) settings.
    internal class ComponentRoleEditor : UserControl
    {
        readonly PropertyGrid grid = new PropertyGrid { Dock = DockStyle.Fill };

        public ComponentRoleEditor()
        {
            Controls.Add(grid);
            grid.PropertyValueChanged += (s, e) =>
                RolePropertyChanged?.Invoke(this, new RolePropertyChangedEventArgs(grid.SelectedObject, e.ChangedItem.Label));
        }

        internal event RolePropertyChangedEventHandler RolePropertyChanged;

        internal void SetSelectedObject(StyleSetSettings styleSet, ComponentRoleInfo role)
        {
            SetSelectedObject(styleSet, role == null ? null : role.Name);
        }

        internal void SetSelectedObject(StyleSetSettings styleSet, SharedObjectInfo role)
        {
            grid.SelectedObject = styleSet == null || role == null ? null : styleSet.SharedObjects.GetSharedObject(role.Name, true);
        }

        internal void SetSelectedObject(StyleSetSettings styleSet, string componentRoleName)
        {
            grid.SelectedObject = styleSet == null || componentRoleName == null ? null : styleSet.ComponentStyles.GetComponentStyle(componentRoleName, true);
        }
    }

    // Shows a resource's (or state's) appearance.
    internal class AppearanceEditor : UserControl
    {
        readonly PropertyGrid grid = new PropertyGrid { Dock = DockStyle.Fill };

        public AppearanceEditor()
        {
            Controls.Add(grid);
            grid.PropertyValueChanged += (s, e) =>
                RolePropertyChanged?.Invoke(this, new RolePropertyChangedEventArgs(grid.SelectedObject, e.ChangedItem.Label));
        }

        internal event RolePropertyChangedEventHandler RolePropertyChanged;

        internal void SetAppearance(AppearanceSettings settings, bool force)
        {
            grid.SelectedObject = settings == null ? null : settings.Appearance;
        }
    }

    // A colour button that drops down the control of the derived class to pick a colour.
    internal abstract class ColorDropDownBase : AppStylingControlBase
    {
        readonly Button button = new Button { Dock = DockStyle.Fill, FlatStyle = FlatStyle.Flat };
        ToolStripDropDown dropDown;
        Color color;

        protected ColorDropDownBase()
        {
            Controls.Add(button);
            button.Click += (s, e) => DropDown();
        }

        internal Color Color
        {
            get { return color; }
            set
            {
                if (color == value) return;
                Color original = color;
                color = value;
                button.BackColor = value.IsEmpty ? SystemColors.Control : value;
                ColorChanged?.Invoke(this, new ColorSelectionCommittedEventArgs(original));
            }
        }

        internal event ColorChangedEventHandler ColorChanged;

        internal abstract Control DropDownControl { get; }
        internal abstract void InitializeDropDownControl();
        internal abstract void HookDropDownControlEvents();
        internal abstract void UnHookDropDownControlEvents();

        void DropDown()
        {
            InitializeDropDownControl();
            HookDropDownControlEvents();
            dropDown = new ToolStripDropDown();
            dropDown.Items.Add(new ToolStripControlHost(DropDownControl));
            dropDown.Closed += (s, e) => UnHookDropDownControlEvents();
            dropDown.Show(this, 0, Height);
        }

        internal void CloseUp()
        {
            if (dropDown != null) dropDown.Close();
        }
    }

    // The colour picker: a palette of the known colours; a click commits, Escape cancels.
    internal class TabbedColorSelector : UserControl
    {
        readonly ListBox colors = new ListBox { Dock = DockStyle.Fill };

        public TabbedColorSelector()
        {
            Size = new Size(200, 200);
            Controls.Add(colors);
            foreach (KnownColor known in Enum.GetValues(typeof(KnownColor)))
            {
                Color c = Color.FromKnownColor(known);
                if (!c.IsSystemColor) colors.Items.Add(c.Name);
            }
            colors.Click += (s, e) =>
            {
                Color original = Color;
                SelectColorsOnTabs(Color.FromName((string)colors.SelectedItem));
                Color = Color.FromName((string)colors.SelectedItem);
                ColorSelectionCommitted?.Invoke(this, new ColorSelectionCommittedEventArgs(original));
            };
            colors.KeyDown += (s, e) =>
            {
                if (e.KeyCode == Keys.Escape) ColorSelectionCancelled?.Invoke(this, new ColorSelectionCancelledEventArgs());
            };
        }

        internal Color Color { get; set; }
        internal event ColorSelectionCommittedEventHandler ColorSelectionCommitted;
        internal event ColorSelectionCancelledEventHandler ColorSelectionCancelled;

        internal void SelectColorsOnTabs(Color color)
        {
            colors.SelectedItem = color.IsEmpty ? null : color.Name;
        }
    }
}
