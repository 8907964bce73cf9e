/*
 * Reads named color palettes from an XML file. ReadPaletteFile opens the file and finds a
 * non-empty IgPalettes element. ReadIgPalettesTag builds one IgPalette per non-empty IgPalette
 * child, ReadIgPaletteTag reads each palette's name attribute and its Color children, and
 * ReadIslColorTag turns each Color's text into a Color. All four methods share one forward-only
 * XmlTextReader. Each nested reader loop consumes its element up to that element's end tag, so the
 * caller's loop carries on after it. Parse errors are shown in a message box rather than thrown.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Xml;
using System.Globalization;
using Infragistics.Win.UltraMessageBox;

namespace Infragistics.Win.AppStyling.Runtime
{
	/// <summary>
	/// A collection of custom colors.
	/// </summary>
	internal class IgPalette : System.Collections.CollectionBase
	{
		#region Private Variables

		private const string IG_PALETTES_TAG = "IgPalettes";
		private const string IG_PALETTE_TAG = "IgPalette";
		private const string IG_COLOR_TAG = "Color";

		private string name = string.Empty;
		#endregion // Private Variables

		#region Constructor

		public IgPalette( string name )
		{
			this.name = name;
		}
		#endregion // Constructor

		#region Public Properties

		/// <summary>
		/// Gets the name of this palette.
		/// </summary>
		public string Name
		{
			get{ return this.name;}
		}
		#endregion // Public Properties

		#region Public Methods

		/// <summary>
		/// Add a color to the pallette.  Must be valid.
		/// </summary>
		/// <param name="color"></param>
		public int Add( Color color )
		{
			// Returns the zero-based position the color was stored at. No check on the color is
			// made here.
			return this.List.Add( color );
		}

		public Color this[ int index ]
		{
			// Unboxes the stored Color. An index outside 0..Count-1 throws from the underlying
			// list.
			get { return (Color)this.List[ index ]; }
		}

		#endregion // Public Methods

		#region"File Creation/Reading Methods"

		/// <summary>
		/// Opens an xml "IgPalette" file and reads it contents into an array of <see cref="IgPalette"/>.
		/// </summary>
		/// <param name="fileName">The IG Palette file to open.</param>
		/// <returns>An array of IG Palettes read from the xml "IgPalette" file.</returns>
		public static IgPalette[] ReadPaletteFile( string fileName )
		{
			XmlTextReader reader = null;
			IgPalette[] igPalettes = null;

			try
			{
				reader = new XmlTextReader( fileName );
				// With no resolver, external references such as a DTD named in the file are not
				// fetched while reading.
				reader.XmlResolver = null;
				while ( reader.Read() )
				{
					switch ( reader.NodeType )
					{
						case XmlNodeType.Element:
							// Empty elements are skipped because they have no end tag, and the
							// nested loop stops at the first end tag it meets. If the file holds
							// several IgPalettes elements, only the last one read is returned.
							if ( !reader.IsEmptyElement && string.Compare( reader.Name, IG_PALETTES_TAG, false ) == 0 )
							{				
								igPalettes = ReadIgPalettesTag( reader );
							}
							break;
						// These node types need no handling. Node types with no case here, such as
						// EndElement, are also passed over.
						case XmlNodeType.XmlDeclaration:
						case XmlNodeType.ProcessingInstruction:
						case XmlNodeType.Comment:
						case XmlNodeType.Whitespace:
						case XmlNodeType.Text:
						case XmlNodeType.Document:
						case XmlNodeType.DocumentType:
						case XmlNodeType.Notation:
						case XmlNodeType.DocumentFragment:
							break;
					}
				}
			}
			catch ( Exception e )
			{
				// Any read or parse failure is reported with the full exception text. igPalettes
				// keeps whatever was assigned before the failure, which is null unless an
				// IgPalettes element was completed.
				using ( UltraMessageBoxManager ultraMessageBoxManager = new UltraMessageBoxManager() )
                {
                    ultraMessageBoxManager.StyleLibraryName = "AppStylistDesignerStyleLibrary";
                    using ( UltraMessageBoxInfo ultraMessageBoxInfo = new UltraMessageBoxInfo() )
					{
						ultraMessageBoxInfo.Text = string.Format( "Exception: {0}", e.ToString() );
						ultraMessageBoxInfo.Caption = string.Format( "Failed to read the file {0}", fileName );
						ultraMessageBoxManager.ShowMessageBox( ultraMessageBoxInfo );
					}
				}
			}
			finally
			{
				// reader is still null when the constructor itself threw. Otherwise the file is
				// closed on both the success and failure paths.
				if ( reader != null )
					reader.Close();
			}
			
			return igPalettes;
		}

		private static IgPalette[] ReadIgPalettesTag( XmlTextReader reader )
		{
			if (   reader.NodeType != XmlNodeType.Element	&&
                   reader.IsEmptyElement					&&
				   string.Compare( reader.Name, IG_PALETTES_TAG, false ) != 0 )
				return null;

			ArrayList palettesArray = new ArrayList();

			// Ends at the IgPalettes end tag, since each palette read below has already consumed
			// its own end tag.
			while ( reader.Read() && reader.NodeType != XmlNodeType.EndElement )
			{
				switch ( reader.NodeType )
				{
					case XmlNodeType.Element:
						if ( !reader.IsEmptyElement && string.Compare( reader.Name, IG_PALETTE_TAG, false ) == 0 )
						{					
							IgPalette igPalette = ReadIgPaletteTag( reader );
							if ( igPalette != null )
								palettesArray.Add( igPalette );
						}
						break;
					case XmlNodeType.XmlDeclaration:
					case XmlNodeType.ProcessingInstruction:
					case XmlNodeType.Comment:
					case XmlNodeType.Whitespace:
					case XmlNodeType.Text:
					case XmlNodeType.Document:
					case XmlNodeType.DocumentType:
					case XmlNodeType.Notation:
					case XmlNodeType.DocumentFragment:
						break;
				}
			}
			// When no palette was found this returns a zero-length array, not null.
			return (IgPalette[])palettesArray.ToArray( typeof( IgPalette ) );
		}

		private static IgPalette ReadIgPaletteTag( XmlTextReader reader )
		{
			if (   reader.NodeType != XmlNodeType.Element	&&
                   reader.IsEmptyElement					&&
				   string.Compare( reader.Name, IG_PALETTE_TAG, false ) != 0 )
				return null;

			// GetAttribute returns null when the attribute is absent, so Name can be null.
			string name = reader.GetAttribute( "name" );
			IgPalette igPalette = new IgPalette( name );

			while ( reader.Read() && reader.NodeType != XmlNodeType.EndElement )
			{
				switch ( reader.NodeType )
				{
					case XmlNodeType.Element:
						if ( !reader.IsEmptyElement && string.Compare( reader.Name, IG_COLOR_TAG, false ) == 0 )
							ReadIslColorTag( reader, igPalette );
						break;
					case XmlNodeType.XmlDeclaration:
					case XmlNodeType.ProcessingInstruction:
					case XmlNodeType.Comment:
					case XmlNodeType.Whitespace:
					case XmlNodeType.Text:
					case XmlNodeType.Document:
					case XmlNodeType.DocumentType:
					case XmlNodeType.Notation:
					case XmlNodeType.DocumentFragment:
						break;
				}
			}
			return igPalette;
		}

		private static void ReadIslColorTag( XmlTextReader reader, IgPalette igPalette )
		{
			if ( reader.NodeType == XmlNodeType.Element || !reader.IsEmptyElement || string.Compare( reader.Name, IG_COLOR_TAG, false ) == 0 )
			{
				// Reads the Color element's content up to its end tag.
				while ( reader.Read() && reader.NodeType != XmlNodeType.EndElement )
				{
					switch ( reader.NodeType )
					{
						case XmlNodeType.Element:
							break;
						case XmlNodeType.Text:
						{
							object val = null;
                            try
                            {
                                System.ComponentModel.TypeConverter colorConverter = new ColorConverter();
                                // The invariant culture fixes how text such as "255, 128, 0" is
                                // split into components, whatever the user's locale. Under it that
                                // text becomes an RGB color, and a known name such as "Red" also
                                // converts.
                                val = colorConverter.ConvertFromString( null, CultureInfo.InvariantCulture, reader.Value );
                            }
                            catch
                            {
                            }
							// A conversion failure is swallowed and leaves val null, so text that
							// cannot be parsed is dropped silently. A palette can therefore hold
							// fewer colors than it has Color elements.
							if ( val is System.Drawing.Color )
								igPalette.Add( (Color)val );

							break;
						}
						case XmlNodeType.XmlDeclaration:
						case XmlNodeType.ProcessingInstruction:
						case XmlNodeType.Comment:
						case XmlNodeType.Whitespace:
						case XmlNodeType.Document:
						case XmlNodeType.DocumentType:
						case XmlNodeType.Notation:
						case XmlNodeType.DocumentFragment:
							break;
					}
				}
			}
		}
		#endregion // "File Creation/Reading Methods"
	}
}
