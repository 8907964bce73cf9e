namespace Infragistics.Win.AppStyling.Runtime
{
	using System.Collections;
	using System.ComponentModel;
	using System.Drawing;
    using Infragistics.Shared;
	using Infragistics.Win.Misc;
	using System.Windows.Forms;
	using Infragistics.Win;
	using Infragistics.Win.AppStyling;
	using Infragistics.Win.Layout;
	using Infragistics.Win.UltraWinEditors;
	using Infragistics.Win.UltraWinToolbars;
	using Infragistics.Win.UltraWinTree;
	using Infragistics.Win.UltraWinGrid;


	/// <summary>
	/// Provides a UI for visually displaying and editing AppStyling properties.
	/// </summary>
	public class PropertyEditor : AppStylerDialogDependentControlBase
	{
        
		#region Private Members

		private Hashtable editorControls;
		private InboxControlStyler inboxControlStyler1;

		private System.ComponentModel.IContainer components;
		private RoleEditor roleEditor;
		private ComponentRoleEditor componentRoleEditor;
		private AppearanceEditor appearanceEditor;

		private bool previewChunkVisibleInRoleEditor = true;
        #endregion Private Members

        #region Private Constructor

		internal PropertyEditor() 
		{
			this.InitializeComponent();
			this.InitializeUI();
		}
		#endregion Private Constructor

		#region Protected Dispose

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
		#endregion Protected Dispose

		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this.inboxControlStyler1 = new Infragistics.Win.AppStyling.Runtime.InboxControlStyler(this.components);
			((System.ComponentModel.ISupportInitialize)(this.inboxControlStyler1)).BeginInit();
			// 
			// PropertyEditor
			// 
			this.Name = "PropertyEditor";
			this.Size = new System.Drawing.Size(824, 304);
			// 
			// inboxControlStyler1
			// 
			this.inboxControlStyler1.SetStyleSettings(this, new Infragistics.Win.AppStyling.Runtime.InboxControlStyleSettings("", Infragistics.Win.DefaultableBoolean.Default));
			((System.ComponentModel.ISupportInitialize)(this.inboxControlStyler1)).EndInit();

		}

        #region InitializeUI
		private void InitializeUI()
		{
            this.inboxControlStyler1.DefaultStyleLibraryName = "AppStylistDesignerStyleLibrary";
			this.RoleEditor.Dock = DockStyle.Fill;
			this.ComponentRoleEditor.Dock = DockStyle.Fill;
			this.AppearanceEditor.Dock = DockStyle.Fill;

			// populate table
			this.editorControls = new Hashtable();
			this.editorControls["UIRoles"] = this.RoleEditor;
			this.editorControls["ComponentRoles"] = this.ComponentRoleEditor;
			this.editorControls["Resources"] = this.AppearanceEditor;

			// add controls
			this.Controls.Add(this.RoleEditor);
			this.Controls.Add(this.ComponentRoleEditor);
			this.Controls.Add(this.AppearanceEditor);

			// add background.
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(PropertyEditor));
			this.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("appearance1.ImageBackground")));
		}

        #endregion InitializeUI

		/// <summary>
		/// Reloads the resource UI entries.
		/// </summary>
		internal void RefreshResources()
		{
			this.RoleEditor.RefreshResources();
		}

		/// <summary>
		/// Sets the selected object to be displayed in the property editor.
		/// </summary>
		/// <param name="editObject">The selected object to be edited</param>
		/// <param name="newSelectedTabKey">The associated tab string</param>
		internal void SetSelectedObject(StyleSetSettings styleSet, object editObject, string newSelectedTabKey)
		{
			this.SetSelectedObject(styleSet, editObject, newSelectedTabKey, false);
		}

		/// <summary>
		/// Sets the selected object to be displayed in the property editor, optionally forcing a refresh.
		/// </summary>
		internal void SetSelectedObject(StyleSetSettings styleSet, object editObject, string newSelectedTabKey, bool force)
		{
			// hide and show only those editors that are needed.
			foreach (Control edt in this.Controls)
				edt.Visible = false;

			if (this.editorControls.ContainsKey(newSelectedTabKey))
				((Control)this.editorControls[newSelectedTabKey]).Visible = true;

			switch (newSelectedTabKey)
			{
				case "UIRoles":
					this.RoleEditor.SetSelectedObject(styleSet, (RoleNode)editObject, force);
					break;

				case "ComponentRoles":

					if (editObject is ComponentRoleInfo)
						this.ComponentRoleEditor.SetSelectedObject(styleSet, (ComponentRoleInfo)editObject);

					else if (editObject is SharedObjectInfo)
						this.ComponentRoleEditor.SetSelectedObject(styleSet, (SharedObjectInfo)editObject);

					else if (editObject == null)
						this.ComponentRoleEditor.SetSelectedObject(styleSet, (ComponentRoleInfo)null);

					else if (editObject is string)
						this.ComponentRoleEditor.SetSelectedObject(styleSet, (string)editObject);
					break;

				case "Resources":
					this.AppearanceEditor.SetAppearance((AppearanceSettings)editObject, force);
					break;

				case "Empty":
					this.AppearanceEditor.SetAppearance(null, force);
					break;
			}
		}

		/// <summary>
		/// Sets the selected state of the property editor.
		/// </summary>
		/// <param name="roleState"></param>
		internal void SelectState(RoleState roleState)
		{
			// currently the only role editor is able to select roles
			if (this.Controls.Count == 0 || this.Controls[0] != this.RoleEditor)
				return;

			this.RoleEditor.SelectState(roleState);
		}

		#region GetPreferredSize

		/// <summary>
		/// Returns the preferred size of the property editor.
		/// </summary>
		/// <returns></returns>
		public Size GetPreferredSize()
		{
			return this.RoleEditor.GetPreferredSize();
		}

		#endregion //GetPreferredSize

		#region Properties

		internal AppearanceEditor AppearanceEditor
		{
			get
			{
				if (this.appearanceEditor == null)
				{
					this.appearanceEditor = new AppearanceEditor();
					this.appearanceEditor.RolePropertyChanged += new RolePropertyChangedEventHandler(this.editor_RolePropertyChanged);
				}

				return this.appearanceEditor;
			}
		}

		internal ComponentRoleEditor ComponentRoleEditor
		{
			get
			{
				if (this.componentRoleEditor == null)
				{
					this.componentRoleEditor = new ComponentRoleEditor();
					this.componentRoleEditor.RolePropertyChanged += new RolePropertyChangedEventHandler(this.editor_RolePropertyChanged);
				}

				return this.componentRoleEditor;
			}
		}

		internal RoleEditor RoleEditor
		{
			get
			{
				if (this.roleEditor == null)
				{
					this.roleEditor = new RoleEditor();

					// This will be specified by the form.
					//
					this.roleEditor.PreviewChunkVisible = this.PreviewChunkVisibleInRoleEditor;
					this.roleEditor.RolePropertyChanged += new RolePropertyChangedEventHandler(this.editor_RolePropertyChanged);
				}

				return this.roleEditor;
			}
		}
		#endregion //Properties

		#region PreviewChunkVisibleInRoleEditor
		/// <summary>
		/// Gets/sets whether the preview chunk is visible in the role editor.
		/// </summary>
		public bool PreviewChunkVisibleInRoleEditor
		{
			get { return this.previewChunkVisibleInRoleEditor; }
			set
			{
				if (this.previewChunkVisibleInRoleEditor == value)
					return;

				this.previewChunkVisibleInRoleEditor = value;

				if (this.roleEditor != null)
					this.RoleEditor.PreviewChunkVisible = value;
			}
		}
		#endregion //PreviewChunkVisibleInRoleEditor

		#region Events

		#region RolePropertyChanged
		/// <summary>
		/// Fires after any property on the associated role object changes.
		/// </summary>
		internal event RolePropertyChangedEventHandler RolePropertyChanged;

		/// <summary>
		/// Fires the <see cref="RolePropertyChanged"/> event.
		/// </summary>
		/// <param name="target"></param>
		/// <param name="propertyName"></param>
		protected virtual void OnRolePropertyChanged(object target, string propertyName)
		{
			if (this.RolePropertyChanged != null)
				this.RolePropertyChanged(this, new RolePropertyChangedEventArgs(target, propertyName));
		}
		#endregion //RolePropertyChanged

		private void editor_RolePropertyChanged(object sender, RolePropertyChangedEventArgs e)
		{
			this.OnRolePropertyChanged(e.Target, e.PropertyName);
		}
		#endregion //Events
    }
}
