using System;

namespace Infragistics.Win.AppStyling.Runtime
{
    /// <summary>
    /// Summary description for RoleExplorer.
    /// </summary>
    public partial class RoleExplorer : AppStylerDialogDependentControlBase
    {
        #region Private Vars

        private Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage ultraTabSharedControlsPage1;
        private Infragistics.Win.UltraWinTabControl.UltraTabPageControl ultraTabPageControl1;
        private Infragistics.Win.UltraWinTabControl.UltraTabControl tabRoleExplorer;
        private Infragistics.Win.UltraWinTabControl.UltraTabPageControl ultraTabPageControl3;
        private System.ComponentModel.Container components;

        #endregion Private Vars

        #region Init

        private void InitializeComponent()
        {
            Infragistics.Win.Appearance appearance4 = new Infragistics.Win.Appearance();
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(RoleExplorer));
            
            Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance2 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance3 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance5 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinTabControl.UltraTab ultraTab1 = new Infragistics.Win.UltraWinTabControl.UltraTab(true);
            Infragistics.Win.UltraWinTabControl.UltraTab ultraTab2 = new Infragistics.Win.UltraWinTabControl.UltraTab();
            this.ultraTabPageControl1 = new Infragistics.Win.UltraWinTabControl.UltraTabPageControl();
            this.ultraTabPageControl3 = new Infragistics.Win.UltraWinTabControl.UltraTabPageControl();
            this.tabRoleExplorer = new Infragistics.Win.UltraWinTabControl.UltraTabControl();
            this.ultraTabSharedControlsPage1 = new Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage();
            ((System.ComponentModel.ISupportInitialize)(this.tabRoleExplorer)).BeginInit();
            this.tabRoleExplorer.SuspendLayout();
            this.SuspendLayout();
            // 
            // ultraTabPageControl1
            // 
            this.ultraTabPageControl1.Location = new System.Drawing.Point(1, 20);
            this.ultraTabPageControl1.Name = "ultraTabPageControl1";
            this.ultraTabPageControl1.Size = new System.Drawing.Size(278, 251);
            // 
            // ultraTabPageControl3
            // 
            this.ultraTabPageControl3.Location = new System.Drawing.Point(-10000, -10000);
            this.ultraTabPageControl3.Name = "ultraTabPageControl3";
            this.ultraTabPageControl3.Size = new System.Drawing.Size(278, 251);
            // 
            // tabRoleExplorer
            // 
            appearance1.BackColor = System.Drawing.Color.Transparent;
            appearance1.BorderColor = System.Drawing.Color.Transparent;
            appearance1.ForeColor = System.Drawing.Color.White;
            appearance1.TextVAlignAsString = "Bottom";
            this.tabRoleExplorer.Appearance = appearance1;
            appearance2.BackColor = System.Drawing.Color.FromArgb(((byte)(197)), ((byte)(199)), ((byte)(203)));
            appearance2.BorderColor = System.Drawing.Color.Transparent;
            this.tabRoleExplorer.ClientAreaAppearance = appearance2;
            this.tabRoleExplorer.Controls.Add(this.ultraTabSharedControlsPage1);
            this.tabRoleExplorer.Controls.Add(this.ultraTabPageControl1);
            this.tabRoleExplorer.Controls.Add(this.ultraTabPageControl3);
            appearance3.Cursor = System.Windows.Forms.Cursors.Hand;
            appearance3.ForeColor = System.Drawing.Color.White;
            this.tabRoleExplorer.HotTrackAppearance = appearance3;
            this.tabRoleExplorer.Location = new System.Drawing.Point(8, 32);
            this.tabRoleExplorer.Name = "tabRoleExplorer";
            appearance4.ForeColor = System.Drawing.Color.FromArgb(((byte)(21)), ((byte)(28)), ((byte)(85)));
            appearance4.ImageBackground = ((System.Drawing.Image)(resources.GetObject("appearance4.ImageBackground")));
            appearance4.ImageBackgroundStretchMargins = new Infragistics.Win.ImageBackgroundStretchMargins(5, 14, 5, 0);
            appearance4.ImageBackgroundStyle = Infragistics.Win.ImageBackgroundStyle.Stretched;
            appearance4.TextVAlignAsString = "Bottom";
            this.tabRoleExplorer.SelectedTabAppearance = appearance4;
            this.tabRoleExplorer.SharedControlsPage = this.ultraTabSharedControlsPage1;
            this.tabRoleExplorer.Size = new System.Drawing.Size(280, 272);
            this.tabRoleExplorer.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.ButtonTabsShaded;
            appearance5.BackColor = System.Drawing.Color.FromArgb(((byte)(21)), ((byte)(28)), ((byte)(85)));
            this.tabRoleExplorer.TabHeaderAreaAppearance = appearance5;
            this.tabRoleExplorer.TabIndex = 0;
            ultraTab1.Key = "Roles";
            ultraTab1.TabPage = this.ultraTabPageControl1;
            ultraTab1.Text = "Roles";
            ultraTab2.Key = "Resources";
            ultraTab2.TabPage = this.ultraTabPageControl3;
            ultraTab2.Text = "Resources";
            this.tabRoleExplorer.Tabs.AddRange(new Infragistics.Win.UltraWinTabControl.UltraTab[] {
            ultraTab1,
            ultraTab2});
            this.tabRoleExplorer.UseFlatMode = Infragistics.Win.DefaultableBoolean.True;
            this.tabRoleExplorer.UseHotTracking = Infragistics.Win.DefaultableBoolean.True;
            this.tabRoleExplorer.UseOsThemes = Infragistics.Win.DefaultableBoolean.False;
            this.tabRoleExplorer.SelectedTabChanged += new Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventHandler(this.tabRoleExplorer_SelectedTabChanged);
            // 
            // ultraTabSharedControlsPage1
            // 
            this.ultraTabSharedControlsPage1.Location = new System.Drawing.Point(-10000, -10000);
            this.ultraTabSharedControlsPage1.Name = "ultraTabSharedControlsPage1";
            this.ultraTabSharedControlsPage1.Size = new System.Drawing.Size(278, 251);
            // 
            // RoleExplorer
            // 
            this.BackColor = System.Drawing.Color.FromArgb(((byte)(21)), ((byte)(28)), ((byte)(85)));
            this.Controls.Add(this.tabRoleExplorer);
            this.Name = "RoleExplorer";
            this.Size = new System.Drawing.Size(304, 312);
            ((System.ComponentModel.ISupportInitialize)(this.tabRoleExplorer)).EndInit();
            this.tabRoleExplorer.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private void InitializeUI()
        {

            this.tabRoleExplorer.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tabRoleExplorer.BringToFront();

            this.tabRoleExplorer.Tabs["Roles"].TabPage.Controls.Add(this.RoleTree);
            this.RoleTree.Dock = System.Windows.Forms.DockStyle.Fill;
            this.RoleTree.BringToFront();

            this.tabRoleExplorer.Tabs["Resources"].TabPage.Controls.Add(this.ResourceTree);
            this.ResourceTree.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ResourceTree.BringToFront();
        }

