namespace Infragistics.Win.AppStyling.Runtime
{
	using System;

	/// <summary>
	/// Arguments carrying a StyleSet.
	/// </summary>
	internal class StyleSetEventArgs : System.EventArgs
	{
		private StyleSetSettings styleSet;

		internal StyleSetEventArgs( StyleSetSettings styleSet )
		{
			this.styleSet = styleSet;
		}


		internal StyleSetSettings StyleSet
		{
			get{ return styleSet; }
			set{ styleSet = value; }
		}

	}

	internal class ColorSelectionCommittedEventArgs : System.EventArgs
	{
		private System.Drawing.Color originalColor = System.Drawing.Color.Empty;
		
		public ColorSelectionCommittedEventArgs( System.Drawing.Color originalColor )
		{
			this.originalColor = originalColor;
		}

		#region Public Properties

		/// <summary>
		/// Gets the original color.
		/// </summary>
		internal System.Drawing.Color OriginalColor
		{
			get
			{
				return this.originalColor;
			}
		}
		#endregion //Public Properties
	}

	internal class ColorSelectionCancelledEventArgs : System.EventArgs
	{
		private bool handled;

		internal ColorSelectionCancelledEventArgs()
		{
		}

		#region Public Properties

		/// <summary>
		/// Gets or sets whether the cancellation has been handled.
		/// </summary>
		internal bool Handled
		{
			get
			{
				return this.handled;
			}
			set
			{
				this.handled = value;
			}
		}
		#endregion //Public Properties
	}

	/// <summary>
	/// Arguments passed when a role property has changed.
	/// </summary>
	internal class RolePropertyChangedEventArgs : System.EventArgs
	{
		private System.Object target;
		private System.String propertyName;

		#region Public Methods

		public RolePropertyChangedEventArgs( object target, string propertyName )
		{
			this.target = target;
			this.propertyName = propertyName;
		}

		#endregion //Public Methods

		#region Public Properties

		/// <summary>
		/// The target of the property changed.
		/// </summary>
		public object Target
		{
			get
			{
				return this.target;
			}
		}

		/// <summary>
		/// The name of the property that changed.
		/// </summary>
		public string PropertyName
		{
			get
			{
				return this.propertyName;
			}
		}
		#endregion //Public Properties

	}

}
