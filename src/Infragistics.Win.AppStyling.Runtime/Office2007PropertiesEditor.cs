/*
 * Shows and edits the Office 2007 color scheme and custom blend color of the application style
 * library reached through AppStylistSupport. UpdateUI loads library values into the combo, the
 * color dropdown and the checkbox with handlers detached. The handlers then push user edits
 * through RequestPropChange and raise IslPropertyChanged only when a change was accepted. The
 * checkbox acts as an on/off switch for blending: with it cleared, the blend color sent is
 * Color.Empty. The color and combo handlers are attached only by HookEvents, which runs from
 * UpdateUI, so UpdateUI must run before edits reach the library.
 */
namespace Infragistics.Win.AppStyling.Runtime
{
    using System;
	using System.ComponentModel;
	using System.Drawing;
	using Infragistics.Win.Misc;
	using System.Text;
	using System.Windows.Forms;
	using Infragistics.Win;
	using Infragistics.Win.AppStyling;
	using Infragistics.Win.Layout;
	using Infragistics.Win.UltraWinEditors;
	using Infragistics.Win.UltraWinToolbars;
	using Infragistics.Win.UltraWinTree;
	using Infragistics.Win.UltraWinGrid;

    using Infragistics.Shared;

	/// <summary>
	/// Provides a UI for visually displaying and editing AppStyling properties.
	/// </summary>
    public class Office2007PropertiesEditor : AppStylerDialogDependentControlBase
    {
		#region Private Members
	
		private UltraCheckEditor chkApply;
		private UltraLabel lblColorScheme;
		private UltraComboEditor cboColorScheme;

		private UltraGroupBox grpContainer;
		/// <summary>
		/// This panel only reserves a position and size in the group box; InitializeUI swaps the
		/// real color dropdown into its place.
		/// </summary>
		private System.Windows.Forms.Panel _tcsddTransformColorPlaceholder;
		private System.ComponentModel.Container components;
		private TabbedColorSelectorDropDown tcsddTransformColor;

		#endregion Private Members

		#region Private Constructor

