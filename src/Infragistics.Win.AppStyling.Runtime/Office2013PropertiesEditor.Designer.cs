using System;
using System.ComponentModel;
using System.Drawing;

using Infragistics.Shared;
using Infragistics.Win;
using Infragistics.Win.AppStyling;
using Infragistics.Win.UltraWinEditors;

namespace Infragistics.Win.AppStyling.Runtime
{
    /// <summary>
    /// Represents an editor for Office2013 settings.
    /// </summary>
    public class Office2013PropertiesEditor : AppStylerDialogDependentControlBase
    {
        private Infragistics.Win.UltraWinEditors.UltraCheckEditor chkApply;
        private Infragistics.Win.Misc.UltraLabel lblColorScheme;
        private Infragistics.Win.UltraWinEditors.UltraComboEditor cboColorScheme;
        private Infragistics.Win.Misc.UltraGroupBox grpContainer;
        private System.Windows.Forms.Panel _tcsddTransformColorPlaceholder;
        private Infragistics.Win.Misc.UltraLabel lblTheme;
        private Infragistics.Win.UltraWinEditors.UltraComboEditor cboTheme;
        private System.ComponentModel.Container components;

        private TabbedColorSelectorDropDown tcsddTransformColor;


        #region Constructor

        internal Office2013PropertiesEditor()
        {
            this.SetStyle( System.Windows.Forms.ControlStyles.Selectable, false );

            InitializeComponent();

            InitializeUI();
            
        }

        #endregion Constructor

        #region Dispose

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion Dispose

