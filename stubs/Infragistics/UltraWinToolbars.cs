// Stand-in for the Infragistics Windows Forms controls, namespace Infragistics.Win.UltraWinToolbars:
// the toolbars manager shows its toolbars as a MenuStrip on the form (in the top dock area):
// a PopupMenuTool becomes a drop-down, a ButtonTool or StateButtonTool an item, and clicking an
// item raises ToolClick with that tool. As in the designer's files, a tool placed on a toolbar or
// menu takes its caption, sub-tools and state from the manager's tool of the same key.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinToolbars
{
    public enum DockedPosition { Left, Right, Top, Bottom }
    public enum DropDownArrowStyle { Default }
    public enum FormDisplayStyle { Default }
    public enum RuntimeCustomizationOptions { Default }
    public enum StateButtonMenuDisplayStyle { Default }
    public enum ToolDisplayStyle { Default }
    public enum ToolbarStyle { Default }

    public class ToolClickEventArgs : EventArgs
    {
        public ToolClickEventArgs(ToolBase tool) { Tool = tool; }
        public ToolBase Tool { get; }
    }

    public class ToolsCollection : List<ToolBase>
    {
        // Places the manager's tool of that key (e.g. on a popup menu).
        public ToolBase AddTool(string key)
        {
            var tool = new ButtonTool(key);
            Add(tool);
            return tool;
        }
    }
    public class UltraToolbarsCollection : List<UltraToolbar> { }

    public class UltraToolbarsManager : Component, ISupportInitialize
    {
        internal readonly List<UltraToolbarsDockArea> DockAreas = new List<UltraToolbarsDockArea>();

        public UltraToolbarsManager(IContainer container) { container.Add(this); }

        public event EventHandler<ToolClickEventArgs> ToolClick;

        public DefaultableBoolean AlwaysShowMenusExpanded { get; set; }
        public int DesignerFlags { get; set; }
        public Control DockWithinContainer { get; set; }
        public Type DockWithinContainerBaseType { get; set; }
        public FormDisplayStyle FormDisplayStyle { get; set; }
        public bool LockToolbars { get; set; }
        public MiniToolbar MiniToolbar { get; } = new MiniToolbar();
        public RuntimeCustomizationOptions RuntimeCustomizationOptions { get; set; }
        public int ShowFullMenusDelay { get; set; }
        public ToolbarStyle Style { get; set; }
        public UltraToolbarsCollection Toolbars { get; } = new UltraToolbarsCollection();
        public ToolbarSettings ToolbarSettings { get; } = new ToolbarSettings();
        public ToolsCollection Tools { get; } = new ToolsCollection();

        public void BeginInit() { }

        public void EndInit()
        {
            var menu = new MenuStrip();
            foreach (var toolbar in Toolbars)
                foreach (var tool in toolbar.NonInheritedTools) menu.Items.Add(MenuItem(tool));
            var top = DockAreas.Find(a => a.DockedPosition == DockedPosition.Top);
            (top ?? DockWithinContainer).Controls.Add(menu);
            if (top != null) top.Height = menu.PreferredSize.Height;
            var form = DockWithinContainer as Form;
            if (form != null) form.MainMenuStrip = menu;
        }

        // The drop-down of the popup menu tool of that key, as a drop-down button shows it.
        internal ToolStripDropDown PopupMenu(string key)
        {
            var popup = Tools.Find(t => t.Key == key) as PopupMenuTool;
            if (popup == null) return null;
            var menu = new ContextMenuStrip();
            foreach (var sub in popup.Tools) menu.Items.Add(MenuItem(sub));
            return menu;
        }

        ToolStripMenuItem MenuItem(ToolBase placed)
        {
            var tool = Tools.Find(t => t.Key == placed.Key) ?? placed;
            var props = tool.SharedPropsInternal;
            var item = new ToolStripMenuItem(props.Caption ?? tool.Key) { Enabled = props.Enabled, ToolTipText = props.ToolTipText };
            var popup = tool as PopupMenuTool;
            var state = tool as StateButtonTool;
            if (popup != null)
            {
                foreach (var sub in popup.Tools) item.DropDownItems.Add(MenuItem(sub));
                return item;
            }
            if (state != null) item.Checked = state.Checked;
            item.Click += (sender, e) =>
            {
                if (state != null) item.Checked = state.Checked = !state.Checked;
                // Raised once the menu has closed, so a handler that waits (e.g. on a program it
                // starts) does not keep the menu's pointer grab.
                Action raise = () => ToolClick?.Invoke(this, new ToolClickEventArgs(tool));
                if (DockWithinContainer != null && DockWithinContainer.IsHandleCreated) DockWithinContainer.BeginInvoke(raise); else raise();
            };
            return item;
        }
    }

    public class MiniToolbar
    {
        public int ToolRowCount { get; set; }
    }

    public class ToolbarSettings
    {
        public int ToolSpacing { get; set; }
    }

    public class UltraToolbar
    {
        public UltraToolbar(string key) { Key = key; }

        public string Key { get; }
        public int DockedColumn { get; set; }
        public int DockedRow { get; set; }
        public Point FloatingLocation { get; set; }
        public Size FloatingSize { get; set; }
        public bool IsMainMenuBar { get; set; }
        public ToolsCollection NonInheritedTools { get; } = new ToolsCollection();
        public bool ShowInToolbarList { get; set; }
        public string Text { get; set; }
    }

    public class SharedProps
    {
        public string Caption { get; set; }
        public string Category { get; set; }
        public ToolDisplayStyle DisplayStyle { get; set; }
        public bool Enabled { get; set; } = true;
        public bool Spring { get; set; }
        public string ToolTipText { get; set; }
    }

    public abstract class ToolBase
    {
        protected ToolBase(string key) { Key = key; }

        public string Key { get; }
        public SharedProps SharedPropsInternal { get; } = new SharedProps();
        public SharedProps SharedProps { get { return SharedPropsInternal; } }
    }

    public class ButtonTool : ToolBase
    {
        public ButtonTool(string key) : base(key) { }
    }

    public class StateButtonTool : ToolBase
    {
        public StateButtonTool(string key, string optionSetKey) : base(key) { }

        public bool Checked { get; set; }
        public StateButtonMenuDisplayStyle MenuDisplayStyle { get; set; }
    }

    public class PopupMenuTool : ToolBase
    {
        public PopupMenuTool(string key) : base(key) { }

        public DropDownArrowStyle DropDownArrowStyle { get; set; }
        public ToolsCollection Tools { get; } = new ToolsCollection();
    }

    // A dock area docks to its side of the form; the top one holds the menu bar.
    public class UltraToolbarsDockArea : Panel
    {
        DockedPosition position;
        UltraToolbarsManager manager;

        public DockedPosition DockedPosition
        {
            get { return position; }
            set
            {
                position = value;
                Dock = value == DockedPosition.Left ? DockStyle.Left : value == DockedPosition.Right ? DockStyle.Right : value == DockedPosition.Top ? DockStyle.Top : DockStyle.Bottom;
            }
        }
        public int InitialResizeAreaExtent { get; set; }

        public UltraToolbarsManager ToolbarsManager
        {
            get { return manager; }
            set { manager = value; manager.DockAreas.Add(this); }
        }
    }
}
