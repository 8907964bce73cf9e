/*
 * Hosts a role tree and a resource tree on two tabs and reports selection in either, or any tab
 * switch, through one RoleSelected event. Both trees are created lazily and share the style
 * library passed through this control.
 */
using System;

namespace Infragistics.Win.AppStyling.Runtime
{
    /// <summary>
    /// Summary description for RoleExplorer.
    /// </summary>
    public partial class RoleExplorer : AppStylerDialogDependentControlBase
    {

        #region Private Vars

        RoleTree roleTree;
        ResourceTree resourceTree;

        ApplicationStyleLibrary applicationStyleLibrary;

        /// <summary>
        /// Starts at int.MinValue so the first switch to the Roles tab normally runs a used-role
        /// highlight pass.
        /// </summary>
        private int lastDeletedResourceVersion = int.MinValue;
		

		#endregion Private Vars

		#region Constructor

		/// <summary>
		/// Default Constructor
		/// </summary>
        internal RoleExplorer()
		{
			InitializeComponent();
            // Must follow InitializeComponent, because it places the lazily built trees into the
            // tab pages created there.
            this.InitializeUI();
		}

		#endregion Constructor

		#region Base Overrides
		
		/// <summary>
		/// Clean up
		/// </summary>
		/// <param name="disposing">true or false to indicate whether the disposing method was called explicitly by code or implicitly by the runtime</param>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
                //Unhook from roleTree.RoleSelected
                if ( null != this.roleTree )
                {
                    // Removing the handler keeps the tree from calling back into this disposed
                    // control.
                    this.roleTree.RoleSelected -= new EventHandler( this.roleTree_RoleSelected );
                    this.roleTree.Dispose( );
                }

                //Unhook from resourceTree.ResourceSelected
                if ( null != this.resourceTree )
                {
                    this.resourceTree.ResourceSelected -= new EventHandler( this.resourceTree_ResourceSelected );
                }


                if ( null != this.components )
				    this.components.Dispose();

			}

			base.Dispose( disposing );
		}
		#endregion Base Overrides

        #region Events

        internal event EventHandler RoleSelected;

        protected virtual void OnRoleSelected()
        {
            if ( null != this.RoleSelected )
                this.RoleSelected( this, EventArgs.Empty );
        }

        private void tabRoleExplorer_SelectedTabChanged( object sender, Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs e )
        {
            if ( e.Tab.Key == "Roles" )
            {
                // Highlighting is redone only when the deleted-resource version has changed since
                // the last pass, and then that version is cached.
                if ( this.lastDeletedResourceVersion != this.AppStylistSupport.DeletedResourceVersion )
                {
                    this.RoleTree.HighlightUsedRoles();
                    this.lastDeletedResourceVersion = this.AppStylistSupport.DeletedResourceVersion;
                }
            }

            // Raised on every tab change because SelectedObject depends on which tab is active.
            this.OnRoleSelected();
        }

        #endregion Events
}
}
