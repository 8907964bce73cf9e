/*
 * Edits the border style and button style of one role's style settings within a style set.
 * SetSelectedObject records the style set and role node, and when either changes it makes that
 * role's settings the edit object. PopulateUI loads the two combos from those settings, and
 * ResetUI returns them to Default and disables them. Both do this with the combo handlers
 * unhooked, so their own assignments raise no change. When the user picks a value, the handler
 * asks AppStylistSupport to apply it and raises OnRolePropertyChanged only when that request
 * reports a change.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using Infragistics.Win;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.AppStyling;
using Infragistics.Win.AppStyling.Definitions;

namespace  Infragistics.Win.AppStyling.Runtime
{
	/// <summary>
	/// Allows users to modify the UI Role Properties.
	/// </summary>
	internal class UIRolePropertiesEditor : EditorSegmentBase
	{
		private System.ComponentModel.Container components = null;
		// keeps track of which UIRole node is selected
		private RoleNode	roleNode;

		private Infragistics.Win.UltraWinEditors.UltraComboEditor cboBorderStyle;
		private Infragistics.Win.UltraWinEditors.UltraComboEditor cboButtonStyle;
		private Infragistics.Win.Misc.UltraLabel lblButtonStyle;
		private Infragistics.Win.Misc.UltraLabel lblBorderStyle;

		// keeps track of which StyleSet node is selected
		private StyleSetSettings selectedStyleSet;
		
		/// <summary>
		/// InitializeComponent must run first because InitializeUI fills the combos it creates.
		/// Handlers are not hooked here; they are first attached in the finally block of ResetUI or
		/// PopulateUI.
		/// </summary>
		public UIRolePropertiesEditor()
		{
			InitializeComponent();

			this.InitializeUI();
		}
		protected override void Dispose(bool disposing)
		{
			if ( disposing )
			{
				if ( components != null )
					components.Dispose();
			}
			base.Dispose( disposing );
		}
		#region Component Designer generated code
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(UIRolePropertiesEditor));
			this.cboBorderStyle = new Infragistics.Win.UltraWinEditors.UltraComboEditor();
			this.cboButtonStyle = new Infragistics.Win.UltraWinEditors.UltraComboEditor();
			this.lblButtonStyle = new Infragistics.Win.Misc.UltraLabel();
			this.lblBorderStyle = new Infragistics.Win.Misc.UltraLabel();
			((System.ComponentModel.ISupportInitialize)(this.cboBorderStyle)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.cboButtonStyle)).BeginInit();
			this.SuspendLayout();
			// 
			// cboBorderStyle
			// 
			this.cboBorderStyle.DropDownResizeHandleStyle = Infragistics.Win.DropDownResizeHandleStyle.Standard;
			this.cboBorderStyle.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList;
			this.cboBorderStyle.Location = new System.Drawing.Point(148, 9);
			this.cboBorderStyle.Name = "cboBorderStyle";
			this.cboBorderStyle.Size = new System.Drawing.Size(144, 23);
			this.cboBorderStyle.TabIndex = 1;
			// 
			// cboButtonStyle
			// 
			this.cboButtonStyle.DropDownResizeHandleStyle = Infragistics.Win.DropDownResizeHandleStyle.Standard;
			this.cboButtonStyle.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList;
			this.cboButtonStyle.Location = new System.Drawing.Point(148, 38);
			this.cboButtonStyle.Name = "cboButtonStyle";
			this.cboButtonStyle.Size = new System.Drawing.Size(144, 23);
			this.cboButtonStyle.TabIndex = 6;
			// 
			// lblButtonStyle
			// 
			this.lblButtonStyle.BackColorInternal = System.Drawing.Color.Transparent;
			this.lblButtonStyle.Location = new System.Drawing.Point(16, 40);
			this.lblButtonStyle.Name = "lblButtonStyle";
			this.lblButtonStyle.Size = new System.Drawing.Size(132, 23);
			this.lblButtonStyle.TabIndex = 4;
			this.lblButtonStyle.Text = "Button Style:";
			// 
			// lblBorderStyle
			// 
			this.lblBorderStyle.BackColorInternal = System.Drawing.Color.Transparent;
			this.lblBorderStyle.Location = new System.Drawing.Point(16, 16);
			this.lblBorderStyle.Name = "lblBorderStyle";
			this.lblBorderStyle.Size = new System.Drawing.Size(132, 23);
			this.lblBorderStyle.TabIndex = 5;
			this.lblBorderStyle.Text = "Border Style:";
			// 
			// UIRolePropertiesEditor
			// 
			this.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("$this.BackgroundImage")));
			this.Controls.Add(this.lblBorderStyle);
			this.Controls.Add(this.lblButtonStyle);
			this.Controls.Add(this.cboButtonStyle);
			this.Controls.Add(this.cboBorderStyle);
			this.Name = "UIRolePropertiesEditor";
			this.Size = new System.Drawing.Size(528, 224);
			((System.ComponentModel.ISupportInitialize)(this.cboBorderStyle)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.cboButtonStyle)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();

		}
		#endregion

		private void InitializeUI()
		{
			Utils.FillComboFromEnum(this.cboBorderStyle, UIElementBorderStyle.Default);
			Utils.FillComboFromEnum(this.cboButtonStyle, UIElementButtonStyle.Default);
		}

		private void HookEvents()
		{
			this.cboBorderStyle.ValueChanged += new System.EventHandler(this.cboBorderStyle_ValueChanged);
			this.cboButtonStyle.ValueChanged += new System.EventHandler(this.cboButtonStyle_ValueChanged);
		}

		private void UnHookEvents()
		{
			this.cboBorderStyle.ValueChanged -= new System.EventHandler(this.cboBorderStyle_ValueChanged);
			this.cboButtonStyle.ValueChanged -= new System.EventHandler(this.cboButtonStyle_ValueChanged);
		}

		// Localize all the strings on this editor
		internal override void LocalizeStrings()
		{
			base.LocalizeStrings();

			this.lblBorderStyle.Text = Shared.SR.GetString("UIRolePropertiesEditor_Label_BorderStyle");
			this.lblButtonStyle.Text = Shared.SR.GetString("UIRolePropertiesEditor_Label_ButtonStyle");
		}

		protected override void ResetUI()
		{
            // base class method
			base.ResetUI();

			// Unhooked so that setting Value below does not send property change requests. The
			// finally block re-hooks the handlers even if an assignment throws.
			this.UnHookEvents();

			try
			{
				this.cboBorderStyle.Value = UIElementBorderStyle.Default;
				this.cboButtonStyle.Value = UIElementButtonStyle.Default;

				// disable controls on the panel
				this.cboBorderStyle.Enabled = false;
				this.cboButtonStyle.Enabled = false;
			}
			finally
			{
				this.HookEvents();
			}
		}

		// Override the PopulateUI method.
		protected override void PopulateUI()
		{
            // base class method
			base.PopulateUI();

			this.UnHookEvents();
			
			try
			{
				// StyleSettings is null when no style set or role node is selected, and then the
				// combos keep their current state.
				if ( this.StyleSettings != null )
				{
					this.cboBorderStyle.Value = this.StyleSettings.BorderStyle;
					this.cboButtonStyle.Value = this.StyleSettings.ButtonStyle;

					// enable or disable the controls
					this.cboBorderStyle.Enabled = this.roleNode.IsPropertySupported( SupportedRoleProperties.BorderStyle );
					this.cboButtonStyle.Enabled = this.roleNode.IsPropertySupported( SupportedRoleProperties.ButtonStyle );
				}
			}
			finally
			{
				this.HookEvents();
			}
		}

		internal void SetSelectedObject( StyleSetSettings styleSet, RoleNode roleNode )
		{
			// The default is no force, so re-selecting the same pair does nothing.
			this.SetSelectedObject(styleSet, roleNode, false);
		}

		// SetSelected is called to set the selected node on the editor.
		internal void SetSelectedObject( StyleSetSettings styleSet, RoleNode roleNode, bool force )
		{
			// Compares by reference. The same style set and role node with force false leave the
			// panel untouched.
			bool changed = force || (this.selectedStyleSet != styleSet || this.roleNode != roleNode);

			// hold the currently selected node
			this.roleNode = roleNode;

			// hold the node that the selected nodes are a child of.
			this.selectedStyleSet = styleSet;

			if ( changed )
			{
				// if the edit object is different than the new style setting object that
				// is selected, then refresh the panel with the right values.
				// Set the edit object = to the new value.
				this.EditObject = this.StyleSettings;

				// if forced, call OnEditObjectChanged to allow edit chages on the same object
				if ( force )
					this.OnEditObjectChanged();
			}
		}

		#region Private Properties
		private RoleNode RoleNode
		{
			get{ return this.roleNode; }
		}
        
		private StyleSetSettings SelectedStyleSet
		{
			get{ return this.selectedStyleSet; }
		}

		private StyleSettings StyleSettings
		{
			get
			{
				if ( this.SelectedStyleSet == null )
					return null;

				if ( this.RoleNode == null )
					return null;

				// The role's style is looked up by the role node's name in the selected style
				// set's role styles. The property is re-evaluated on every access, so the handlers
				// always target the current selection.
				return this.SelectedStyleSet.RoleStyles.GetStyle( this.RoleNode.Name, true );
			}
		}

		#endregion // Private Properties

		private void cboBorderStyle_ValueChanged(object sender, System.EventArgs e)
		{
			Infragistics.Win.UltraWinEditors.UltraComboEditor combo = sender as Infragistics.Win.UltraWinEditors.UltraComboEditor;
			// Unboxes the combo's value, which must be a UIElementBorderStyle member.
			UIElementBorderStyle newVal = (UIElementBorderStyle)combo.Value;

			bool propChanged = false;
			
			// With requests turned off, the value change is neither applied nor reported.
			if ( this.SendPropChangeRequests )
			{
				propChanged = this.AppStylistSupport.RequestPropChange( this.StyleSettings, "BorderStyle", newVal );
			}
			
			// The event is raised only after the change request succeeds, so listeners never see a
			// change that was refused.
			if ( propChanged )
				this.OnRolePropertyChanged( this.StyleSettings, "BorderStyle" );
		}

		private void cboButtonStyle_ValueChanged(object sender, System.EventArgs e)
		{
			Infragistics.Win.UltraWinEditors.UltraComboEditor combo = sender as Infragistics.Win.UltraWinEditors.UltraComboEditor;
			UIElementButtonStyle newVal = (UIElementButtonStyle)combo.Value;

			bool propChanged = false;
			
			if ( this.SendPropChangeRequests )
			{
				propChanged = this.AppStylistSupport.RequestPropChange( this.StyleSettings, "ButtonStyle", newVal );
			}
			
			if ( propChanged )
				this.OnRolePropertyChanged( this.StyleSettings, "ButtonStyle" );
		}
	}
}