        #region InitializeComponent

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance2 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance3 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance4 = new Infragistics.Win.Appearance();
            this.chkApply = new Infragistics.Win.UltraWinEditors.UltraCheckEditor();
            this.lblColorScheme = new Infragistics.Win.Misc.UltraLabel();
            this.cboColorScheme = new Infragistics.Win.UltraWinEditors.UltraComboEditor();
            this.grpContainer = new Infragistics.Win.Misc.UltraGroupBox();
            this._tcsddTransformColorPlaceholder = new System.Windows.Forms.Panel();
            this.lblTheme = new Infragistics.Win.Misc.UltraLabel();
            this.cboTheme = new Infragistics.Win.UltraWinEditors.UltraComboEditor();
            ((System.ComponentModel.ISupportInitialize)(this.chkApply)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.cboColorScheme)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grpContainer)).BeginInit();
            this.grpContainer.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.cboTheme)).BeginInit();
            this.SuspendLayout();
            // 
            // chkApply
            // 
            appearance1.FontData.Name = "Tahoma";
            appearance1.FontData.SizeInPoints = 8F;
            appearance1.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(139)))), ((int)(((byte)(143)))), ((int)(((byte)(152)))));
            this.chkApply.Appearance = appearance1;
            this.chkApply.Location = new System.Drawing.Point(11, 96);
            this.chkApply.Name = "chkApply";
            this.chkApply.Size = new System.Drawing.Size(129, 20);
            this.chkApply.TabIndex = 0;
            this.chkApply.Text = "Apply Color Blend";
            this.chkApply.CheckedChanged += new System.EventHandler(this.chkApply_CheckedChanged);
            // 
            // lblColorScheme
            // 
            appearance2.FontData.Name = "Tahoma";
            appearance2.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(139)))), ((int)(((byte)(143)))), ((int)(((byte)(152)))));
            this.lblColorScheme.Appearance = appearance2;
            this.lblColorScheme.Location = new System.Drawing.Point(7, 66);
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
            this.cboColorScheme.Location = new System.Drawing.Point(146, 62);
            this.cboColorScheme.Name = "cboColorScheme";
            this.cboColorScheme.Size = new System.Drawing.Size(165, 21);
            this.cboColorScheme.TabIndex = 2;
            // 
            // grpContainer
            // 
            this.grpContainer.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft;
            this.grpContainer.Controls.Add(this.lblTheme);
            this.grpContainer.Controls.Add(this.cboTheme);
            this.grpContainer.Controls.Add(this.lblColorScheme);
            this.grpContainer.Controls.Add(this._tcsddTransformColorPlaceholder);
            this.grpContainer.Controls.Add(this.cboColorScheme);
            this.grpContainer.Controls.Add(this.chkApply);
            this.grpContainer.Dock = System.Windows.Forms.DockStyle.Fill;
            appearance3.FontData.BoldAsString = "True";
            appearance3.FontData.Name = "Tahoma";
            appearance3.FontData.SizeInPoints = 8F;
            appearance3.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(21)))), ((int)(((byte)(28)))), ((int)(((byte)(85)))));
            this.grpContainer.HeaderAppearance = appearance3;
            this.grpContainer.Location = new System.Drawing.Point(0, 0);
            this.grpContainer.Name = "grpContainer";
            this.grpContainer.Size = new System.Drawing.Size(314, 150);
            this.grpContainer.TabIndex = 0;
            this.grpContainer.Text = "Office 2013 Settings";
            // 
            // _tcsddTransformColorPlaceholder
            // 
            this._tcsddTransformColorPlaceholder.Location = new System.Drawing.Point(146, 96);
            this._tcsddTransformColorPlaceholder.Name = "_tcsddTransformColorPlaceholder";
            this._tcsddTransformColorPlaceholder.Size = new System.Drawing.Size(39, 26);
            this._tcsddTransformColorPlaceholder.TabIndex = 4;
            // 
            // lblTheme
            // 
            appearance4.FontData.Name = "Tahoma";
            appearance4.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(139)))), ((int)(((byte)(143)))), ((int)(((byte)(152)))));
            this.lblTheme.Appearance = appearance4;
            this.lblTheme.Location = new System.Drawing.Point(7, 33);
            this.lblTheme.Name = "lblTheme";
            this.lblTheme.Size = new System.Drawing.Size(84, 15);
            this.lblTheme.TabIndex = 5;
            this.lblTheme.Text = "Theme:";
            // 
            // cboTheme
            // 
            this.cboTheme.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cboTheme.DropDownResizeHandleStyle = Infragistics.Win.DropDownResizeHandleStyle.Default;
            this.cboTheme.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList;
            this.cboTheme.Location = new System.Drawing.Point(146, 29);
            this.cboTheme.Name = "cboTheme";
            this.cboTheme.Size = new System.Drawing.Size(165, 21);
            this.cboTheme.TabIndex = 6;
            // 
            // Office2013PropertiesEditor
            // 
            this.BackColor = System.Drawing.Color.White;
            this.Controls.Add(this.grpContainer);
            this.Name = "Office2013PropertiesEditor";
            this.Size = new System.Drawing.Size(314, 150);
            ((System.ComponentModel.ISupportInitialize)(this.chkApply)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.cboColorScheme)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grpContainer)).EndInit();
            this.grpContainer.ResumeLayout(false);
            this.grpContainer.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.cboTheme)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion InitializeComponent

        #region InitializeUI

        private void InitializeUI()
        {
            // Office2013 Color Scheme

            Utils.FillComboFromEnum(this.cboColorScheme, Office2013ColorScheme.Default);
            this.cboColorScheme.Items[0].DisplayText = SR.GetString("StyleLibraryPropertiesEditor_UseApplicationSetting");

            Utils.FillComboFromEnum(this.cboTheme, Office2013Theme.Default);
            this.cboTheme.Items[0].DisplayText = SR.GetString("StyleLibraryPropertiesEditor_UseApplicationSetting");

            tcsddTransformColor = new TabbedColorSelectorDropDown();
            Utils.ReplacePlaceHolderControl(this._tcsddTransformColorPlaceholder, tcsddTransformColor);
        }

        #endregion // InitializeUI
		
        #region HookEvents

        private void HookEvents()
        {
            tcsddTransformColor.ColorChanged += new ColorChangedEventHandler(tcsddTransformColor_ColorChanged);
            this.cboColorScheme.ValueChanged += new System.EventHandler(this.cboColorScheme_ValueChanged);
            this.cboTheme.ValueChanged += new EventHandler(cboTheme_ValueChanged);
            this.chkApply.CheckedChanged += new System.EventHandler(this.chkApply_CheckedChanged);
            
        }

        #endregion // HookEvents

        #region UnhookEvents

        private void UnhookEvents()
        {
            tcsddTransformColor.ColorChanged -= new ColorChangedEventHandler(tcsddTransformColor_ColorChanged);

            this.cboColorScheme.ValueChanged -= new System.EventHandler(this.cboColorScheme_ValueChanged);
            this.cboTheme.ValueChanged -= new EventHandler(cboTheme_ValueChanged);
            this.chkApply.CheckedChanged -= new System.EventHandler(this.chkApply_CheckedChanged);
        }

        #endregion // UnhookEvents

        #region UpdateUI

        /// <summary>
        /// Updates the data on the controls based on the application style library data.
        /// </summary>
        public void UpdateUI()
        {
            this.UnhookEvents();

            try
            {
                bool hasApplicationStyleLibrary = this.HasApplicationStyleLibrary;
                this.Enabled = hasApplicationStyleLibrary;

                if (hasApplicationStyleLibrary)
                {
                    this.cboColorScheme.Value = this.ApplicationStyleLibrary.Office2013ColorScheme;
                    this.cboTheme.Value = this.ApplicationStyleLibrary.Office2013Theme;

                    this.tcsddTransformColor.Color = this.ApplicationStyleLibrary.Office2013CustomBlendColor;
                    this.chkApply.Checked = !this.tcsddTransformColor.Color.IsEmpty;
                }
                else
                {
                    this.cboColorScheme.Value = Office2013ColorScheme.Default;
                    this.cboTheme.Value = Office2013Theme.Default;
                    this.tcsddTransformColor.Color = System.Drawing.Color.Empty;
                    this.chkApply.Checked = false;
                }

                this.tcsddTransformColor.Enabled = this.chkApply.Checked;
            }
            finally
            {
                this.HookEvents();
            }

        }

        #endregion // UpdateUI

        #region Properties

        #region Private

        private ApplicationStyleLibrary ApplicationStyleLibrary
        {
            get
            {
                if (this.AppStylistSupport == null)
                    return null;

                return this.AppStylistSupport.ApplicationStyleLibrary;
            }
        }

        private bool HasApplicationStyleLibrary
        {
            get { return (null != this.AppStylistSupport.ApplicationStyleLibrary); }
        }

        private Color Office2013CustomBlendColorResolved
        {
            get
            {
                if (!this.chkApply.Checked)
                    return Color.Empty;

                Color c = this.tcsddTransformColor.Color;

                Color ac = Utils.GetActualColor(c);

                return ac;
            }
        }

        #endregion // Private

        #endregion // Properties

        #region Events

        /// <summary>
        /// Notifies of a change to one of the editor's properties.
        /// </summary>
        internal event EventHandler IslPropertyChanged;
        /// <summary>
        /// Raises the <see cref="Office2013PropertiesEditor.IslPropertyChanged"/> event.
        /// </summary>
        protected virtual void OnIslPropertyChanged()
        {
            if (null != this.IslPropertyChanged)
                this.IslPropertyChanged(this, EventArgs.Empty);
        }

        #region Control Events


        private void tcsddTransformColor_ColorChanged(object sender, ColorSelectionCommittedEventArgs e)
        {
            if (!this.HasApplicationStyleLibrary)
                return;

            bool success = this.AppStylistSupport.RequestPropChange(this.ApplicationStyleLibrary, "Office2013CustomBlendColor", this.Office2013CustomBlendColorResolved);

            if (success)
                this.OnIslPropertyChanged();
        }

        private void cboColorScheme_ValueChanged(object sender, System.EventArgs e)
        {
            if (!this.HasApplicationStyleLibrary)
                return;

            UltraComboEditor comboEditor = sender as UltraComboEditor;

            bool success = this.AppStylistSupport.RequestPropChange(this.ApplicationStyleLibrary, "Office2013ColorScheme", (Office2013ColorScheme)comboEditor.Value);

            if (success)
                this.OnIslPropertyChanged();
        }

        private void chkApply_CheckedChanged(object sender, System.EventArgs e)
        {
            UltraCheckEditor checkEditor = sender as UltraCheckEditor;

            bool enabled = checkEditor.Checked;
            this.tcsddTransformColor.Enabled = enabled;

            if (!this.HasApplicationStyleLibrary)
                return;

            bool success = this.AppStylistSupport.RequestPropChange(this.ApplicationStyleLibrary, "Office2013CustomBlendColor", this.Office2013CustomBlendColorResolved);

            if (success)
                this.OnIslPropertyChanged();
        }

        private void cboTheme_ValueChanged(object sender, System.EventArgs e)
        {
            if (!this.HasApplicationStyleLibrary)
                return;

            UltraComboEditor comboEditor = sender as UltraComboEditor;

            bool success = this.AppStylistSupport.RequestPropChange(this.ApplicationStyleLibrary, "Office2013Theme", (Office2013Theme)comboEditor.Value);

            if (success)
                this.OnIslPropertyChanged();
        }
        #endregion // Control Events

        #endregion Events

        #region LocalizeStrings

        internal override void LocalizeStrings()
        {
            base.LocalizeStrings();

            // Localize the group box
            this.grpContainer.Text = SR.GetString("StyleLibraryPropertiesEditor_Office2013Settings_Label");

            // Localize the item labels
            this.lblColorScheme.Text = SR.GetString("StyleLibraryPropertiesEditor_ColorScheme_Label");
            this.chkApply.Text = SR.GetString("StyleLibraryPropertiesEditor_ApplyColorBlend_Label");
        }

        #endregion // LocalizeStrings
    }
}
