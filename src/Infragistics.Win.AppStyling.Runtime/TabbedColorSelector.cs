using System;
using System.Drawing;
using Infragistics.Win.UltraWinTabControl;

namespace Infragistics.Win.AppStyling.Runtime
{
	using System.ComponentModel;

	#region ColorPickerDrawFilter

	/// <summary>
	/// Class that overrides the draw of the ColorBox elements.
	/// </summary>
	class ColorPickerDrawFilter : IUIElementDrawFilter
	{
		TabbedColorSelector colorSelectorDropDown;

		internal ColorPickerDrawFilter( TabbedColorSelector colorSelectorDropDown)
		{
			this.colorSelectorDropDown = colorSelectorDropDown;
		}

		#region IUIElementDrawFilter Members

		DrawPhase IUIElementDrawFilter.GetPhasesToFilter(ref UIElementDrawParams drawParams)
		{
			if (drawParams.Element is ColorBoxUIElement)
				return DrawPhase.BeforeDrawElement;
			return DrawPhase.None;
		}

		bool IUIElementDrawFilter.DrawElement(DrawPhase drawPhase, ref UIElementDrawParams drawParams)
		{
			Utils.DrawColorBox( drawParams, colorSelectorDropDown.Color );
			return true;
		}

		#endregion
	}
	#endregion //ColorPickerDrawFilter

	#region ListViewDrawFilter

	/// <summary>
	/// Class that overrides the draw of ImageUIElement for the TabbedColorSelector color lists.
	/// </summary>
	class ListViewDrawFilter : IUIElementDrawFilter
	{
		#region IUIElementDrawFilter Members

		DrawPhase IUIElementDrawFilter.GetPhasesToFilter(
			ref UIElementDrawParams drawParams )
		{
			if ( drawParams.Element is ImageUIElement )
				return DrawPhase.AfterDrawElement;
			return DrawPhase.None;
		}

		bool IUIElementDrawFilter.DrawElement(
			DrawPhase drawPhase, ref UIElementDrawParams drawParams )
		{
			Infragistics.Win.UltraWinListView.UltraListViewItem listViewItem =
				drawParams.Element.GetContext(typeof(Infragistics.Win.UltraWinListView.UltraListViewItem)) as Infragistics.Win.UltraWinListView.UltraListViewItem;
			Color color = (Color)listViewItem.Tag;

			// draw the color box in the stretched image area
			Utils.DrawColorBox( drawParams, color );
			return true;
		}
		#endregion
	}
	#endregion //ListViewDrawFilter

	#region ColorPickerDataFilter

	/// <summary>
	/// Editor data filter allowing named colors to be converted to their colors.
	/// </summary>
	class ColorPickerDataFilter : IEditorDataFilter
	{

		#region IEditorDataFilter Members

		public object Convert( EditorDataFilterConvertArgs conversionArgs )
		{
			// checking for the custom values of ColorBoxEditor
			// we need to recognize special manually created editor values
			if (conversionArgs.Direction == ConversionDirection.EditorToOwner &&
				conversionArgs.Value != null)
			{
				Color color = NamedColor.GetColor( (string)conversionArgs.Value );
				if (!color.IsEmpty)
				{
					conversionArgs.Handled = true;
					return color;
				}
			}
			return conversionArgs.Value;
		}
		#endregion
	}
	#endregion //ColorPickerDataFilter

	#region TabbedColorSelectorDropDown

	/// <summary>
	/// Internal drop down control hosting a shared TabbedColorSelector.
	/// </summary>
	[ Designer( "Infragistics.Win.AppStyling.Runtime.ColorDropDownBaseDesigner, Infragistics4.Win.v20.1.Design, Version=20.1.20201.42, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb", typeof( System.ComponentModel.Design.IDesigner ) ) ]
	class TabbedColorSelectorDropDown : ColorDropDownBase
	{
		private System.ComponentModel.IContainer components = null;
		// holds the tabbed color selector singleton.
		private static TabbedColorSelector sharedTabbedColorSelector = null;

		// Initialize the component
		public TabbedColorSelectorDropDown()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
		}

		// Clean up any resources being used.
		protected override void Dispose( bool disposing )
		{
			if( disposing )
				if(components != null)
					components.Dispose();
			base.Dispose( disposing );
		}

		#region Component Designer generated code

		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(TabbedColorSelectorDropDown));
			this.SuspendLayout();
			// 
			// TabbedColorSelectorDropDown
			// 
			this.Name = "TabbedColorSelectorDropDown";
			this.Size = new System.Drawing.Size(320, 104);
			this.ResumeLayout(false);
		}
		#endregion

		/// <summary>
		/// Disposes the singleton TabbedColorSelector.
		/// </summary>
		public static void DisposeSharedTabbedColorSelector()
		{
			if ( sharedTabbedColorSelector != null )
			{
				sharedTabbedColorSelector.Dispose();
				sharedTabbedColorSelector = null;
			}
		}
		
		internal static TabbedColorSelector SharedTabbedColorSelector
		{
			get
			{
				if ( sharedTabbedColorSelector == null )
				{
					sharedTabbedColorSelector = new TabbedColorSelector();
					AppStylingControlBase.DisableAllAppStyling( sharedTabbedColorSelector );
				}
				return sharedTabbedColorSelector;
			}
		}

		internal override System.Windows.Forms.Control DropDownControl
		{
			get { return SharedTabbedColorSelector; }
		}

		internal override void InitializeDropDownControl()
		{
			SharedTabbedColorSelector.Color = Color;
			SharedTabbedColorSelector.SelectColorsOnTabs( Color );
		}

		internal override void HookDropDownControlEvents()
		{
			SharedTabbedColorSelector.ColorSelectionCommitted += new ColorSelectionCommittedEventHandler(SharedTabbedColorSelector_ColorSelectionCommitted);
			SharedTabbedColorSelector.ColorSelectionCancelled += new ColorSelectionCancelledEventHandler(SharedTabbedColorSelector_ColorSelectionCancelled);
		}

		internal override void UnHookDropDownControlEvents()
		{
			SharedTabbedColorSelector.ColorSelectionCommitted -= new ColorSelectionCommittedEventHandler(SharedTabbedColorSelector_ColorSelectionCommitted);
			SharedTabbedColorSelector.ColorSelectionCancelled -= new ColorSelectionCancelledEventHandler(SharedTabbedColorSelector_ColorSelectionCancelled);
		}

		private void SharedTabbedColorSelector_ColorSelectionCommitted(object sender, ColorSelectionCommittedEventArgs e)
		{
			// re-activate the parent form to ensure that the mouse has been
			// released and mouse capture removed
			System.Windows.Forms.Form form = FindForm();
			if (form != null)
				form.Activate();

			// close the dialog
			CloseUp();

			// update the ColorDropDownBase color
			TabbedColorSelector tabbedColorSelector = sender as TabbedColorSelector;
			Color = tabbedColorSelector.Color;
		}

		private void SharedTabbedColorSelector_ColorSelectionCancelled(object sender, ColorSelectionCancelledEventArgs e)
		{
			// handle the event
			e.Handled = true;

			// close the dialog
			CloseUp();
		}
	}
	#endregion //TabbedColorSelectorDropDown
}
