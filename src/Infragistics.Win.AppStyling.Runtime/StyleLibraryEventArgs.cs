using System;

namespace Infragistics.Win.AppStyling.Runtime
{
	/// <summary>
	/// The event args for the AppStylistControlBase.OnNewStyleSetCreated
	/// </summary>
	public class NewStyleSetCreatedEventArgs : System.EventArgs
	{
		private string styleSetName;
		private bool useThemes;

		/// <summary>
		/// Initializes a new <see cref="NewStyleSetCreatedEventArgs"/>
		/// </summary>
		/// <param name="styleSetName">The name of the new StyleSet</param>
		/// <param name="useThemes">
		/// Flag indicating whether you want the new StyleSet to use the 
		/// appropriate themed colors and values.
		/// </param>
		public NewStyleSetCreatedEventArgs( string styleSetName,
			bool useThemes )
		{
			this.styleSetName = styleSetName;
			this.useThemes = useThemes;
		}

		#region Public Properties

		/// <summary>
		/// Gets or sets the Name of the new StyleSet
		/// </summary>
		public string StyleSetName
		{
			get
			{
				return this.styleSetName;
			}
			set
			{
				this.styleSetName = value;	
			}
		}

		/// <summary>
		/// Gets or sets a flag indicating whether you want the new StyleSet to use the 
		/// appropriate themed colors and values.
		/// </summary>
		public bool UseThemes
		{
			get
			{
				return this.useThemes;
			}
			set
			{
				this.useThemes = value;
			}
		}

		#endregion Public Properties

	}

	/// <summary>
	/// Arguments to events that pass a single filename.
	/// </summary>
	public class FileEventArgs : EventArgs
	{
		#region Private Members

		private string fileName;

		#endregion // Private Members

		#region Constructors

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="fileName">The name of the file.</param>
		public FileEventArgs( string fileName )
		{
			this.fileName = fileName;
		}

		#endregion // Constructors

		#region Public Methods

		/// <summary>
		/// The name of the file.
		/// </summary>
		public string FileName
		{
			get
			{
				return this.fileName;
			}
		}

		#endregion // Public Methods
	}

	/// <summary>
	/// Arguments used by AppStylistControlBase.OnStyleLibrarySaved.
	/// </summary>
	public class StyleLibrarySavedEventArgs : FileEventArgs
	{

		/// <summary>
		/// Initializes an instance of the StyleLibrarySavedEventArgs.
		/// </summary>
		/// <param name="fileName">The filename of the StyleLibrary</param>
		public StyleLibrarySavedEventArgs( String fileName ) : base( fileName )
		{
			
		}
	}

	/// <summary>
	/// Arguments used by AppStylistControlBase.OnStyleLibraryOpened.
	/// </summary>
	public class StyleLibraryOpenedEventArgs : FileEventArgs
	{

		/// <summary>
		/// Initializes an instance of the StyleLibraryOpenedEventArgs.
		/// </summary>
		/// <param name="fileName">The filename of the StyleLibrary</param>
		public StyleLibraryOpenedEventArgs( String fileName )
			: base( fileName )
		{

		}
	}
}