        #endregion Init

        #region Methods

        #region Public / Internal

        internal void EnableControls()
        {
            bool enabled = this.AppStylistSupport.HasSelectedStyleSet;

            this.RoleTree.Enabled = enabled;

            this.ResourceTree.Enabled = (null != this.ApplicationStyleLibrary);
        }

        internal string GetSelectedObjectName()
        {
            if ( null == this.SelectedObject )
                return null;

            Infragistics.Win.UltraWinTabControl.UltraTab tab = this.tabRoleExplorer.SelectedTab;

            if ( null == tab )
                return null;

            switch( tab.Key )
            {
                case "Roles":
                    {
                        return this.RoleTree.GetSelectedObjectName( );
                    }
                case "Resources":
                    {
                        return this.ResourceTree.GetSelectedObjectName( );
                    }
            }

            return null;
        }

        internal void RefreshResources()
        {
            this.RefreshResources( false );
        }

        internal void RefreshResources( bool retainSelection )
        {
            this.ResourceTree.RefreshResources( retainSelection );
        }

        internal void RefreshResourcePreview()
        {
            this.ResourceTree.RefreshResourcePreview();
        }

        internal void RefreshUsedByList()
        {
            this.ResourceTree.PopulateUsedByList();
        }

        internal void SelectComponentRole( string name )
        {
            bool wasSelected = this.RoleTree.SelectComponentRole(name);

            if ( wasSelected )
                this.tabRoleExplorer.SelectedTab = this.tabRoleExplorer.Tabs["Roles"];
        }

        internal void SelectResource( string name )
        {
            bool wasSelected = this.ResourceTree.SelectResource( name );

            if ( wasSelected )
                this.tabRoleExplorer.SelectedTab = this.tabRoleExplorer.Tabs["Resources"];
        }
        internal void SelectUIRole( string name )
        {
            this.SelectUIRole( name, RoleState.Normal );
        }

        internal void SelectUIRole( string name, RoleState roleState )
        {
            bool wasSelected = this.RoleTree.SelectUIRole( name, roleState );

            if ( wasSelected )
                this.tabRoleExplorer.SelectedTab = this.tabRoleExplorer.Tabs["Roles"];
        }


        internal void SetSelectedObject( object newSelectedObject )
        {
            if ( newSelectedObject is RoleNode || newSelectedObject is ComponentRoleInfo || newSelectedObject is SharedObjectInfo )
            {
                this.SetSelectedRole( newSelectedObject );
                return;
            }
            if ( newSelectedObject is ResourceSettings )
            {
                this.SetSelectedResource( (ResourceSettings)newSelectedObject );
                return;
            }
            if ( null == newSelectedObject )
            {
                this.ClearSelectedObject( );
            }
        }

        internal void UpdateReferences()
        {
            this.RoleTree.UpdateReferences();
            this.ResourceTree.UpdateReferences();
        }

        internal void UpdateUsedStateOfAllRoles()
        {
            this.RoleTree.HighlightUsedRoles();
        }