		internal Office2007PropertiesEditor() 
		{
			this.SetStyle(ControlStyles.Selectable, false);
			// InitializeComponent must come first because InitializeUI fills the combo and
			// replaces the placeholder panel created there.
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

		#region Private Methods

		#region InitializeComponent

		private void InitializeComponent()
		{
			Infragistics.Win.Appearance appearance3 = new Infragistics.Win.Appearance();
			Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
			Infragistics.Win.Appearance appearance2 = new Infragistics.Win.Appearance();
			this.chkApply = new Infragistics.Win.UltraWinEditors.UltraCheckEditor();
			this.lblColorScheme = new Infragistics.Win.Misc.UltraLabel();
			this.cboColorScheme = new Infragistics.Win.UltraWinEditors.UltraComboEditor();
			this.grpContainer = new Infragistics.Win.Misc.UltraGroupBox();
			this._tcsddTransformColorPlaceholder = new System.Windows.Forms.Panel();
			((System.ComponentModel.ISupportInitialize)(this.chkApply)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.cboColorScheme)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.grpContainer)).BeginInit();
			this.grpContainer.SuspendLayout();
			this.SuspendLayout();
			// 
			// chkApply
			// 
			this.chkApply.Location = new System.Drawing.Point(11, 55);
			this.chkApply.Name = "chkApply";
			this.chkApply.Size = new System.Drawing.Size(129, 20);
			appearance3.FontData.Name = "Tahoma";
			appearance3.FontData.SizeInPoints = 8F;
			appearance3.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(139)))), ((int)(((byte)(143)))), ((int)(((byte)(152)))));
			this.chkApply.Appearance = appearance3;
			this.chkApply.TabIndex = 0;
			this.chkApply.Text = "Apply Color Blend";
			this.chkApply.CheckedChanged += new System.EventHandler(this.chkApply_CheckedChanged);
			// 
			// lblColorScheme
			// 
			appearance1.FontData.Name = "Tahoma";
			appearance1.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(139)))), ((int)(((byte)(143)))), ((int)(((byte)(152)))));
			this.lblColorScheme.Appearance = appearance1;
			this.lblColorScheme.Location = new System.Drawing.Point(7, 25);
			this.lblColorScheme.Name = "lblColorScheme";
			this.lblColorScheme.Size = new System.Drawing.Size(84, 15);
			this.lblColorScheme.TabIndex = 1;
			this.lblColorScheme.Text = "Color Scheme:";
			// 
			// cboColorScheme
			// 
			this.cboColorScheme.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.cboColorScheme.DropDownResizeHandleStyle = Infragistics.Win.DropDownResizeHandleStyle.Default;
			this.cboColorScheme.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList;
			this.cboColorScheme.Location = new System.Drawing.Point(146, 21);
			this.cboColorScheme.Name = "cboColorScheme";
			this.cboColorScheme.Size = new System.Drawing.Size(165, 21);
			this.cboColorScheme.TabIndex = 2;
			// 
			// grpContainer
			// 
			this.grpContainer.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft;
			this.grpContainer.Controls.Add(this.lblColorScheme);
			this.grpContainer.Controls.Add(this._tcsddTransformColorPlaceholder);
			this.grpContainer.Controls.Add(this.cboColorScheme);
			this.grpContainer.Controls.Add(this.chkApply);
			this.grpContainer.Dock = System.Windows.Forms.DockStyle.Fill;
			appearance2.FontData.BoldAsString = "True";
			appearance2.FontData.Name = "Tahoma";
			appearance2.FontData.SizeInPoints = 8F;
			appearance2.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(21)))), ((int)(((byte)(28)))), ((int)(((byte)(85)))));
			this.grpContainer.HeaderAppearance = appearance2;
			this.grpContainer.Location = new System.Drawing.Point(0, 0);
			this.grpContainer.Name = "grpContainer";
			this.grpContainer.Size = new System.Drawing.Size(314, 107);
			this.grpContainer.TabIndex = 0;
			this.grpContainer.Text = "Office 2007 Settings";
			// 
			// _tcsddTransformColorPlaceholder
			// 
			this._tcsddTransformColorPlaceholder.Location = new System.Drawing.Point(146, 55);
			this._tcsddTransformColorPlaceholder.Name = "_tcsddTransformColorPlaceholder";
			this._tcsddTransformColorPlaceholder.Size = new System.Drawing.Size(39, 26);
			this._tcsddTransformColorPlaceholder.TabIndex = 4;
			// 
			// Office2007PropertiesEditor
			// 
			this.BackColor = System.Drawing.Color.White;
			this.Controls.Add(this.grpContainer);
			this.Name = "Office2007PropertiesEditor";
			this.Size = new System.Drawing.Size(314, 107);
			((System.ComponentModel.ISupportInitialize)(this.chkApply)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.cboColorScheme)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.grpContainer)).EndInit();
			this.grpContainer.ResumeLayout(false);
			this.grpContainer.PerformLayout();
			this.ResumeLayout(false);

		}
			
        #endregion InitializeComponent

        #region InitializeUI

		private void InitializeUI()
		{
			// The combo is filled from the Office2007ColorScheme values, and then the text of item
			// 0 is replaced with a localized string.
			Utils.FillComboFromEnum(this.cboColorScheme, Office2007ColorScheme.Default);
			this.cboColorScheme.Items[0].DisplayText = SR.GetString("StyleLibraryPropertiesEditor_UseApplicationSetting");

			this.tcsddTransformColor = new TabbedColorSelectorDropDown();
			// The new dropdown has no ColorChanged handler until HookEvents runs.
			Utils.ReplacePlaceHolderControl(this._tcsddTransformColorPlaceholder, this.tcsddTransformColor);
		}

        #endregion InitializeUI

		private void HookEvents()
		{
			this.tcsddTransformColor.ColorChanged += new ColorChangedEventHandler(this.tcsddTransformColor_ColorChanged);
			this.cboColorScheme.ValueChanged += new EventHandler(this.cboColorScheme_ValueChanged);
			this.chkApply.CheckedChanged += new EventHandler(this.chkApply_CheckedChanged);
		}

		private void UnhookEvents()
		{
			this.tcsddTransformColor.ColorChanged -= new ColorChangedEventHandler(this.tcsddTransformColor_ColorChanged);
			this.cboColorScheme.ValueChanged -= new EventHandler(this.cboColorScheme_ValueChanged);
			this.chkApply.CheckedChanged -= new EventHandler(this.chkApply_CheckedChanged);
		}

		/// <summary>
		/// Updates the UI contained in this control.
		/// </summary>
		new public void UpdateUI()
		{
			// Handlers are detached while values are loaded, so setting Value, Color and Checked
			// sends no RequestPropChange calls back to the library; the finally block reattaches
			// them even if loading throws.
			this.UnhookEvents();
			try
			{
				bool hasAppStyleLib = this.HasApplicationStyleLibrary;
				this.Enabled = hasAppStyleLib;

				if(hasAppStyleLib)
				{
					this.cboColorScheme.Value = this.ApplicationStyleLibrary.Office2007ColorScheme;
					this.tcsddTransformColor.Color = this.ApplicationStyleLibrary.Office2007CustomBlendColor;
					// The checkbox mirrors whether a blend color is stored: an empty stored color
					// leaves it cleared.
					this.chkApply.Checked = this.tcsddTransformColor.Color.IsEmpty == false;
				}
				else
				{
					this.cboColorScheme.Value = Office2007ColorScheme.Default;
					this.tcsddTransformColor.Color = Color.Empty;
					this.chkApply.Checked = false;
				}

				// The color picker can only be edited while blending is switched on.
				this.tcsddTransformColor.Enabled = this.chkApply.Checked;
			}
			finally
			{
				this.HookEvents();
			}
		}

		#endregion Private Methods

		#region Private Properties

		private ApplicationStyleLibrary ApplicationStyleLibrary
		{
			get
			{
				if (this.AppStylistSupport == null)
					return null;

				return this.AppStylistSupport.ApplicationStyleLibrary;
			}
		}

		private bool HasApplicationStyleLibrary { get { return this.AppStylistSupport.ApplicationStyleLibrary != null; } }


		private System.Drawing.Color Office2007CustomBlendColorResolved
		{
			get
			{
				// For example, with the box cleared this returns Color.Empty even when the picker
				// still holds a color, so clearing the box removes the blend. When the box is
				// checked, the picker color passes through Utils.GetActualColor.
				if ( false == this.chkApply.Checked )
					return Color.Empty;
				return Utils.GetActualColor( this.tcsddTransformColor.Color );
			}
		}

		#endregion Private Properties

		#region Internal Methods

		// Need to localize group box.
		//
		internal override void LocalizeStrings()
		{
			base.LocalizeStrings();

			this.grpContainer.Text = SR.GetString("StyleLibraryPropertiesEditor_Office2007Settings_Label");
			this.lblColorScheme.Text = SR.GetString("StyleLibraryPropertiesEditor_ColorScheme_Label");
			this.chkApply.Text = SR.GetString("StyleLibraryPropertiesEditor_ApplyColorBlend_Label");
		}
		#endregion Internal Methods

		#region Events 
		/// <summary>
		/// Indicates that a given property has changed.
		/// </summary>
		internal event EventHandler IslPropertyChanged;

		/// <summary>
		/// Fires the <see cref="IslPropertyChanged"/> event.
		/// </summary>
		protected virtual void OnIslPropertyChanged()
		{
			// The event is raised with EventArgs.Empty and is skipped when nothing has subscribed.
			if(IslPropertyChanged != null)
				IslPropertyChanged(this, EventArgs.Empty);
		}
		#endregion Events 

		void tcsddTransformColor_ColorChanged(object sender, ColorSelectionCommittedEventArgs e)
		{
			if (!this.HasApplicationStyleLibrary)
				return;
			
			// RequestPropChange returns whether the property was actually changed, and
			// IslPropertyChanged fires only in that case.
			bool propChanged = this.AppStylistSupport.RequestPropChange(this.ApplicationStyleLibrary, "Office2007CustomBlendColor", this.Office2007CustomBlendColorResolved);

			if(propChanged)
				this.OnIslPropertyChanged();
		}

		private void cboColorScheme_ValueChanged(object sender, EventArgs e)
		{
			if (!this.HasApplicationStyleLibrary)
				return;

			UltraComboEditor combo = sender as UltraComboEditor;

			// The DropDownList style limits Value to the enum items filled in InitializeUI, which
			// this cast relies on.
			bool propChanged = this.AppStylistSupport.RequestPropChange(this.ApplicationStyleLibrary, "Office2007ColorScheme", (Office2007ColorScheme)(combo.Value));

			if(propChanged)
				this.OnIslPropertyChanged();
		}

		private void chkApply_CheckedChanged(object sender, EventArgs e)
		{
			UltraCheckEditor chk = sender as UltraCheckEditor;
			bool isChecked = chk.Checked;
			// Both checking and clearing request a change; clearing sends Color.Empty through
			// Office2007CustomBlendColorResolved.
			this.tcsddTransformColor.Enabled = isChecked;

			bool propChanged = this.AppStylistSupport.RequestPropChange(this.ApplicationStyleLibrary, "Office2007CustomBlendColor", this.Office2007CustomBlendColorResolved);

			if (propChanged)
				this.OnIslPropertyChanged();	
		}
    }
}