        internal void UpdateUsedStateOfSelectedRoleNode()
        {
            switch ( this.GetCurrentContext( ) )
            {

                case RoleExplorerContext.ComponentRole:
                case RoleExplorerContext.SharedObjectRole:
                case RoleExplorerContext.StyleSet:
                case RoleExplorerContext.UIRole:
                    {
                        this.RoleTree.UpdateUsedStateOfSelectedRoleNode();
                        break;
                    }
            }
        }

        internal void FilterBy(string componentRoleName)
        {
            this.RoleTree.FilterBy(componentRoleName);
        }

        internal void RefreshFilterList()
        {
            this.RoleTree.RefreshFilterList();
        }

        internal ComponentRoleFilterState GetComponentRoleFilterState(string name)
        {
            return this.RoleTree.GetComponentRoleFilterState(name);
        }

        #endregion Public / Internal

        #region Private

        private void ClearSelectedObject()
        {
            if ( null == this.ApplicationStyleLibrary )
                return;

            Infragistics.Win.UltraWinTabControl.UltraTab tab = this.tabRoleExplorer.SelectedTab;

            switch ( tab.Key )
            {
                case "Roles":
                    {
                        this.SetSelectedRole( null );
                        break;
                    }
                case "Resources":
                    {
                        this.SetSelectedResource( null );
                        break;
                    }
            }
        }

        internal RoleExplorerContext GetCurrentContext()
        {
            if ( null == this.tabRoleExplorer.SelectedTab )
                return RoleExplorerContext.Unknown;

            if ( this.tabRoleExplorer.SelectedTab.Key == "Resources" )
            {
                if ( null != this.ResourceTree.SelectedResource )
                    return RoleExplorerContext.Resource;

                return RoleExplorerContext.None;
            }

            if ( this.tabRoleExplorer.SelectedTab.Key == "Roles" )
            {
                return this.RoleTree.GetCurrentContext();
            }

            return RoleExplorerContext.Unknown;
        }

        private void SetSelectedRole( object roleNode )
        {
            this.tabRoleExplorer.SelectedTab = this.tabRoleExplorer.Tabs["Roles"];

            this.RoleTree.SelectedObject = roleNode;;
        }

        private void SetSelectedResource( ResourceSettings resourceSettings )
        {
            this.tabRoleExplorer.SelectedTab = this.tabRoleExplorer.Tabs["Resources"];

            this.ResourceTree.SelectedResource = resourceSettings;
        }

        internal override void LocalizeStrings()
        {
            base.LocalizeStrings();

            //Roles
            this.tabRoleExplorer.Tabs["Roles"].Text = Shared.SR.GetString( "RoleExplorer_Tab_Roles" );
            //Resources
            this.tabRoleExplorer.Tabs["Resources"].Text = Shared.SR.GetString( "RoleExplorer_Tab_Resources" );
            
        }

        #endregion Private


        #endregion Methods

        #region Properties

        #region Public / Internal

        internal ApplicationStyleLibrary ApplicationStyleLibrary
        {
            get
            {
                return this.applicationStyleLibrary;
            }
            set
            {
                if ( this.applicationStyleLibrary == value )
                    return;

                this.applicationStyleLibrary = value;

                this.RoleTree.ApplicationStyleLibrary = this.applicationStyleLibrary;
                this.ResourceTree.ApplicationStyleLibrary = this.applicationStyleLibrary;
            }
        }

        internal object SelectedObject
        {
            get
            {
                Infragistics.Win.UltraWinTabControl.UltraTab tab = this.tabRoleExplorer.SelectedTab;

                if ( null == tab )
                    return null;

                switch( tab.Key )
                {
                    case "Roles":
                        {
                            return this.roleTree.SelectedObject;
                        }
                    case "Resources":
                        {
                            return this.ResourceTree.SelectedResource;
                        }
                }

                return null;
            }
        }

        

        #endregion Public / Internal

        #region Private / Internal

        internal RoleTree RoleTree
        {
            get
            {
                if ( null == this.roleTree )
                {
                    this.roleTree = new RoleTree();
                    this.roleTree.ApplicationStyleLibrary = this.ApplicationStyleLibrary;
                    this.roleTree.RoleSelected +=new EventHandler(roleTree_RoleSelected);
                }

                return this.roleTree;
            }
        }

        internal ResourceTree ResourceTree
        {
            get
            {
                if ( null == this.resourceTree )
                {
                    this.resourceTree = new ResourceTree();
                    this.resourceTree.ApplicationStyleLibrary = this.ApplicationStyleLibrary;
                    this.resourceTree.ResourceSelected +=new EventHandler(resourceTree_ResourceSelected);
                }

                return this.resourceTree;
            }
        }

        private void resourceTree_ResourceSelected(object sender, EventArgs e)
        {
            this.OnRoleSelected();
        }

        private void roleTree_RoleSelected( object sender, EventArgs e )
        {
            this.OnRoleSelected();
        }


        #endregion Private / Internal


        #endregion Properties
    }
}
