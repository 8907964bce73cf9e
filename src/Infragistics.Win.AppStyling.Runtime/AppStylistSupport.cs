/*
 * Holds the one style library being edited and keeps every editing surface in step with it: the
 * style set drop-down, the role explorer, the property editor, three properties editors, the file
 * dialogs and the message boxes. Opening, creating, generating, copying or restoring a library all
 * end in SetCurrentApplicationStyleLibrary, which rebinds the controls, re-subscribes to the
 * static role selection events, resets the dirty flag and pushes the library into StyleManager.
 * Edits go through small helpers that finish with SetIsDirty, which raises StyleChanged, restarts
 * the auto refresh timer and re-enables controls. Modal managers are bracketed by an in-memory
 * undo snapshot, and image export walks resources and every style set under one shared conflict
 * choice.
 */
using System;
using System.ComponentModel;
using System.Collections;
using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.AppStyling;
using System.IO;
using Infragistics.Shared;
using Infragistics.Win.UltraMessageBox;
using System.Drawing.Design;
using Infragistics.Win.Misc;
using Infragistics.Win.UltraWinToolbars;
using Infragistics.Win.UltraWinEditors;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Reflection;

namespace Infragistics.Win.AppStyling.Runtime
{
	/// <summary>
	/// The attributes hide the component from the toolbox, limit it to Windows Forms hosts and tie
	/// it to license validation through UltraLicenseProvider; the constructor performs that
	/// validation.
	/// </summary>
	[System.Drawing.ToolboxBitmap(typeof(AppStylistSupport), "ToolboxBitmaps.CLR2.AppStylistSupport.png")]
	[Infragistics.Shared.UltraLicenseAttribute("AppStylistSupport")]
	[ToolboxItemFilter("System.Windows.Forms", ToolboxItemFilterType.Allow)]
	[Designer("Infragistics.Win.AppStyling.Runtime.Design.AppStylistSupportDesigner, Infragistics4.Win.v20.1.Design, Version=20.1.20201.42, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb", typeof(System.ComponentModel.Design.IDesigner))]
	[ToolboxItem(false)]
	[LicenseProvider(typeof(UltraLicenseProvider))]

	public class AppStylistSupport : UltraComponentBase, Infragistics.Shared.IUltraLicensedComponent
	{
		#region Member Variables

		/// <summary>
		/// Container created by InitializeComponent; nothing in this class adds to it.
		/// </summary>
		private System.ComponentModel.Container	components		= null;
		/// <summary>
		/// Counter compared by consumers to notice that the resource list changed; it starts at
		/// int.MinValue and is advanced only through BumpResourcesListVersion, which wraps instead
		/// of overflowing.
		/// </summary>
		private int resourcesListVersion = int.MinValue;
		/// <summary>
		/// Refresh timer interval in milliseconds; it is also the designer default declared on
		/// AutoRefreshInterval.
		/// </summary>
		private const int DefaultAutoRefreshInterval = 500;
		private int	autoRefreshInterval = DefaultAutoRefreshInterval;
		/// <summary>
		/// Counter advanced only when a resource is deleted, so holders of a resource reference can
		/// tell that one may have disappeared; it starts one above resourcesListVersion's start.
		/// </summary>
		private int deletedResourceVersion = int.MinValue + 1;
		/// <summary>
		/// Never null, because the StyleLibraryName setter turns null into an empty string; it
		/// names the StyleManager library that UpdateStyleManager writes to and filters role
		/// selection events.
		/// </summary>
		private string styleLibraryName = string.Empty;

		/// <summary>
		/// When false, both RoleSelectionUI handlers return at once, so tooltips and clicks on
		/// running components are ignored.
		/// </summary>
		private bool useRoleTooltips = true;

		private Infragistics.Shared.UltraLicense _license = null;

		/// <summary>
		/// Four lazily built appearances; each WithData variant starts from its plain counterpart
		/// and turns bold on.
		/// </summary>
		private Infragistics.Win.Appearance commonStateAppearance;
		private Infragistics.Win.Appearance existingStateAppearance;
		private Infragistics.Win.Appearance commonStateAppearanceWithData;
		private Infragistics.Win.Appearance existingStateAppearanceWithData;

		private System.Windows.Forms.OpenFileDialog openFileDialog;
		private System.Windows.Forms.SaveFileDialog saveFileDialog;
		private StyleSetListDropDown styleSetListDropDown;
		private PropertyEditor propertyEditor;
		private RoleExplorer roleExplorer;
		private StyleSetManagerDialog styleSetManagerDialog;
		/// <summary>
		/// Owner for every dialog and message box; RoleSelectionUI_RoleSelected also needs it to be
		/// a Control to marshal onto the UI thread.
		/// </summary>
		private IWin32Window owningWindow = null;
		/// <summary>
		/// Null until a library is created, opened or loaded; HasApplicationStyle tests exactly
		/// this, and many members dereference it without a check.
		/// </summary>
		private ApplicationStyleLibrary applicationStyleLibrary = null;
		/// <summary>
		/// Null for a blank library, a copy opened from the wizard, or one loaded from
		/// StyleManager; SaveStyleLibrary then falls back to the Save As dialog.
		/// </summary>
		private string fileName = null;
		/// <summary>
		/// Written only by SetIsDirty, which raises DirtyChanged on each transition.
		/// </summary>
		private bool isDirty = false;

		/// <summary>
		/// Snapshot taken by SaveUndoStream before a modal manager opens, replayed by
		/// RestoreUndoStream on cancel and released by ClearUndoStream.
		/// </summary>
		private MemoryStream undoStream = null;
		/// <summary>
		/// Role name to ArrayList of component names, filled on first access by
		/// BuildRoleControlsTable; the shared objects table below is built the same way.
		/// </summary>
		private Hashtable roleControlsTable;
		private Hashtable roleSharedObjectsTable;
		/// <summary>
		/// Created on first access through RefreshTimer and disposed in Dispose.
		/// </summary>
		private Timer refreshTimer = null;
		private bool autoRefreshEnabled;
		private string helpFileName;
		private UltraLabel appearancePreviewLabel;
		private LibraryMetaDataDialog libraryMetaDataDialog;
		private FolderBrowserDialog exportImagesFolderBrowser;

		private IslGeneratorDialog generateStyleLibraryDialog;
		private FolderBrowserDialog islGeneratorFolderBrowser;
		private IslColorCategoryManagerDialog colorCategoryManagerDialog;
		/// <summary>
		/// The three folder fields are copied into the generator dialog and wizard only when those
		/// are first created, and read back from them after each showing.
		/// </summary>
		private string islGeneratorTemplateFolder;
		private string islGeneratorPaletteFolder;
		private string islGeneratorLibraryFolder;
		private Office2007PropertiesEditor office2007PropertiesEditor;
		private NewStyleLibraryWizard newStyleLibraryWizard;

		private UltraMessageBoxManager ultraMessageBoxManager;
		private Office2010PropertiesEditor office2010PropertiesEditor;
		private Office2013PropertiesEditor office2013PropertiesEditor;

		#endregion

		/// <summary>
		/// The name of the designer style library.
		/// </summary>
		public const string DesignerStyleLibraryName = "AppStylistDesignerStyleLibrary";
		
		#region Constructor

		/// <summary>
		/// Runs the parameterless constructor first, then registers with the container so the
		/// container disposes this component.
		/// </summary>
		public AppStylistSupport( System.ComponentModel.IContainer container ) : this()
		{ 
			if (container != null)
				container.Add(this);
		}

		public AppStylistSupport()
		{
			// A missing license file only leaves _license null; any other validation exception
			// propagates out of the constructor.
			try
			{
				this._license = System.ComponentModel.LicenseManager.Validate( typeof(AppStylistSupport), this ) as UltraLicense;

			}
			catch(FileNotFoundException) {}

			//  Always want to update the designer style set.
			this.UpdateDesignerStyleSet();

			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
			// InitializeUI must follow InitializeComponent because it creates and binds the lazily
			// built controls.
			InitializeUI();
		}

		#endregion

		#region InitializeComponent


		private void InitializeComponent()
		{
			components = new System.ComponentModel.Container();
		}
		#endregion

		#region InitializeUI

		private void InitializeUI()
		{
			// Passing a null library creates the drop-down, role explorer and property editor
			// through their properties and leaves them disabled, with the dirty flag false.
			this.SetCurrentApplicationStyleLibrary(null, null, false);

			this.EnableControls();

			// Removed again in Dispose; the event is static, so a missing removal would keep this
			// instance alive.
			Application.ApplicationExit += new EventHandler(Application_ApplicationExit);
		}

		#endregion

		#region Public Methods

		/// <summary>
		/// Always goes through the save dialog; there is no remembered export file name.
		/// </summary>
		public bool ExportResources()
		{
			return this.ExportResourcesAs();
		}

		#region ExportResourcesAs

		public bool ExportResourcesAs()
		{
			// Suggested name shown in the save dialog; the user's choice replaces it below.
			string initialFileName = "Exported Resources.isl";
			this.SaveFileDialog.FileName = initialFileName;

			DialogResult saveFileDialogResult = this.SaveFileDialog.ShowDialog(this.OwningWindow);
			if (saveFileDialogResult == DialogResult.Cancel)
				return false;

			initialFileName = this.SaveFileDialog.FileName;
			// Cancel returns false before this point, so only a confirmed name reaches the
			// overload.
			return this.ExportResourcesAs(initialFileName);
		}

		#endregion

		#region ExportResourcesAs

		/// <summary>
		/// Writes only the resources category of the current library to the given file.
		/// </summary>
		public bool ExportResourcesAs(string fileName)
		{
			if (this.ApplicationStyleLibrary == null)
				throw new InvalidOperationException(Infragistics.Shared.SR.GetString("LE_Export_Resources_No_StyleLibrary"));

			// True only when the file exists, is read-only and the user declined to clear the
			// attribute; the method then reopens the save dialog, and this can repeat until a
			// writable name is chosen or the dialog is cancelled.
			bool fileIsReadOnly = this.VerifyFileIsNotReadOnly(fileName);
			if (fileIsReadOnly)
				return this.ExportResourcesAs();

			return this.SaveStyleLibraryInternal(this.ApplicationStyleLibrary, fileName,
				StyleLibraryCategories.Resources);
		}

		#endregion

		#region ImportResources

		public bool ImportResources()
		{
			// Uses the open dialog's last file name as the suggested name, so the dialog starts
			// where the last open or import left off.
			return this.ImportResources(this.OpenFileDialog.FileName);
		}

		#endregion

		#region ImportResources

		public bool ImportResources(string fileName)
		{
			return this.ImportResources(fileName, true);
		}

		#endregion

		#region ImportResources

		/// <summary>
		/// Loads the chosen file as a separate library, lets the user pick resources from it, then
		/// merges them into the current library one by one, resolving name clashes.
		/// </summary>
		public bool ImportResources(string fileName, bool showFileImportDialog)
		{
			if (this.ApplicationStyleLibrary == null)
				throw new InvalidOperationException(Infragistics.Shared.SR.GetString("LE_Import_Resources_No_StyleLibrary"));

			if (showFileImportDialog)
			{
				this.OpenFileDialog.FileName = fileName;
				DialogResult openFileDialogResult = this.OpenFileDialog.ShowDialog(this.OwningWindow);

				if (openFileDialogResult != DialogResult.OK)
					return false;

				// Reads the field directly; the OpenFileDialog property above has already created
				// it.
				fileName = openFileDialog.FileName;
			}

			bool imported = false;

			// Returns null after showing its own error message when the file cannot be loaded, so
			// there is nothing more to report here.
			ApplicationStyleLibrary importingStyleLibrary = this.OpenStyleLibraryHelper(fileName);

			if (importingStyleLibrary == null)
				return false;

			ResourceChooserDialog resourceChooser = new ResourceChooserDialog(this, importingStyleLibrary);
			
			DialogResult resourceChooserDialogResult = resourceChooser.ShowDialog(this.OwningWindow);

			if (resourceChooserDialogResult == DialogResult.OK &&
				resourceChooser.SelectedResources.Length > 0)
			{
				// Starts at Prompt and is passed by reference, so a choice the user asks to
				// remember applies to every later resource in this import.
				ConflictAction resourceConflictAction = ConflictAction.Prompt;
				foreach (ResourceSettings resource in resourceChooser.SelectedResources)
				{
					// True when a resource was added or replaced; any single success marks the
					// whole import as changed.
					bool colNeedsSort = this.ImportResource(resource, ref resourceConflictAction);

					if (colNeedsSort)
						imported = true;

					// Stop ends the loop, but resources imported before it stay in the library.
					if (resourceConflictAction == ConflictAction.Stop)
						break;
				}
			}

			// Refreshing and dirtying happen once, after the loop, and only if something changed.
			if (imported)
			{
				this.RoleExplorer.RefreshResources();
				this.BumpResourcesListVersion();
				this.SetIsDirty(true);
			}

			// The chooser is closed and disposed on every path after it was created, including
			// cancel.
			if (resourceChooser != null)
			{
				resourceChooser.Close();
				resourceChooser.Dispose();
			}

			return imported;
		}

		#endregion

		#region ImportResource

		/// <summary>
		/// Adds the resource as is when its name is free; otherwise resolves the clash by renaming,
		/// replacing or skipping. Example: importing "Blue" into a library holding "Blue" and "Blue
		/// (2)" proposes "Blue (3)".
		/// </summary>
		private bool ImportResource(ResourceSettings importResource, ref ConflictAction resourceConflictAction)
		{
			bool imported = false;

			string newName = importResource.Name;
			if (this.ApplicationStyleLibrary.Resources.Exists(newName))
			{
				ResourceSettings existingResource = this.ApplicationStyleLibrary.Resources[newName];

				newName = this.GetRenamedResourceName(existingResource.Name);

				// With a remembered choice no dialog appears; only Prompt asks the user for each
				// clash.
				ConflictAction resourceConflictActionToUse = resourceConflictAction;
				if (resourceConflictAction == ConflictAction.Prompt)
				{
					ResourceConflictDialog resourceConflictDialog =
						new ResourceConflictDialog(this, existingResource, importResource, newName);
					resourceConflictDialog.ShowDialog(this.OwningWindow);

					resourceConflictActionToUse = resourceConflictDialog.ConflictAction;

					// Written back through ref so the caller's loop uses the same action for later
					// clashes.
					if (resourceConflictDialog.RememberChoice)
						resourceConflictAction = resourceConflictActionToUse;
				}

				// Rename and RenameAll add under the proposed name; Replace and ReplaceAll copy
				// the import into the existing resource, which keeps its name; Skip, Stop and any
				// other value import nothing.
				switch (resourceConflictActionToUse)
				{
					case ConflictAction.Rename:
					case ConflictAction.RenameAll:
						imported = this.ImportResource(importResource, newName);
						break;
					case ConflictAction.Replace:
					case ConflictAction.ReplaceAll:
						existingResource.InitializeFrom(importResource);
						imported = true;
						break;
					case ConflictAction.Skip:
					case ConflictAction.Stop:
						imported = false;
						break;
				}
			}
			else
			{
				imported = this.ImportResource(importResource, newName);
			}

			return imported;
		}
		
		/// <summary>
		/// Creates a new entry under newName in the current library and copies the imported
		/// settings into it; always returns true.
		/// </summary>
		private bool ImportResource(ResourceSettings importResource, string newName)
		{
			ResourceSettings resourceToAdd = this.ApplicationStyleLibrary.Resources.Add(newName);
			resourceToAdd.InitializeFrom(importResource);
			return true;
		}

		#endregion

		#region NewStyleLibrary

		public void NewStyleLibrary()
		{
			this.NewStyleLibrary(null);
		}

		#endregion

		#region NewStyleLibrary

		/// <summary>
		/// A Cancelled prompt, which includes a failed or cancelled save, leaves the current
		/// library untouched.
		/// </summary>
		public void NewStyleLibrary(string filename)
		{
			if (this.PromptToSave() == PromptToSaveResult.Cancelled)
				return;

			this.NewStyleLibraryHelper(filename);
		}

		#endregion

		#region NewStyleLibraryHelper

		/// <summary>
		/// Builds an empty library holding one default style set; the library is installed first
		/// because NewStyleSet and SetDefaultStyleSet both work on the current library.
		/// </summary>
		private bool NewStyleLibraryHelper(string filename)
		{
			// before we store a contained style library in 
			// AppStylistSupport, it should have at least one styleset
			ApplicationStyleLibrary newApplicationStyleLibrary = new ApplicationStyleLibrary();
			this.SetCurrentApplicationStyleLibrary(newApplicationStyleLibrary, filename, false);

			string defaultStyleSetName = Infragistics.Shared.SR.GetString("Default_StyleSet_Name");
			StyleSetSettings newStyleSet = NewStyleSet(defaultStyleSetName);
			// The default is set without marking dirty but with a drop-down refresh, so the new
			// style set shows as selected.
			this.SetDefaultStyleSet(newStyleSet.Key, false, true);

			// NewStyleSet has just marked the library dirty; this resets it so a fresh library
			// does not prompt to save.
			SetIsDirty(false);
			this.OnFileNameChanged();
			return true;
		}

		#endregion

		#region OpenStyleLibrary

		/// <summary>
		/// Starts the open dialog at the last file name it returned.
		/// </summary>
		public bool OpenStyleLibrary()
		{
			return this.OpenStyleLibrary(this.OpenFileDialog.FileName);
		}

		#endregion

		#region OpenStyleLibrary

		public bool OpenStyleLibrary(string fileName)
		{
			return this.OpenStyleLibrary(fileName, true);
		}

		#endregion

		#region OpenStyleLibrary

		/// <summary>
		/// Asks about unsaved changes before any file dialog; a Cancelled result returns false with
		/// nothing changed.
		/// </summary>
		public bool OpenStyleLibrary(string fileName, bool showFileOpenDialog)
		{
			if (this.PromptToSave() == PromptToSaveResult.Cancelled)
				return false;

			return this.OpenStyleLibraryHelper(fileName, showFileOpenDialog, true);
		}

		#endregion

		#region OpenStyleLibraryHelper

		/// <summary>
		/// Loads a file into a new library and returns it, or null after telling the user. The
		/// first attempt passes true to Load; on any exception the user is asked whether to retry,
		/// and the retry passes false. A second failure shows a final error. The wait cursor is
		/// reset in finally on every path.
		/// </summary>
		private ApplicationStyleLibrary OpenStyleLibraryHelper(string fileName)
		{
			bool opened = false;
			ApplicationStyleLibrary newApplicationStyleLibrary = new ApplicationStyleLibrary();

			Cursor.Current = Cursors.WaitCursor;

			try
			{
				newApplicationStyleLibrary.Load(fileName, true);
				opened = true;
			}
			catch
			{
				string dialogTitle = Infragistics.Shared.SR.GetString("OpenStyleLibrary_Error_Dialog_Title");
				string dialogText = Infragistics.Shared.SR.GetString("OpenStyleLibrary_Error_Dialog_Text");

				// The cursor goes back to normal before each message box so the user is not shown
				// a busy cursor while answering.
				Cursor.Current = Cursors.Default;

				DialogResult getUpdatedFormatDialogResult;
				using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
				{
					messageBoxToDisplay.Owner = this.OwningWindow;
					messageBoxToDisplay.Text = dialogText;
					messageBoxToDisplay.Caption = dialogTitle;
					messageBoxToDisplay.Buttons = MessageBoxButtons.YesNo;

					getUpdatedFormatDialogResult = this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
				}

				if (getUpdatedFormatDialogResult == DialogResult.Yes)
				{
					Cursor.Current = Cursors.WaitCursor;

					try
					{
						newApplicationStyleLibrary.Load(fileName, false);
						opened = true;
					}
					catch
					{
						dialogTitle = Infragistics.Shared.SR.GetString("OpenStyleLibrary_Failure_Dialog_Title");
						dialogText = Infragistics.Shared.SR.GetString("OpenStyleLibrary_Failure_Dialog_Text");

						Cursor.Current = Cursors.Default;

						using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
						{
							messageBoxToDisplay.Owner = this.OwningWindow;
							messageBoxToDisplay.Text = dialogText;
							messageBoxToDisplay.Caption = dialogTitle;
							messageBoxToDisplay.Buttons = MessageBoxButtons.OK;

							this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
						}
					}
				}
			}
			finally
			{
				Cursor.Current = Cursors.Default; 
			}

			if (opened)
				return newApplicationStyleLibrary;
			else
				return null;
		}

		/// <summary>
		/// Shared by the open commands and the wizard's Copy option. When rememberFileName is false
		/// the library is installed with no file name, so a later Save asks for a new file instead
		/// of writing over the source.
		/// </summary>
		private bool OpenStyleLibraryHelper(string fileName, bool showFileOpenDialog, bool rememberFileName)
		{
			if (showFileOpenDialog)
			{
				this.OpenFileDialog.FileName = fileName;
				DialogResult openFileDialogResult = this.OpenFileDialog.ShowDialog(this.OwningWindow);

				if (openFileDialogResult != DialogResult.OK)
					return false;

				fileName = openFileDialog.FileName;
			}

			bool opened = false;

			ApplicationStyleLibrary newApplicationStyleLibrary = this.OpenStyleLibraryHelper(fileName);
			opened = (newApplicationStyleLibrary != null);

			if (opened)
			{
				if (!rememberFileName)
					fileName = null;

				this.SetCurrentApplicationStyleLibrary(newApplicationStyleLibrary, fileName, false);

				// The events fire only after the new library is installed, so handlers see it
				// through FileName and the controls.
				this.OnStyleLibraryOpened(fileName);
				this.OnFileNameChanged();
			}
			return opened;
		}

		#endregion

		#region SaveStyleLibrary

		/// <summary>
		/// Writes straight to the current file when one is known and its parent folder still
		/// exists; otherwise it shows the Save As dialog.
		/// </summary>
		public bool SaveStyleLibrary()
		{

			if (this.FileName != null && this.FileName.Length > 0)
			{
				DirectoryInfo dir = new DirectoryInfo(this.fileName).Parent;

				if ( dir.Exists )
				{
					return this.SaveStyleLibraryAs(this.FileName);
				}
			}

			return this.SaveStyleLibraryAs();
		}

		#endregion

		#region SaveStyleLibraryAs

		/// <summary>
		/// Suggests the current file name, or a fixed default name for a library that has never
		/// been saved.
		/// </summary>
		public bool SaveStyleLibraryAs()
		{
			string initialFileName = this.FileName;
			if (initialFileName == null || initialFileName.Length == 0)
				initialFileName = "New StyleSet.isl";

			this.SaveFileDialog.FileName = initialFileName;

			DialogResult saveFileDialogResult = this.SaveFileDialog.ShowDialog(this.OwningWindow);
			if (saveFileDialogResult == DialogResult.Cancel)
				return false;

			initialFileName = this.SaveFileDialog.FileName;
			return this.SaveStyleLibraryAs(initialFileName);
		}

		#endregion

		#region SaveStyleLibraryAs
		/// <summary>
		/// Saves every category of the library to fileName. From this line on FileName holds the
		/// requested path, even when the save below fails or a read-only file sends the user back
		/// to the dialog.
		/// </summary>
		public bool SaveStyleLibraryAs(string fileName)
		{
			bool fileNameChanged = (fileName != this.fileName);

			this.fileName = fileName; 

			bool fileIsReadOnly = this.VerifyFileIsNotReadOnly(fileName);
			if (fileIsReadOnly)
				return this.SaveStyleLibraryAs();

			
			// SaveStyleLibraryInternal has already shown any error, so a failure just returns
			// false and the library stays dirty.
			bool saveSucceeded = this.SaveStyleLibraryInternal(
				this.applicationStyleLibrary, fileName, StyleLibraryCategories.All);

			if (!saveSucceeded)
				return false; //  if a save exception was thrown,

			// Saved is raised before the dirty flag clears; FileNameChanged follows only when the
			// path differs from the one held on entry.
			this.OnStyleLibrarySaved(fileName);
			this.SetIsDirty(false);

			if (fileNameChanged)
				this.OnFileNameChanged();

			return true;
		}
		#endregion

		#region GenerateStyleLibrary

		/// <summary>
		/// Starts the generator at the folders the user picked last time.
		/// </summary>
		public bool GenerateStyleLibrary()
		{
			return this.GenerateStyleLibrary(IslGeneratorTemplateFolder, IslGeneratorPaletteFolder);
		}
		#endregion

		#region GenerateStyleLibrary

		/// <summary>
		/// Shows the generator and, on OK, replaces the current library with the generated one.
		/// </summary>
		private bool GenerateStyleLibrary(string initialTemplateFolder, string initialPaletteFolder)
		{
			if (this.PromptToSave() == PromptToSaveResult.Cancelled)
				return false;

			DialogResult islGeneratorDialogResult;
			islGeneratorDialogResult = IslGeneratorDialog.ShowDialog(owningWindow);
			// The folders are read back even on cancel, so the next run starts where the user left
			// off.
			this.IslGeneratorTemplateFolder = this.IslGeneratorDialog.TemplateFolder;
			this.IslGeneratorPaletteFolder = this.IslGeneratorDialog.PaletteFolder;

			// Cancel puts the StyleManager color scheme and custom blend color back to the current
			// library's values, or to defaults when no library is loaded.
			if (islGeneratorDialogResult == DialogResult.Cancel)
			{
				if (this.HasApplicationStyle)
				{
					StyleManager.Office2007ColorScheme = this.ApplicationStyleLibrary.Office2007ColorScheme;
					StyleManager.Office2007CustomBlendColor = this.ApplicationStyleLibrary.Office2007CustomBlendColor;
				}
				else
				{
					StyleManager.Office2007ColorScheme = Office2007ColorScheme.Default;
					StyleManager.Office2007CustomBlendColor  = Color.Empty; 
				}

				return false;
			}

			// Serializing and reloading gives this component its own library instance built from
			// the generated one, rather than the object the dialog holds.
			MemoryStream ms = new MemoryStream();
			this.IslGeneratorDialog.ApplicationStyleLibrary.Save(ms);
		
			// Rewinds the stream so Load reads from the start of what Save just wrote.
			ms.Position = 0;

			this.LoadLibraryFromStream(ms);
			// The generated library has never been saved, so it is marked dirty to trigger a save
			// prompt.
			this.SetIsDirty(true);

			return true;
		}

		#endregion

		#region ShowColorCategoryManagerDialog

		/// <summary>
		/// Takes a snapshot first, so it needs a loaded library; cancel replays the snapshot, and
		/// OK marks the library dirty.
		/// </summary>
		public void ShowColorCategoryManagerDialog()
		{
			this.SaveUndoStream();

			DialogResult colorCategoryManagerDialogResult = this.ColorCategoryManagerDialog.ShowDialog(this.OwningWindow);
			if (colorCategoryManagerDialogResult == DialogResult.Cancel)
			{
				this.RestoreUndoStream();
				return;
			}

			this.SetIsDirty(true);
		}
		#endregion

		#region ShowLibraryMetaDataDialog

		/// <summary>
		/// Requires a loaded library; the dialog is created once and reused.
		/// </summary>
		public void ShowLibraryMetaDataDialog()
		{
			if (!this.HasApplicationStyle)
				throw new InvalidOperationException(Infragistics.Shared.SR.GetString("LE_Show_MetaDataDialog_No_StyleLibrary"));

			LibraryMetaDataDialog libraryMetaDataDialog = this.LibraryMetaDataDialog;
			libraryMetaDataDialog.ShowDialog(this.OwningWindow);
		}

		#endregion

		#region ShowNewStyleLibraryWizard

		/// <summary>
		/// Runs the new-library wizard. Blank builds an empty library with no file name, Copy opens
		/// the chosen file without remembering its name, Template loads the generated library the
		/// same way GenerateStyleLibrary does, and any other type returns false.
		/// </summary>
		public bool ShowNewStyleLibraryWizard()
		{
			if (this.PromptToSave() == PromptToSaveResult.Cancelled)
				return false;

			DialogResult islGeneratorDialogResult;
			islGeneratorDialogResult = this.NewStyleLibraryWizard.ShowDialog(this.OwningWindow);
			// Folders are copied back even when the wizard is cancelled.
			this.IslGeneratorTemplateFolder = NewStyleLibraryWizard.TemplateFolder;
			this.IslGeneratorPaletteFolder = NewStyleLibraryWizard.PaletteFolder;
			this.IslGeneratorLibraryFolder = NewStyleLibraryWizard.LibraryFolder;

			// On cancel the global color scheme and blend color are restored exactly as in
			// GenerateStyleLibrary.
			if (islGeneratorDialogResult == DialogResult.Cancel)
			{
				if (this.HasApplicationStyle)
				{
					StyleManager.Office2007ColorScheme = this.ApplicationStyleLibrary.Office2007ColorScheme;
					StyleManager.Office2007CustomBlendColor = this.ApplicationStyleLibrary.Office2007CustomBlendColor;
				}
				else
				{					
					StyleManager.Office2007ColorScheme = Office2007ColorScheme.Default;
					StyleManager.Office2007CustomBlendColor = Color.Empty;
				}

				return false;
			}

			NewStyleLibraryWizard.NewStyleLibraryTypes newStyleLibraryType = this.NewStyleLibraryWizard.NewStyleLibraryType;
			switch (newStyleLibraryType)
			{
				case NewStyleLibraryWizard.NewStyleLibraryTypes.Blank:
				{
					return this.NewStyleLibraryHelper(null);
				}
				case NewStyleLibraryWizard.NewStyleLibraryTypes.Copy:
				{
					// A Copy choice with no file name returns false and leaves the current library
					// in place.
					string filename = this.NewStyleLibraryWizard.CopyFileName;
					if (filename != null)
					{
						return this.OpenStyleLibraryHelper(NewStyleLibraryWizard.CopyFileName, false, false);
					}
					else
						return false;
				}
				case NewStyleLibraryWizard.NewStyleLibraryTypes.Template:
				{
					MemoryStream ms = new MemoryStream();
					this.NewStyleLibraryWizard.GeneratedApplicationStyleLibrary.Save(ms);
		
					ms.Position = 0;

					this.LoadLibraryFromStream(ms);
					this.SetIsDirty(true);

					return true;
				}
				default:
					return false;
			}
		}

		#endregion

		#region ShowStyleSetManagerDialog

		/// <summary>
		/// Snapshots the library so cancel can undo everything done in the manager; on OK the
		/// drop-down shows the manager's selected style set and the role explorer filter list is
		/// rebuilt. This method does not set the dirty flag itself.
		/// </summary>
		public void ShowStyleSetManagerDialog(bool createNewStyleSet)
		{
			this.SaveUndoStream();

			DialogResult styleSetManagerDialogResult = this.StyleSetManagerDialog.ShowDialog(createNewStyleSet);
			if (styleSetManagerDialogResult == DialogResult.Cancel)
			{
				this.RestoreUndoStream();
				return;
			}

			this.StyleSetListDropDown.RefreshStyleSetList(this.StyleSetManagerDialog.SelectedStyleSet);
			this.RoleExplorer.RefreshFilterList();
		}

		#endregion

		#region LoadFromStyleManager

		/// <summary>
		/// Replaces the current library with a copy of what StyleManager holds under
		/// StyleLibraryName, with no file name and a clean dirty flag.
		/// </summary>
		public void LoadFromStyleManager()
		{
			ApplicationStyleLibrary newApplicationStyleLibrary = new ApplicationStyleLibrary();
			newApplicationStyleLibrary.LoadFromStyleManager(this.StyleLibraryName);
			this.SetCurrentApplicationStyleLibrary(newApplicationStyleLibrary, null, false);
		}
		#endregion

		#region UpdateStyleManager

		/// <summary>
		/// Sets the designer default style set name without raising a style change, then pushes the
		/// library into StyleManager under StyleLibraryName; with no library it does nothing.
		/// </summary>
		public void UpdateStyleManager()
		{
			if (this.ApplicationStyleLibrary != null)
			{
				this.UpdateDesignerDefaultStyleSetName(false);

				this.ApplicationStyleLibrary.UpdateStyleManager(this.StyleLibraryName);
			}
		}

		#endregion

		#region UpdateDesignerDefaultStyleSetName
		/// <summary>
		/// Passes the selected style set's key only when that style set targets no components; a
		/// style set with one or more target components, or no selection, yields null.
		/// </summary>
		private void UpdateDesignerDefaultStyleSetName(bool invokeStyleChange)
		{
			string name = null;
			StyleSetSettings selectedStyleSet = this.SelectedStyleSet;

			if (selectedStyleSet != null)
			{
				string[] targetComponents = selectedStyleSet.GetTargetComponents();
				if (targetComponents == null || targetComponents.Length == 0)
					name = selectedStyleSet.Key;
			}

			StyleManager.SetDesignerDefaultStyleSetName(name, invokeStyleChange);
		}
		#endregion

		#region VerifyFileIsNotReadOnly
		/// <summary>
		/// Returns true to mean the file is still read-only because the user declined; a missing
		/// file, a writable file or a confirmed override return false.
		/// </summary>
		private bool VerifyFileIsNotReadOnly(string fileName)
		{
			FileInfo file = new FileInfo(fileName);
			if (file.Exists == false)
				return false;

			if ((file.Attributes & FileAttributes.ReadOnly) == FileAttributes.ReadOnly)
			{
				string dialogTitle = Infragistics.Shared.SR.GetString("Override_ReadOnly_File_Title");
				string dialogText = Infragistics.Shared.SR.GetString("Override_ReadOnly_File_Text", new object[] { fileName });

				DialogResult saveAsDialogResult;
				using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
				{
					messageBoxToDisplay.Owner = this.OwningWindow;
					messageBoxToDisplay.Text = dialogText;
					messageBoxToDisplay.Caption = dialogTitle;
					messageBoxToDisplay.Buttons = MessageBoxButtons.YesNo;

					saveAsDialogResult = this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
				}

				if (saveAsDialogResult == DialogResult.Yes)
				{
					// Clears only the read-only bit and keeps every other attribute; Refresh
					// reloads the cached file state.
					file.Attributes &= ~FileAttributes.ReadOnly;
					file.Refresh();
					return false;
				}
				else
					return true;
			}
			return false;
		}
		#endregion

		#region ExportImages

		/// <summary>
		/// Export all image resources to a user specified folder.
		/// </summary>
		public void ExportImages()
		{
			if (!this.HasApplicationStyle)
				throw new InvalidOperationException(Infragistics.Shared.SR.GetString("LE_Export_Images_No_StyleLibrary"));

			try
			{
				//  Do a full demand for the FullTrust named permission set
				//  to ensure there are no SecurityExceptions trying to access
				//  the folder browser dialog.
				System.Security.NamedPermissionSet fullTrustNPS = 
					new System.Security.NamedPermissionSet("FullTrust", System.Security.Permissions.PermissionState.Unrestricted);
				fullTrustNPS.Demand();

				DialogResult exportImagesFolderDialogResult = 
					this.ExportImagesFolderBrowser.ShowDialog(this.OwningWindow);

				if (exportImagesFolderDialogResult != DialogResult.OK)
					return;

				// The chosen folder is passed on; the overload checks again that a library exists
				// and that the folder does.
				this.ExportImages(this.ExportImagesFolderBrowser.SelectedPath);
			}
			catch (System.Security.SecurityException)
			{
				using (UltraMessageBoxInfo msgBox = new UltraMessageBoxInfo())
				{
					msgBox.Owner = this.OwningWindow;
					msgBox.Text = Infragistics.Shared.SR.GetString("IslGenerator_FolderBrowser_SecurityException");
					this.UltraMessageBoxManager.ShowMessageBox(msgBox);
				}
			}
			
		}
		#endregion

		#region ExportImages
		/// <summary>
		/// Export all the image resources to the specified folder
		/// </summary>
		/// <param name="folderName"></param>
		public void ExportImages(string folderName)
		{
			if (!this.HasApplicationStyle)
				throw new InvalidOperationException(Infragistics.Shared.SR.GetString("LE_Export_Images_No_StyleLibrary"));

			if (!Directory.Exists(folderName))
				throw new InvalidOperationException(Infragistics.Shared.SR.GetString("LE_Export_Images_Invalid_Folder"));


			// Ensures a trailing backslash, since the file name formats below append directly to
			// the folder; "out" becomes "out\".
			if (!folderName.EndsWith("\\"))
					folderName += "\\";


			int imageExportCount = 0;

			// Starts at Prompt; a choice remembered in any conflict dialog carries through every
			// later image of this export.
			ConflictAction conflictAction = ConflictAction.Prompt;

			// export the image resources
			ResourceSettingsCollection ResourceSettings = this.ApplicationStyleLibrary.Resources;
			foreach( ResourceSettings rs in ResourceSettings)
			{
				imageExportCount += this.ExportImage(folderName, rs, ref conflictAction);
			}

			// export ui roles
			foreach (StyleSetSettings styleSet in this.ApplicationStyleLibrary.StyleSets)
			{
				// The role hierarchy flattened into names; the list is rebuilt for each style set.
				string[] flatList = GetFlatListOfUIRoles(this.ApplicationStyleLibrary);
				foreach (string roleName in flatList)
				{
					StyleSettings style = styleSet.RoleStyles.GetStyle(roleName, false);
					if (style != null)
					{
						// Every RoleState value is tried; GetState with false returns null for
						// states this role does not define, and those are skipped.
						RoleState[] roleStateValues = System.Enum.GetValues(typeof(RoleState)) as RoleState[];

						foreach (RoleState roleState in roleStateValues)
						{
							StateSettings state = style.States.GetState(roleState, false);
							if (state != null)
							{
								imageExportCount += this.ExportImage(folderName, styleSet, style, state, ref conflictAction);
							}
						}
					}
				}
			}


			// export component roles
			foreach (StyleSetSettings styleSet in this.ApplicationStyleLibrary.StyleSets)
			{
				foreach (ComponentRoleInfo role in this.ApplicationStyleLibrary.ComponentRoles)
				{
					ComponentStyleSettings componentStyleSettings = styleSet.ComponentStyles.GetComponentStyle(role.Name, false);
					if (componentStyleSettings != null)
					{						
						//get all the image propertites
						CustomPropertyManager customProperties = componentStyleSettings.CustomProperties;
						PropertyDescriptorCollection pdc = TypeDescriptor.GetProperties(customProperties);
						foreach (PropertyDescriptor pd in pdc)
						{
							// Picks custom properties whose type can hold an Image and that hold a
							// non-default value, so unset image properties are not written.
							if (pd.PropertyType.IsAssignableFrom(typeof(System.Drawing.Image))
								&& pd.ShouldSerializeValue(customProperties))
							{
								// determine the file name
								string imageFileName = this.GetExportImageFileName(folderName, styleSet,
									componentStyleSettings, pd.Name);

								// get the image to export
								System.Drawing.Image image = pd.GetValue(customProperties) as System.Drawing.Image;

								//export the image file
								bool exported = this.ExportImage(image, imageFileName, ref conflictAction);
								// Only files actually written are counted toward the summary.
								imageExportCount += (exported) ? 1: 0;
							}
						}
						
					}
				}
			}

			// export shared object roles
			foreach (StyleSetSettings styleSet in this.ApplicationStyleLibrary.StyleSets)
			{
				foreach (SharedObjectInfo role in this.ApplicationStyleLibrary.SharedObjects)
				{
					SharedObjectSettings sharedObjectSettings = styleSet.SharedObjects.GetSharedObject(role.Name, false);
					if (sharedObjectSettings != null)
					{	
						//get all the image propertites
						CustomPropertyManager customProperties = sharedObjectSettings.CustomProperties;
						PropertyDescriptorCollection pdc = TypeDescriptor.GetProperties(customProperties);
						foreach (PropertyDescriptor pd in pdc)
						{
							if (pd.PropertyType.IsAssignableFrom(typeof(System.Drawing.Image))
								&& pd.ShouldSerializeValue(customProperties))
							{
								// determine the file name
								string imageFileName = this.GetExportImageFileName(folderName, styleSet,
									sharedObjectSettings, pd.Name);

								// get the image to export
								System.Drawing.Image image = pd.GetValue(customProperties) as System.Drawing.Image;

								//export the image file
								bool exported = this.ExportImage(image, imageFileName, ref conflictAction);
								imageExportCount += (exported) ? 1: 0;
							}
						}
						
					}
				}
			}

			// The count covers every successful write, including files saved under a new unique
			// name after a Rename choice.
			using (UltraMessageBoxInfo msgBox = new UltraMessageBoxInfo())
			{
				msgBox.Owner = this.OwningWindow;
				msgBox.Text = Infragistics.Shared.SR.GetString("ExportImages_Complete_Dialog_Text",
					new object[] { imageExportCount.ToString(), folderName });
				msgBox.Caption = Infragistics.Shared.SR.GetString("ExportImages_Complete_Dialog_Title");
				this.UltraMessageBoxManager.ShowMessageBox(msgBox);
			}
		}

		#endregion

		#endregion

		#region Public Properties

		/// <summary>
		/// Full path of the current file, or null when the library has none; it changes through
		/// SetCurrentApplicationStyleLibrary and SaveStyleLibraryAs.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public string FileName
		{
			get
			{
				return this.fileName;
			}
		}

		/// <summary>
		/// False when no library is loaded as well as when the library reports no style
		/// information.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public bool HasStyleInfo
		{
			get
			{
				return this.applicationStyleLibrary != null && this.applicationStyleLibrary.HasStyleInfo;
			}
		}

		/// <summary>
		/// Changed only through SetIsDirty; DirtyChanged reports each transition.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public bool IsDirty
		{
			get 
			{ 
				return this.isDirty; 
			}
		}

		/// <summary>
		/// Setting this after the generator dialog or wizard has been created does not reach them;
		/// they copy the folder only when first built.
		/// </summary>
		public string IslGeneratorPaletteFolder
		{
			get { return this.islGeneratorPaletteFolder; }
			set { this.islGeneratorPaletteFolder = value; }
		}

		public string IslGeneratorTemplateFolder
		{
			get { return this.islGeneratorTemplateFolder; }
			set { this.islGeneratorTemplateFolder = value; }
		}

        /// <summary>
        /// Allows you to specify the initial folder the library generator should start at
        /// when the user attempts to open an existing library.
        /// </summary>
        public string IslGeneratorLibraryFolder
        {
            get { return this.islGeneratorLibraryFolder; }
            set { this.islGeneratorLibraryFolder = value; }
        }
 
		/// <summary>
		/// This is the window to use for the owner of any dialogs displayed.
		/// </summary>
		[Browsable(false)]
		[EditorBrowsable(EditorBrowsableState.Never)]
		public IWin32Window OwningWindow
		{
			get { return this.owningWindow; }
			set { this.owningWindow = value; }
		}

		/// <summary>
		/// Creates the role explorer if needed and asks it for the name of its selected object.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public string SelectedObjectName
		{
			get { return this.RoleExplorer.GetSelectedObjectName(); }
		}

		/// <summary>
		/// Null when the drop-down has no selection, otherwise the style set's key.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public string SelectedStyleSetName
		{
			get 
			{
				if (this.SelectedStyleSet == null)
					return null;

				return this.SelectedStyleSet.Key; 
			}
		}
         
		/// <summary>
		/// Null is stored as an empty string; a new name takes effect in StyleManager only at the
		/// next UpdateStyleManager.
		/// </summary>
		[LocalizedDescription("LD_AppStylistSupport_P_StyleLibraryName")]
		[DefaultValue("")]
		public string StyleLibraryName
		{
			get { return this.styleLibraryName; }
			set 
			{ 
				if (value == null)
					value = string.Empty;

				if (value != this.styleLibraryName)
					this.styleLibraryName = value;
			}
		}

		#endregion

		#region Internal Properties

		/// <summary>
		/// Built on first use; bold is set explicitly to false so the look does not depend on
		/// defaults.
		/// </summary>
		internal Infragistics.Win.Appearance CommonStateAppearance
		{
			get
			{
				if (this.commonStateAppearance == null)
				{
					this.commonStateAppearance = new Infragistics.Win.Appearance();
					this.commonStateAppearance.FontData.Bold = DefaultableBoolean.False;
				}

				return this.commonStateAppearance;
			}
		}

		/// <summary>
		/// Starts from CommonStateAppearance and sets bold to true; the plain appearance is built
		/// first if needed.
		/// </summary>
		internal Infragistics.Win.Appearance CommonStateAppearanceWithData
		{
			get
			{
				if (this.commonStateAppearanceWithData == null)
				{
					this.commonStateAppearanceWithData = (Infragistics.Win.Appearance)
						this.CommonStateAppearance.Clone();

					this.commonStateAppearanceWithData.FontData.Bold = DefaultableBoolean.True;
				}

				return this.commonStateAppearanceWithData;
			}
		}

		/// <summary>
		/// A default appearance, created on first use.
		/// </summary>
		internal Infragistics.Win.Appearance ExistingStateAppearance
		{
			get
			{
				if (this.existingStateAppearance == null)
				{
					this.existingStateAppearance = new Infragistics.Win.Appearance();
				}

				return this.existingStateAppearance;
			}
		}

		/// <summary>
		/// Same pattern as CommonStateAppearanceWithData, starting from ExistingStateAppearance.
		/// </summary>
		internal Infragistics.Win.Appearance ExistingStateAppearanceWithData
		{
			get
			{
				if (this.existingStateAppearanceWithData == null)
				{
					this.existingStateAppearanceWithData = (Infragistics.Win.Appearance)
						this.ExistingStateAppearance.Clone();

					this.existingStateAppearanceWithData.FontData.Bold = DefaultableBoolean.True;
				}

				return this.existingStateAppearanceWithData;
			}
		}

		/// <summary>
		/// Label that is never shown; DrawAppearancePreview sizes it and draws its main element
		/// onto another surface. Themes and app styling are off so only the previewed appearance
		/// affects what is drawn.
		/// </summary>
		private UltraLabel AppearancePreviewLabel
		{
			get
			{
				if (this.appearancePreviewLabel == null)
				{
					this.appearancePreviewLabel = new UltraLabel();

					this.appearancePreviewLabel.Text = Infragistics.Shared.SR.GetString("Resource_Preview_Text");
					this.appearancePreviewLabel.BackColor = Color.Transparent;
					this.appearancePreviewLabel.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.Solid;
				
					this.appearancePreviewLabel.UseOsThemes = Infragistics.Win.DefaultableBoolean.False;

					this.appearancePreviewLabel.UseAppStyling = false;
				}

				return this.appearancePreviewLabel;
			}
		}

		internal ApplicationStyleLibrary ApplicationStyleLibrary
		{
			get { return this.applicationStyleLibrary; }
		}

		/// <summary>
		/// Lets the user pick one resource from another library file and returns it without adding
		/// it; cancel, a load failure or an empty selection return null. Requires a loaded library.
		/// </summary>
		internal ResourceSettings ChooseExternalResource()
		{
			string openFileName = null;

			if (this.ApplicationStyleLibrary == null)
				throw new InvalidOperationException(Infragistics.Shared.SR.GetString("LE_Import_Resources_No_StyleLibrary"));

			DialogResult openFileDialogResult = this.OpenFileDialog.ShowDialog(this.OwningWindow);

			if (openFileDialogResult != DialogResult.OK)
				return null;

			openFileName = openFileDialog.FileName;

			ApplicationStyleLibrary importingStyleLibrary = this.OpenStyleLibraryHelper(openFileName);

			if (importingStyleLibrary == null)
				return null;

			ResourceChooserDialog resourceChooser = new ResourceChooserDialog(this, importingStyleLibrary, Infragistics.Win.UltraWinTree.SelectType.None);

			DialogResult resourceChooserDialogResult = resourceChooser.ShowDialog(this.OwningWindow);

			if (resourceChooserDialogResult == DialogResult.OK &&
				resourceChooser.SelectedResources.Length > 0)
			{
				return resourceChooser.SelectedResources[0];
			}

			return null;
		}

		/// <summary>
		/// The file name part of FileName, without its folder.
		/// </summary>
		private string CurrentStyleName
		{
			get 
			{ 
				FileInfo file = new FileInfo(this.FileName);
				return file.Name;
			}
		}

		/// <summary>
		/// Compared by consumers to notice that a resource was deleted since they last looked.
		/// </summary>
		internal int DeletedResourceVersion
		{
			get { return this.deletedResourceVersion; }
		}

		private FolderBrowserDialog ExportImagesFolderBrowser
		{
			get 
			{
				if (this.exportImagesFolderBrowser == null)
				{
					this.exportImagesFolderBrowser = new FolderBrowserDialog();
					this.exportImagesFolderBrowser.Description = 
						Infragistics.Shared.SR.GetString("ExportImages_FolderBrowser_Description");
				}

				return this.exportImagesFolderBrowser;
			}
		}

		/// <summary>
		/// Built once; the template and palette folders are copied in only at that point.
		/// </summary>
		private IslGeneratorDialog IslGeneratorDialog
		{
			get
			{
				if (this.generateStyleLibraryDialog == null)
				{
					this.generateStyleLibraryDialog = new IslGeneratorDialog(this);
					this.IslGeneratorDialog.TemplateFolder = this.IslGeneratorTemplateFolder;
					this.IslGeneratorDialog.PaletteFolder = this.IslGeneratorPaletteFolder;
				}
				return this.generateStyleLibraryDialog;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		internal bool HasApplicationStyle
		{
			get { return this.ApplicationStyleLibrary != null; }
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		internal bool HasSelectedStyleSet
		{
			get { return this.HasApplicationStyle && this.SelectedStyleSet != null; }
		}


		/// <summary>
		/// Built once, from the folder of the running executable plus a fixed help file name.
		/// </summary>
		internal string HelpFileName
		{
			get
			{
				if (this.helpFileName == null)
				{
					FileInfo appDll = new FileInfo(System.Windows.Forms.Application.ExecutablePath);
					this.helpFileName = string.Format( "{0}\\AppStylistForWindowsForms.chm", 
						appDll.DirectoryName);
				}

				return this.helpFileName;
			}
		}

		internal FolderBrowserDialog IslGeneratorFolderBrowser
		{
			get 
			{
                if (this.islGeneratorFolderBrowser == null)
                {
                    this.islGeneratorFolderBrowser = new FolderBrowserDialog();
                    this.islGeneratorFolderBrowser.Description = Infragistics.Shared.SR.GetString("IslGenerator_FolderBrowser_Description");
                }

                return this.islGeneratorFolderBrowser;
			}
		}

		internal int ResourcesListVersion
		{
			get { return this.resourcesListVersion; }
		}

		/// <summary>
		/// Built on first access from whichever library is current then, and kept afterwards.
		/// </summary>
		internal Hashtable RoleControlsTable
		{
			get
			{
				if (this.roleControlsTable == null)
					this.BuildRoleControlsTable();

				return this.roleControlsTable;
			}
		}

		internal Hashtable RoleSharedObjectsTable
		{
			get
			{
				if (this.roleSharedObjectsTable == null)
					this.BuildRoleSharedObjectsTable();

				return this.roleSharedObjectsTable;
			}
		}

		#region SaveStyleLibraryInternal

		/// <summary>
		/// Every exception from Save is caught and shown with its message, and false is returned;
		/// callers only need to check the result.
		/// </summary>
		internal bool SaveStyleLibraryInternal(ApplicationStyleLibrary applicationStyleLibrary, 
			string fileName, StyleLibraryCategories styleLibraryCategories)
		{
			try
			{
				applicationStyleLibrary.Save(fileName, styleLibraryCategories);
				return true;
			}
			catch (Exception e)
			{
				using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
				{
					messageBoxToDisplay.Owner = this.OwningWindow;
					messageBoxToDisplay.Text = e.Message;
					messageBoxToDisplay.Caption = "Error!";
					messageBoxToDisplay.Buttons = MessageBoxButtons.OK;
					messageBoxToDisplay.Icon = MessageBoxIcon.Stop;

					this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
				}
				return false;
			}
		}

		#endregion

		/// <summary>
		/// The drop-down owns the selection; this property reads and drives it.
		/// </summary>
		internal StyleSetSettings SelectedStyleSet
		{
			get { return this.StyleSetListDropDown.SelectedStyleSet; }

			// EnableControls runs before the new selection is set, then the property editor is
			// pointed at the new style set and the role explorer's selected object, then the
			// designer default name is updated with a style change, and finally
			// SelectedObjectNameChanged is raised.
			set
			{
				this.EnableControls();

				this.StyleSetListDropDown.SelectedStyleSet = value;

				string newSelectedTab = this.DeterminePropertyEditorNewSelectedTab();

				this.PropertyEditor.SetSelectedObject(this.SelectedStyleSet, this.RoleExplorer.SelectedObject, newSelectedTab);

				this.UpdateDesignerDefaultStyleSetName(true);

				this.OnSelectedObjectNameChanged();
			}
		}

		/// <summary>
		/// Created in this component's Container on first use and given the designer style library
		/// name, so every message box this class shows uses that library's look.
		/// </summary>
		internal UltraMessageBoxManager UltraMessageBoxManager
		{
			get
			{
				if (this.ultraMessageBoxManager == null)
				{
					this.ultraMessageBoxManager = new UltraMessageBoxManager(this.Container);
					this.ultraMessageBoxManager.StyleLibraryName = AppStylistSupport.DesignerStyleLibraryName;
				}

				return this.ultraMessageBoxManager;
			}
		}

		/// <summary>
		/// Used after the library was reloaded in place from the undo snapshot, so the drop-down
		/// and role explorer resolve their objects again before the property editor is reselected.
		/// </summary>
		private void UpdateReferences()
		{
			this.StyleSetListDropDown.UpdateReferences();
			this.RoleExplorer.UpdateReferences();

			string newSelectedTab = this.DeterminePropertyEditorNewSelectedTab();

			this.PropertyEditor.SetSelectedObject(this.SelectedStyleSet, this.RoleExplorer.SelectedObject, newSelectedTab);
		}		

		internal bool UseRoleTooltips
		{
			get { return this.useRoleTooltips; }
			set { this.useRoleTooltips = value; }
		}

		/// <summary>
		/// The color category manager, created once and reused.
		/// </summary>
		private IslColorCategoryManagerDialog ColorCategoryManagerDialog
		{
			get
			{
				if (this.colorCategoryManagerDialog == null)
				{
					this.colorCategoryManagerDialog = new IslColorCategoryManagerDialog(this);
				}
				return this.colorCategoryManagerDialog;
			}
		}

		private LibraryMetaDataDialog LibraryMetaDataDialog
		{
			get
			{
				if (this.libraryMetaDataDialog == null)
				{
					this.libraryMetaDataDialog = new LibraryMetaDataDialog(this);
				}
				return this.libraryMetaDataDialog;
			}
		}

		/// <summary>
		/// Built once; the three folder fields are copied in only then.
		/// </summary>
		private NewStyleLibraryWizard NewStyleLibraryWizard
		{
			get
			{
				if (this.newStyleLibraryWizard == null)
				{
					this.newStyleLibraryWizard = new NewStyleLibraryWizard(this);
					newStyleLibraryWizard.TemplateFolder = this.IslGeneratorTemplateFolder;
					newStyleLibraryWizard.PaletteFolder = this.IslGeneratorPaletteFolder;
                    newStyleLibraryWizard.LibraryFolder = this.IslGeneratorLibraryFolder;
				}
				return this.newStyleLibraryWizard;
			}
		}

		/// <summary>
		/// Built on first use, bound back to this component with app styling off; each
		/// IslPropertyChanged marks the library dirty. SetCurrentApplicationStyleLibrary refreshes
		/// it only after it has been built. The 2010 and 2013 editors below follow the same
		/// pattern.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public Office2007PropertiesEditor Office2007PropertiesEditor
		{
			get
			{
				if (this.office2007PropertiesEditor == null)
				{
					this.office2007PropertiesEditor = new Office2007PropertiesEditor();
					this.office2007PropertiesEditor.AppStylistSupport = this;
					this.office2007PropertiesEditor.DisableAppStyling();
					this.office2007PropertiesEditor.UpdateUI();
					this.office2007PropertiesEditor.IslPropertyChanged += new EventHandler(office2007PropertiesEditor_IslPropertyChanged);
				}
				return office2007PropertiesEditor;
			}
		}

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public Office2010PropertiesEditor Office2010PropertiesEditor
        {
            get
            {
                if (this.office2010PropertiesEditor == null)
                {
                    this.office2010PropertiesEditor = new Office2010PropertiesEditor();
                    this.office2010PropertiesEditor.AppStylistSupport = this;
                    this.office2010PropertiesEditor.DisableAppStyling();
                    this.office2010PropertiesEditor.UpdateUI();
                    this.office2010PropertiesEditor.IslPropertyChanged += new EventHandler(office2010PropertiesEditor_IslPropertyChanged);
                }
                return office2010PropertiesEditor;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public Office2013PropertiesEditor Office2013PropertiesEditor
        {
            get
            {
                if (this.office2013PropertiesEditor == null)
                {
                    this.office2013PropertiesEditor = new Office2013PropertiesEditor();
                    this.office2013PropertiesEditor.AppStylistSupport = this;
                    this.office2013PropertiesEditor.DisableAppStyling();
                    this.office2013PropertiesEditor.UpdateUI();
                    this.office2013PropertiesEditor.IslPropertyChanged += new EventHandler(office2013PropertiesEditor_IslPropertyChanged);
                }
                return office2013PropertiesEditor;
            }
        }

		/// <summary>
		/// Shared by open, import and ChooseExternalResource, so its FileName carries the last
		/// chosen file between those commands.
		/// </summary>
		internal OpenFileDialog OpenFileDialog
		{
			get 
			{
				if (this.openFileDialog == null)
				{
					this.openFileDialog = new OpenFileDialog();
					this.openFileDialog.DefaultExt = "isl";
					this.openFileDialog.Title = Infragistics.Shared.SR.GetString("OpenFile_Dialog_Title");
					this.openFileDialog.Filter = Infragistics.Shared.SR.GetString("OpenFile_Dialog_Filter");
				}

				return this.openFileDialog; 
			}
		}

		/// <summary>
		/// Shared by save and resource export; each caller sets FileName before showing it.
		/// </summary>
		private SaveFileDialog SaveFileDialog
		{
			get 
			{
				if (this.saveFileDialog == null)
				{
					this.saveFileDialog = new SaveFileDialog();
					this.saveFileDialog.DefaultExt = "isl";
					this.saveFileDialog.Title = Infragistics.Shared.SR.GetString("SaveFile_Dialog_Title");
					this.saveFileDialog.Filter = Infragistics.Shared.SR.GetString("SaveFile_Dialog_Filter");
				}

				return this.saveFileDialog; 
			}
		}


		private StyleSetManagerDialog StyleSetManagerDialog
		{
			get 
			{
				if (this.styleSetManagerDialog == null)
				{
					this.styleSetManagerDialog = new StyleSetManagerDialog(this);
				}
				return this.styleSetManagerDialog;
			}
		}

		/// <summary>
		/// Created on first use and bound to the current library; a committed selection is routed
		/// back through the SelectedStyleSet setter.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public StyleSetListDropDown StyleSetListDropDown
		{
			get 
			{
				if (this.styleSetListDropDown == null)
				{
					this.styleSetListDropDown = new StyleSetListDropDown();
					this.styleSetListDropDown.AppStylistSupport = this;
					this.styleSetListDropDown.DisableAppStyling();
					this.styleSetListDropDown.ApplicationStyleLibrary = this.ApplicationStyleLibrary;
					this.styleSetListDropDown.StyleSetSelectionCommitted += new StyleSetSelectionCommittedEventHandler(this.styleSetListDropDown_StyleSetSelectionCommitted);
				}

				return this.styleSetListDropDown; 
			}
		}

		/// <summary>
		/// Each role property change it reports marks the library dirty and refreshes the role
		/// explorer.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public PropertyEditor PropertyEditor
		{
			get 
			{
				if (this.propertyEditor == null)
				{
					this.propertyEditor = new PropertyEditor();
					this.propertyEditor.AppStylistSupport = this;
					this.propertyEditor.DisableAppStyling();
					this.propertyEditor.RolePropertyChanged += new RolePropertyChangedEventHandler(propertyEditor_RolePropertyChanged);
				}

				return this.propertyEditor; 
			}
		}

		/// <summary>
		/// Bound to the current library; a role selection refreshes the property editor and control
		/// states.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public RoleExplorer RoleExplorer
		{
			get 
			{
				if (this.roleExplorer == null)
				{
					this.roleExplorer = new RoleExplorer();
					this.roleExplorer.AppStylistSupport = this;
					this.roleExplorer.DisableAppStyling();
					this.roleExplorer.ApplicationStyleLibrary = this.ApplicationStyleLibrary;
					this.roleExplorer.RoleSelected += new EventHandler(roleExplorer_RoleSelected);
				}

				return this.roleExplorer; 
			}
		}

		#endregion

		#region Public Methods

		/// <summary>
		/// Shows no dialog when the library is clean. Otherwise Cancel gives Cancelled, No gives
		/// NotSaved, and Yes saves through SaveStyleLibrary, giving Saved or, if that save fails or
		/// its dialog is cancelled, Cancelled. Callers abort only on Cancelled.
		/// </summary>
		public PromptToSaveResult PromptToSave()
		{
			if (!this.IsDirty)
				return PromptToSaveResult.NoPromptNeeded;

			string dialogTitle = LocalizedStrings.PromptToSaveDialogTitle;
			string dialogText = LocalizedStrings.PromptToSaveDialogText;

			DialogResult msgBoxResult;
			using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
			{
				messageBoxToDisplay.Owner = this.OwningWindow;
				messageBoxToDisplay.Text = dialogText;
				messageBoxToDisplay.Caption = dialogTitle;
				messageBoxToDisplay.Buttons = MessageBoxButtons.YesNoCancel;

				msgBoxResult = this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
			}

			if (msgBoxResult == DialogResult.Cancel)
				return PromptToSaveResult.Cancelled;
			else if (msgBoxResult == DialogResult.Yes)
			{
				bool stylesSaved = this.SaveStyleLibrary();
				if (stylesSaved)
					return PromptToSaveResult.Saved;
				else
					return PromptToSaveResult.Cancelled;
			}
			else
				return PromptToSaveResult.NotSaved;
		}

		/// <summary>
		/// Hands the state choice to the property editor.
		/// </summary>
		internal void SelectState(RoleState roleState)
		{
			this.PropertyEditor.SelectState(roleState);
		}

		#endregion

		#region Internal Methods

		/// <summary>
		/// The library is dirty afterwards; the control refresh is left to the caller.
		/// </summary>
		internal void AddResourceToState(StateSettings stateSettings, ResourceSettings resourceSettings)
		{
			stateSettings.Resources.Add(resourceSettings);
			this.SetIsDirty(true);
		}

		/// <summary>
		/// A component may be targeted by only one style set. If another owns it, the user must
		/// confirm; on Yes it is removed from that owner before being added here. Any other answer
		/// returns false with nothing changed.
		/// </summary>
		internal bool AddTargetComponent(StyleSetSettings styleSet, ComponentRoleInfo componentRole)
		{
			// make sure the component isn't already assigned to another styleset
			StyleSetSettings styleSetOwningComponent = this.ApplicationStyleLibrary.GetTargetStyleSet(componentRole.Name);
			if (styleSetOwningComponent != null)
			{
				string dialogTitle = LocalizedStrings.PromptToChangeDefaultComponentStyleSetTitle;
				string dialogText = string.Format(LocalizedStrings.PromptToChangeDefaultComponentStyleSetText,
					componentRole.Name, styleSetOwningComponent.Key);

				DialogResult changeStyleSetMsgResult;
				using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
				{
					messageBoxToDisplay.Owner = this.OwningWindow;
					messageBoxToDisplay.Text = dialogText;
					messageBoxToDisplay.Caption = dialogTitle;
					messageBoxToDisplay.Buttons = MessageBoxButtons.YesNo;

					changeStyleSetMsgResult = this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
				}
				if (changeStyleSetMsgResult != DialogResult.Yes)
					return false;

				styleSetOwningComponent.RemoveTargetComponent(componentRole.Name);
			}

			styleSet.AddTargetComponent(componentRole.Name);
			this.SetIsDirty(true);

			return true;
		}

		/// <summary>
		/// For each component, every related role and all of that role's ancestors get the
		/// component's name, once each. Example: a component related to role A whose parent is B
		/// adds its name under both A and B.
		/// </summary>
		private void BuildRoleControlsTable()
		{
			this.roleControlsTable = new Hashtable();

			ApplicationStyleLibrary styleLibrary = this.ApplicationStyleLibrary;

			foreach (ComponentRoleInfo component in styleLibrary.ComponentRoles)
			{
				foreach (RoleNode role in component.RelatedRoles)
				{
					ArrayList componentNames = null;

					RoleNode roleNode = role;
					while (roleNode != null)
					{
						componentNames = this.roleControlsTable[roleNode.Name] as ArrayList;
						if (componentNames == null)
							componentNames = new ArrayList();

						if (!componentNames.Contains(component.Name))
							componentNames.Add(component.Name);

						// Storing the list back is needed the first time a role name is seen; for
						// an existing list it stores the same object again.
						this.roleControlsTable[roleNode.Name] = componentNames;

						roleNode = roleNode.Parent;
					}
				}
			}
		}

		private void BuildRoleSharedObjectsTable()
		{
			this.roleSharedObjectsTable = new Hashtable();

			ApplicationStyleLibrary styleLibrary = this.ApplicationStyleLibrary;

			foreach (SharedObjectInfo sharedObject in styleLibrary.SharedObjects)
			{
				foreach (RoleNode role in sharedObject.RelatedRoles)
				{
					ArrayList sharedObjectNames = null;

					RoleNode roleNode = role;
					while (roleNode != null)
					{
						sharedObjectNames = this.roleSharedObjectsTable[roleNode.Name] as ArrayList;
						if (sharedObjectNames == null)
							sharedObjectNames = new ArrayList();

						if (!sharedObjectNames.Contains(sharedObject.Name))
							sharedObjectNames.Add(sharedObject.Name);

						this.roleSharedObjectsTable[roleNode.Name] = sharedObjectNames;

						roleNode = roleNode.Parent;
					}
				}
			}
		}

		/// <summary>
		/// Wraps from int.MaxValue to int.MinValue instead of overflowing, so the counter only
		/// needs to differ from a saved value, not to grow.
		/// </summary>
		private void BumpDeletedResourceVersion()
		{
			if (this.deletedResourceVersion < int.MaxValue)
				this.deletedResourceVersion++;
			else
				this.deletedResourceVersion = int.MinValue;
		}

		private void BumpResourcesListVersion()
		{
			if (this.resourcesListVersion < int.MaxValue)
				this.resourcesListVersion++;
			else
				this.resourcesListVersion = int.MinValue;
		}

		private static bool CanDisplaySelectionUI(Control control)
		{
			if (control == null)
				return true;

			if (control is AppStylerDialogDependentControlBase)
				return false;

			IOwnedForm ownedForm = control as IOwnedForm;
			if (ownedForm != null)
				return CanDisplaySelectionUI(ownedForm.Owner);

			return CanDisplaySelectionUI(control.Parent);
		}

		/// <summary>
		/// Closes and drops the snapshot; calling it with none held does nothing.
		/// </summary>
		private void ClearUndoStream()
		{
			if (this.undoStream != null)
			{
				this.undoStream.Close();
				this.undoStream = null;
			}
		}

		/// <summary>
		/// Selects the component role in the explorer, then tells listeners the selected name
		/// changed.
		/// </summary>
		private void ComponentRoleSelected(string name)
		{
			this.RoleExplorer.SelectComponentRole(name);
			this.OnSelectedObjectNameChanged();
		}

		/// <summary>
		/// Without a loaded library nothing happens; otherwise the copy is added and the explorer's
		/// resource list is rebuilt.
		/// </summary>
		internal void CopyResource(ResourceSettings resourceSettings)
		{
			if (this.ApplicationStyleLibrary == null)
				return;

			this.ApplicationStyleLibrary.CopyResource(resourceSettings.Name);
			this.RoleExplorer.RefreshResources(true);

			this.SetIsDirty(true);
		}

		/// <summary>
		/// Suggests a unique name, lets the user edit it and choose whether to promote, then
		/// creates the resource from the state's appearance. A failure, such as a rejected name, is
		/// shown and leaves the library unchanged; after success a promoted resource forces the
		/// property editor to reload.
		/// </summary>
		internal void CreateResourceFromState(StateSettings stateSettings)
		{
			string resourceName = GetNextResourceNameFromState(stateSettings);

			CreateResourceFromStateDialog dialog = new CreateResourceFromStateDialog();
			DialogResult dialogResult = dialog.ShowDialog(this.OwningWindow, resourceName, true);
			if (dialogResult != DialogResult.OK)
				return;

			resourceName		= dialog.ResourceName;
			bool promoteResource	= dialog.Promote;

			try
			{
				ResourceSettings newResource = stateSettings.CreateResource(resourceName,
					AppearancePropFlags.AllRenderingViaSubObject, promoteResource);
			}
			catch (Exception ex)
			{
				using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
				{
					messageBoxToDisplay.Owner = this.OwningWindow;
					messageBoxToDisplay.Text = ex.Message;
					messageBoxToDisplay.Caption = Infragistics.Shared.SR.GetString("Invalid_Resource_Name_Dialog_Title");

					this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
				}
				return;
			}

			this.RoleExplorer.RefreshResources();
			this.BumpResourcesListVersion();
			this.SetIsDirty(true);

			if (promoteResource)
				this.RefreshPropertyEditor(true);
		}

		internal bool DeleteColorCategory(ColorCategory colorCategory)
		{
			return this.DeleteColorCategory(colorCategory, this.OwningWindow);
		}

		/// <summary>
		/// A null owner falls back to OwningWindow. Only a No answer cancels; on Yes the category
		/// is removed and the library marked dirty.
		/// </summary>
		internal bool DeleteColorCategory(ColorCategory colorCategory, IWin32Window owningWindow)
		{
			if (owningWindow == null)
				owningWindow = this.OwningWindow;

			string dialogTitle = LocalizedStrings.PromptToDeleteColorCategoryDialogTitle;
			string dialogText = string.Format(LocalizedStrings.PromptToDeleteColorCategoryDialogText,
				Utils.GetColorCategoryName(colorCategory));

			DialogResult msgBoxResult;
			using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
			{
				messageBoxToDisplay.Owner = owningWindow;
				messageBoxToDisplay.Text = dialogText;
				messageBoxToDisplay.Caption = dialogTitle;
				messageBoxToDisplay.Buttons = MessageBoxButtons.YesNo;

				msgBoxResult = this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
			}
			if (msgBoxResult == DialogResult.No)
				return false;

			this.ApplicationStyleLibrary.ColorCategories.Remove(colorCategory);
			this.SetIsDirty(true);

			return true;
		}

		/// <summary>
		/// No confirmation is asked here. Both version counters advance so cached lists and
		/// resource references can be checked again.
		/// </summary>
		internal void DeleteResource(ResourceSettings resourceSettings)
		{
			this.ApplicationStyleLibrary.Resources.Remove(resourceSettings);
			this.PropertyEditor.RefreshResources();
			this.BumpResourcesListVersion();
			this.BumpDeletedResourceVersion();
			this.SetIsDirty(true);
		}

		internal bool DeleteStyleSet(StyleSetSettings styleSet)
		{
			return this.DeleteStyleSet( styleSet, this.OwningWindow);
		}

		/// <summary>
		/// Asks for confirmation with the style set's key in the text; Yes removes it and marks the
		/// library dirty.
		/// </summary>
		internal bool DeleteStyleSet(StyleSetSettings styleSet, IWin32Window owningWindow)
		{
			if (owningWindow == null)
				owningWindow = this.OwningWindow;

			string dialogTitle = LocalizedStrings.PromptToDeleteStyleSetDialogTitle;
			string dialogText = string.Format(LocalizedStrings.PromptToDeleteStyleSetDialogText, 
				styleSet.Key);

			DialogResult msgBoxResult;
			using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
			{
				messageBoxToDisplay.Owner = owningWindow;
				messageBoxToDisplay.Text = dialogText;
				messageBoxToDisplay.Caption = dialogTitle;
				messageBoxToDisplay.Buttons = MessageBoxButtons.YesNo;

				msgBoxResult = this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
			}
			if (msgBoxResult == DialogResult.No)
				return false;

			this.ApplicationStyleLibrary.StyleSets.Remove(styleSet);
			this.SetIsDirty(true);

			return true;
		}

		/// <summary>
		/// Maps the explorer's context to a tab name for the property editor; style set and shared
		/// object contexts share the component roles tab, and any unlisted context yields an empty
		/// string.
		/// </summary>
		private string DeterminePropertyEditorNewSelectedTab()
		{
			string newSelectedTab = string.Empty;

			RoleExplorerContext roleExplorerContext = this.RoleExplorer.GetCurrentContext();

			switch (roleExplorerContext)
			{
				case RoleExplorerContext.UIRole:
				{
					newSelectedTab = "UIRoles";
					break;
				}
				case RoleExplorerContext.ComponentRole:
				case RoleExplorerContext.StyleSet:
				case RoleExplorerContext.SharedObjectRole:
				{
					newSelectedTab = "ComponentRoles";
					break;
				}
				case RoleExplorerContext.Resource:
				{
					newSelectedTab = "Resources";
					break;
				}
				case RoleExplorerContext.None:
				{
					newSelectedTab = "Empty";
					break;
				}
			}
			return newSelectedTab;
		}

		/// <summary>
		/// The drop-down and explorer need a library; the property editor also needs either a
		/// selected style set or a selected resource, since resources can be edited without a style
		/// set.
		/// </summary>
		private void EnableControls()
		{
			bool hasAppStyle = this.HasApplicationStyle;

			this.StyleSetListDropDown.Enabled = hasAppStyle; 

			this.RoleExplorer.Enabled = hasAppStyle; 

			if (hasAppStyle)
				this.RoleExplorer.EnableControls();

			bool hasSelectedStyleSet = this.HasSelectedStyleSet;
			bool selectedObjectIsResource = this.RoleExplorer.SelectedObject is ResourceSettings;

			this.PropertyEditor.Enabled = hasSelectedStyleSet || selectedObjectIsResource; 
		}

		/// <summary>
		/// Exports a resource image to the specified folder
		/// </summary>
		/// <param name="folderName"></param>
		/// <param name="resourceSettings"></param>
		/// <param name="conflictAction"></param>
		/// <returns></returns>
		private int ExportImage(string folderName, ResourceSettings resourceSettings,
			ref ConflictAction conflictAction)
		{
			// Tries each of the three image properties in turn and returns how many were written,
			// from 0 to 3.
			int exportCount = 0;

			//export ImageBackGround
			if (this.ExportImage(folderName, resourceSettings, "ImageBackGround",
				ref conflictAction))
				exportCount++;
			
			//export ImageBackGroundDisabled
			if (this.ExportImage(folderName, resourceSettings, "ImageBackGroundDisabled",
				ref conflictAction))
				exportCount++;

			//export Image
			if (this.ExportImage(folderName, resourceSettings, "Image",
				ref conflictAction))
				exportCount++;

			return exportCount;
		}

		/// <summary>
		/// Exports the specified propert of resource image to the specific folder
		/// </summary>
		/// <param name="folderName"></param>
		/// <param name="resourceSettings"></param>
		/// <param name="propertyName"></param>
		/// <param name="conflictAction"></param>
		/// <returns></returns>
		private bool ExportImage(string folderName, ResourceSettings resourceSettings, string propertyName,
			ref ConflictAction conflictAction)
		{
			// A property with no image returns false before any file name is built or any conflict
			// is checked.
			AppearanceBase appearance = resourceSettings.Appearance;
			Image image = GetImageToExport(ref appearance, propertyName);
			if (image == null)
				return false;

			string imageFileName = this.GetExportImageFileName(folderName, resourceSettings, propertyName);
			return this.ExportImage(image, imageFileName, ref conflictAction);
		}

		/// <summary>
		/// Export the specified image to the specified folder
		/// </summary>
		/// <param name="folderName"></param>
		/// <param name="styleSet"></param>
		/// <param name="style"></param>
		/// <param name="state"></param>
		/// <param name="conflictAction"></param>
		/// <returns></returns>
		private int ExportImage(string folderName, StyleSetSettings styleSet, StyleSettings style,
			StateSettings state, ref ConflictAction conflictAction)
		{
			// Same three properties as the resource overload, read from the state's appearance;
			// returns 0 to 3.
			int exportCount = 0;

			//export ImageBackGround
			if (this.ExportImage(folderName, styleSet, style, state, "ImageBackGround",
				ref conflictAction))
				exportCount++;

			//export ImageBackGroundDisabled
			if (this.ExportImage(folderName, styleSet, style, state, "ImageBackGroundDisabled",
				ref conflictAction))
				exportCount++;

			//export Image
			if (this.ExportImage(folderName, styleSet, style, state, "Image",
				ref conflictAction))
				exportCount++;
			
			return exportCount;
		}

		private bool ExportImage(string folderName, StyleSetSettings styleSet, StyleSettings style,
			StateSettings state, string propertyName, ref ConflictAction conflictAction)
		{
			AppearanceBase appearance = state.Appearance;
			Image image = GetImageToExport(ref appearance, propertyName);
			if (image == null)
				return false;

			string imageFileName = this.GetExportImageFileName(folderName, styleSet, style, state, propertyName);
			return this.ExportImage(image, imageFileName, ref conflictAction);
		}

		/// <summary>
		/// Actuall saves the image to the specified file - will allow the user to override if a file conflict
		/// is encountered
		/// </summary>
		/// <param name="image"></param>
		/// <param name="fileName"></param>
		/// <param name="conflictAction"></param>
		/// <returns></returns>
		private bool ExportImage(Image image, string fileName, ref ConflictAction conflictAction)
		{
			// A new path is written at once. An existing one gets a unique alternative name, shown
			// in the conflict dialog when the action is Prompt; Rename writes to that name,
			// Replace overwrites, and Skip or Stop write nothing.
			bool exportSuccessful = false;

			//if file does not exist - export to file
			FileInfo fileInfo = new FileInfo(fileName);
			if (fileInfo.Exists == false)
			{
				exportSuccessful = this.ExportImage(image, fileName, 
					System.Drawing.Imaging.ImageFormat.Png, ref conflictAction);
			}
			else
			{
				ConflictAction action = conflictAction;
				string newFileName = Utils.GetUniqueFileName(fileName);
				FileInfo newInfo = new FileInfo(newFileName);

				if (conflictAction == ConflictAction.Prompt)
				{
					ImageExportConflictDialog resourceConflictDialog = new ImageExportConflictDialog(this, 
						fileName, image, newInfo.Name);
					resourceConflictDialog.ShowDialog(this.OwningWindow);

					action = resourceConflictDialog.ConflictAction;

					// The remembered choice goes back through ref to the caller's shared action.
					if (resourceConflictDialog.RememberChoice)
						conflictAction = action;
				}

				switch (action)
				{
					case ConflictAction.Rename:
					case ConflictAction.RenameAll:
						exportSuccessful = 
							this.ExportImage(image, newFileName, 
							System.Drawing.Imaging.ImageFormat.Png, ref conflictAction);
						break;
					case ConflictAction.Replace:
					case ConflictAction.ReplaceAll:
						exportSuccessful = this.ExportImage(image, fileName, 
							System.Drawing.Imaging.ImageFormat.Png, ref conflictAction);
						break;
					case ConflictAction.Skip:
					case ConflictAction.Stop:
						exportSuccessful = false;
						break;
				}
			}
			return exportSuccessful;
		}

		/// <summary>
		/// Any exception from Save is shown with the file name, the source and the message, and the
		/// shared action is reset to Prompt so a remembered choice does not carry past a failure;
		/// only a successful save returns true.
		/// </summary>
		private bool ExportImage(Image image, string fileName,
			System.Drawing.Imaging.ImageFormat imageFormat, ref ConflictAction conflictAction)
		{
			try
			{
				image.Save(fileName, imageFormat);

				return true;
			}
			catch (Exception ex)
			{
				string dialogTitle = Infragistics.Shared.SR.GetString("ImageExportError_Dialog_Title");
				string dialogText = Infragistics.Shared.SR.GetString("ImageExportError_Dialog_Text",
					new object[] { fileName, ex.Source, ex.Message });

				using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
				{
					messageBoxToDisplay.Owner = this.OwningWindow;
					messageBoxToDisplay.Text = dialogText;
					messageBoxToDisplay.Caption = dialogTitle;

					this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
				}

				conflictAction = ConflictAction.Prompt;
			}

			return false;
		}

		/// <summary>
		/// Draws an appearance into rect on g by rendering the hidden preview label there. Only the
		/// translation of g's transform is kept, moved by rect's origin, so any scale or rotation
		/// on g is not applied. The finally block restores the transform and disposes the resolved
		/// appearance after detaching it from the label.
		/// </summary>
		internal void DrawAppearancePreview(AppearanceBase appearance, Graphics g, Rectangle rect)
		{
			Matrix originalGraphicsTransform = g.Transform;
			Matrix graphicsTransform = null;


			AppearanceBase actualAppearance = null;

			try
			{
				actualAppearance = Utils.GetActualAppearance(appearance);

				// The label shows the resolved appearance, and its border style is chosen to suit
				// that appearance.
				this.AppearancePreviewLabel.Appearance = actualAppearance;
				this.AppearancePreviewLabel.BorderStyleInner = Utils.DetermineAppropriatePreviewBorderStyle(this.AppearancePreviewLabel.Appearance);
				this.AppearancePreviewLabel.Size = new Size(rect.Width, rect.Height);
				this.AppearancePreviewLabel.MainUIElement.Rect = AppearancePreviewLabel.ClientRectangle;

				UIElement element = this.AppearancePreviewLabel.MainUIElement;

				// Identity scale with an offset of rect's corner plus the original offset, so the
				// label's origin lands on rect's top-left corner.
				graphicsTransform =  new Matrix(1.0f, 0, 0, 1.0f, 
					rect.X + originalGraphicsTransform.OffsetX,
					rect.Y + originalGraphicsTransform.OffsetY);

				g.Transform = graphicsTransform;

				element.Draw(g, element.Rect, false, AlphaBlendMode.Disabled);
			}
			finally
			{
				g.Transform = originalGraphicsTransform;

				graphicsTransform.Dispose();

				if (actualAppearance != null)
				{
					this.AppearancePreviewLabel.Appearance = null;
					actualAppearance.Dispose();
				}
			}
		}

		/// <summary>
		/// Example: folder "out\", resource "Blue" and property "Image" give
		/// "out\RESOURCE_Blue_Image.png".
		/// </summary>
		private string GetExportImageFileName(string folderName, ResourceSettings resourceSettings,
			string propertyName)
		{
			string imageFileName = string.Format("{0}{1}_{2}_{3}.png",
				folderName, "RESOURCE", resourceSettings.Name, propertyName);
			return imageFileName;
		}

		/// <summary>
		/// Combines a fixed prefix, the style set key, the role key, the state's text and the
		/// property name, joined by underscores.
		/// </summary>
		private string GetExportImageFileName(string folderName, StyleSetSettings styleSet, StyleSettings style, 
			StateSettings state, string propertyName)
		{
			string imageFileName = string.Format("{0}{1}_{2}_{3}_{4}_{5}.png",
				folderName, "UIROLE", styleSet.Key, style.Key, state.ToString(), propertyName);
			return imageFileName;
		}

		/// <summary>
		/// Example: folder "out\", style set "Dark", component style key "Main" and property "Logo"
		/// give "out\COMPONENTROLE_Dark_Main_Logo.png".
		/// </summary>
		private string GetExportImageFileName(string folderName, StyleSetSettings styleSetSettings,
			ComponentStyleSettings componentStyleSettings, string propertyName)
		{
			string imageFileName = string.Format("{0}{1}_{2}_{3}_{4}.png",
				folderName, "COMPONENTROLE", styleSetSettings.Key, componentStyleSettings.Key, propertyName);
			return imageFileName;
		}

		/// <summary>
		/// Same layout as the component overload with a shared object prefix and key.
		/// </summary>
		private string GetExportImageFileName(string folderName, StyleSetSettings styleSetSettings,
			SharedObjectSettings sharedObjectSettings, string propertyName)
		{
			string imageFileName = string.Format("{0}{1}_{2}_{3}_{4}.png",
				folderName, "SHAREDOBJECTROLE", styleSetSettings.Key, sharedObjectSettings.Key, propertyName);
			return imageFileName;
		}

		/// <summary>
		/// Depth-first, parent before children. Example: root A with children B and D, where B has
		/// child C, gives A, B, C, D.
		/// </summary>
		internal static string[] GetFlatListOfUIRoles(ApplicationStyleLibrary applicationStyleLibrary)
		{
			ArrayList list = new ArrayList();

			foreach (RoleNode roleNode in applicationStyleLibrary.RootRoles)
			{
				list.Add(roleNode.Name);

				AppStylistSupport.GetFlatListOfUIRoles(list, roleNode.Nodes);
			}
			return (string[])list.ToArray(typeof(string));
		}

		/// <summary>
		/// A null child collection ends the recursion for that branch.
		/// </summary>
		private static void GetFlatListOfUIRoles(ArrayList list, RoleNodeCollection roleNodes)
		{
			if (roleNodes == null)
				return;

			foreach (RoleNode roleNode in roleNodes)
			{
				list.Add(roleNode.Name);

				AppStylistSupport.GetFlatListOfUIRoles(list, roleNode.Nodes);
			}
		}

		/// <summary>
		/// Returns the image from the specified appearance and 
		/// </summary>
		/// <param name="appearance"></param>
		/// <param name="propertyName">The image property name to retrieve</param>
		/// <returns></returns>
		private Image GetImageToExport(ref AppearanceBase appearance, string propertyName)
		{
			// The names are compared exactly, including the capital G in BackGround; any other
			// name returns null.
			Image imageToReturn = null;
			if (propertyName == "ImageBackGround")
			{
				imageToReturn = appearance.ImageBackground;
			}
			else if (propertyName == "ImageBackGroundDisabled")
			{
				imageToReturn = appearance.ImageBackgroundDisabled;
			}
			else if (propertyName == "Image")
			{
				imageToReturn = appearance.Image as Image;
			}
			return imageToReturn;
		}

		/// <summary>
		/// Tries 0, 1, 2 and so on in the localized name template until a name is free in the
		/// library's color categories.
		/// </summary>
		internal string GetNextColorCategoryName()
		{
			int curCount = 0;
			string name = Infragistics.Shared.SR.GetString(
				"New_ColorCategory_Default_Name", new object[] { curCount.ToString() });

			while (this.ApplicationStyleLibrary.ColorCategories.Exists(name))
			{
				curCount++;
				name = Infragistics.Shared.SR.GetString(
					"New_ColorCategory_Default_Name", new object[] { curCount.ToString() });
			}

			return name;
		}

		/// <summary>
		/// Same scheme for resources, starting at 0.
		/// </summary>
		private string GetNextResourceName()
		{
			int curCount = 0;

			string resourceNameTemplate = Infragistics.Shared.SR.GetString("NewResourceNameTemplate");
			string name = string.Format(resourceNameTemplate, curCount.ToString());

			while (this.ApplicationStyleLibrary.Resources.Exists(name))
			{
				curCount++;
				name = string.Format(resourceNameTemplate, curCount.ToString());
			}

			return name;
		}

		/// <summary>
		/// Example: style set "Dark", role "Button", state "Hot" give "Dark_Button_Hot", then
		/// "Dark_Button_Hot (1)", "Dark_Button_Hot (2)" until free. Requires a selected style set.
		/// </summary>
		private string GetNextResourceNameFromState(StateSettings stateSettings)
		{
			string styleSetName = this.SelectedStyleSet.Key;
			string roleName = stateSettings.Owner.Key;
			string stateName = stateSettings.State.ToString();

			string resourceName = styleSetName + "_" + roleName + "_" + stateName;
			int curCount = 1;

			while (this.ApplicationStyleLibrary.Resources.Exists(resourceName))
			{
				resourceName = styleSetName + "_" + roleName + "_" + stateName + " (" + curCount.ToString() + ")";
				curCount++;
			}

			return resourceName;
		}

		/// <summary>
		/// Starts at 1, so the first suggestion uses the number 1.
		/// </summary>
		internal string GetNextStyleSetName()
		{
			string localizedStyleSetTemplate = Infragistics.Shared.SR.GetString("New_StyleSet_Default_Name");
			int curCount = 1;
			string name = string.Format(localizedStyleSetTemplate, curCount.ToString());

			while (this.ApplicationStyleLibrary.StyleSets.Exists(name))
			{
				curCount++;
				name = string.Format(localizedStyleSetTemplate, curCount.ToString());
			}

			return name;
		}

		/// <summary>
		/// Starts at 2, so "Blue" becomes "Blue (2)" and then "Blue (3)" if that is taken.
		/// </summary>
		private string GetRenamedResourceName(string originalResourceName)
		{
			int curCount = 2;
			string name = string.Format("{0} ({1})", originalResourceName, curCount.ToString());

			while (this.ApplicationStyleLibrary.Resources.Exists(name))
			{
				curCount++;
				name = string.Format("{0} ({1})", originalResourceName, curCount.ToString());
			}

			return name;
		}

		/// <summary>
		/// Collects every state of every UI role in every style set that holds data; returns null,
		/// not an empty array, when there is no library or nothing is used.
		/// </summary>
		internal static StateSettings[] GetUsedStateSettings(ApplicationStyleLibrary applicationStyleLibrary)
		{
			if (applicationStyleLibrary == null)
				return null;

			ArrayList list = new ArrayList();

			foreach (StyleSetSettings styleSet in applicationStyleLibrary.StyleSets)
			{
				string[] roleNameArray = GetFlatListOfUIRoles(applicationStyleLibrary);
				foreach (string roleName in roleNameArray)
				{
					StyleSettings style = styleSet.RoleStyles.GetStyle(roleName, false);
					if (style != null)
					{
						RoleState[] roleStateValues = System.Enum.GetValues(typeof(RoleState)) as RoleState[];

						foreach (RoleState roleState in roleStateValues)
						{
							StateSettings state = style.States.GetState(roleState, false);

							// ShouldSerialize() is needed because GetState() may return 
							// StateSettings objects even if they don't contain any information.
							if (state != null && state.ShouldSerialize())
							{
								list.Add(state);
							}
						}
					}
				}
			}

			if (list.Count == 0)
				return null;

			return (StateSettings[])list.ToArray(typeof(StateSettings));
		}

		/// <summary>
		/// The events are static; SetCurrentApplicationStyleLibrary unhooks before hooking, so the
		/// handlers are never attached twice.
		/// </summary>
		private void HookRoleSelectionUIEvents()
		{
			RoleSelectionUI.QueryDisplayRoleUI += new QueryDisplayRoleUIEventHandler(RoleSelectionUI_QueryDisplayRoleUI);
			RoleSelectionUI.RoleSelected += new RoleSelectedEventHandler(RoleSelectionUI_RoleSelected);
		}

		#region LoadLibraryFromStream
		/// <summary>
		/// Loads the stream into a new library but keeps the current file name, so a later Save
		/// writes to the file that was open before.
		/// </summary>
		private void LoadLibraryFromStream(Stream stream)
		{
			ApplicationStyleLibrary applicationStyleLibrary = new ApplicationStyleLibrary();
			applicationStyleLibrary.Load(stream);
			this.SetCurrentApplicationStyleLibrary(applicationStyleLibrary, this.fileName, false);

			this.OnStyleLibraryOpened(this.fileName);
			this.OnFileNameChanged();
		}
		#endregion

		/// <summary>
		/// Reorders by name within the state; the dirty flag is set whichever direction was asked.
		/// </summary>
		internal void MoveResourceInState(StateSettings stateSettings, ResourceSettings resourceSettings, bool up)
		{
			if (up)
				stateSettings.Resources.MoveUp(resourceSettings.Name);
			else
				stateSettings.Resources.MoveDown(resourceSettings.Name);

			this.SetIsDirty(true);
		}

		/// <summary>
		/// Adds a resource with the next free default name and advances the resources version.
		/// </summary>
		internal ResourceSettings NewResource()
		{
			string resourceName = this.GetNextResourceName();
			ResourceSettings resourceSettings = this.ApplicationStyleLibrary.Resources.Add(resourceName);
			this.BumpResourcesListVersion();

			this.SetIsDirty(true);
			return resourceSettings;
		}

		internal StyleSetSettings NewStyleSet()
		{
			return this.NewStyleSet(this.GetNextStyleSetName());
		}

		/// <summary>
		/// NewStyleSetCreated is raised first so handlers can change the name and theme choice
		/// before the style set is added. When themes are off, the Base role's Normal state is
		/// created if needed and its themed element alpha set to transparent.
		/// </summary>
		internal StyleSetSettings NewStyleSet(string name)
		{
			NewStyleSetCreatedEventArgs eventArgs = new NewStyleSetCreatedEventArgs(name, true);
			this.OnNewStyleSetCreated(eventArgs);

			StyleSetSettings newStyleSet = this.ApplicationStyleLibrary.StyleSets.Add(eventArgs.StyleSetName);

			if (eventArgs.UseThemes == false)
			{
				StyleSettings baseStyle = newStyleSet.RoleStyles.GetStyle("Base", true);
				StateSettings normalState = baseStyle.States.GetState(RoleState.Normal, true);
				
				normalState.Appearance.ThemedElementAlpha = Alpha.Transparent;
				this.RoleExplorer.UpdateUsedStateOfAllRoles();
			}

			this.SetIsDirty(true);
			return newStyleSet;
		}

		internal void RefreshPropertyEditor()
		{
			this.RefreshPropertyEditor(false);
		}

		/// <summary>
		/// Force makes the property editor reload even when the selection is unchanged.
		/// </summary>
		internal void RefreshPropertyEditor(bool force)
		{
			string newSelectedTab = this.DeterminePropertyEditorNewSelectedTab();

			this.PropertyEditor.SetSelectedObject(this.SelectedStyleSet, this.RoleExplorer.SelectedObject, newSelectedTab, force);
		}

		/// <summary>
		/// Refreshes the preview image in the roleexplorer control
		/// </summary>
		private void RefreshResourcePreview()
		{
			this.RoleExplorer.RefreshResourcePreview();
		}

		internal void RemoveResourceFromState(StateSettings stateSettings, ResourceSettings resourceSettings)
		{
			stateSettings.Resources.Remove(resourceSettings);
			this.SetIsDirty(true);
		}

		/// <summary>
		/// Always succeeds and marks the library dirty.
		/// </summary>
		internal bool RemoveTargetComponent(StyleSetSettings styleSet, ComponentRoleInfo componentRole)
		{
			styleSet.RemoveTargetComponent(componentRole.Name);
			this.SetIsDirty(true);

			return true;
		}

		/// <summary>
		/// The comparison is case-sensitive, so a change in case only is still applied. A setter
		/// exception is shown and false returned; this method does not set the dirty flag.
		/// </summary>
		internal bool RenameColorCategory(ColorCategory colorCategory, string newName)
		{
			string currentName = Utils.GetColorCategoryName(colorCategory);
			if (string.Compare(currentName, newName, false) == 0)
				return true;

			try
			{
				colorCategory.Name = newName;
			}
			catch (Exception ex)
			{
				using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
				{
					messageBoxToDisplay.Owner = this.OwningWindow;
					messageBoxToDisplay.Text = ex.Message;
					messageBoxToDisplay.Caption = Infragistics.Shared.SR.GetString("Invalid_ColorCategory_Name_Dialog_Title");

					this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
				}
				return false;
			}
			return true;
		}

		/// <summary>
		/// Same pattern as RenameColorCategory; on success the property editor's resource list is
		/// refreshed.
		/// </summary>
		internal bool RenameResource(ResourceSettings resource, string newName)
		{
			if (string.Compare(resource.Name, newName, false) == 0)
				return true;

			try
			{
				resource.Name = newName;
			}
			catch (Exception ex)
			{
				using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
				{
					messageBoxToDisplay.Owner = this.OwningWindow;
					messageBoxToDisplay.Text = ex.Message;
					messageBoxToDisplay.Caption = Infragistics.Shared.SR.GetString("Invalid_Resource_Name_Dialog_Title");

					this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
				}
				return false;
			}

			this.PropertyEditor.RefreshResources();
			return true;
		}

		/// <summary>
		/// An exact key match returns true at once; a rejected key is reported and returns false.
		/// </summary>
		internal bool RenameStyleSet(StyleSetSettings styleSet, string newName)
		{
			if (styleSet.Key == newName)
				return true;

			try
			{
				styleSet.Key = newName;
			}
			catch (Exception ex)
			{
				using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
				{
					messageBoxToDisplay.Owner = this.OwningWindow;
					messageBoxToDisplay.Text = ex.Message;
					messageBoxToDisplay.Caption = Infragistics.Shared.SR.GetString("Invalid_StyleSet_Name_Dialog_Title");

					this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
				}
				return false;
			}
			return true;
		}

		/// <summary>
		/// Any answer other than Cancel copies newResource into originalResource and refreshes
		/// preview, editor and dirty flag.
		/// </summary>
		internal void ReplaceResource(ResourceSettings originalResource,
			ResourceSettings newResource)
		{
			ResourceCopyFromConfirmationDialog resourceCopyFromConfirmationDialog = 
				new ResourceCopyFromConfirmationDialog(this, 
				originalResource, newResource);
			DialogResult copyFromConfirmationDialogResult = 
				resourceCopyFromConfirmationDialog.ShowDialog(this.OwningWindow);

			if (copyFromConfirmationDialogResult == DialogResult.Cancel)
				return;

			// proceed with copy
			originalResource.InitializeFrom(newResource);
			this.RefreshResourcePreview();
			this.RefreshPropertyEditor(true);
			this.SetIsDirty(true);
		}

		/// <summary>
		/// Sets a property by name through TypeDescriptor, matching the name case-insensitively.
		/// Null is accepted only for reference-type properties. The old and new values are compared
		/// as object references, so boxed values count as changed unless they are the same instance
		/// or both null. Any exception returns false; the dirty flag is left to callers.
		/// </summary>
		internal bool RequestPropChange(object target, string propertyName, object newValue)
		{
			if (target == null || propertyName == null || propertyName.Length == 0)
				return false;

			PropertyDescriptorCollection properties = TypeDescriptor.GetProperties(target);
			PropertyDescriptor property = properties.Find(propertyName, true);

			if (property == null)
				return false;

			bool valueIsCorrectType = true;

			if (newValue == null)
				valueIsCorrectType = !property.PropertyType.IsValueType;
			else
				valueIsCorrectType = property.PropertyType.IsAssignableFrom(newValue.GetType());

			if (!valueIsCorrectType)
				return false;

			try
			{
				object oldValue = property.GetValue(target);
				if (oldValue == newValue)
					return false;

				property.SetValue(target, newValue);
			}
			catch (Exception)
			{
				return false;
			}

			// Resource changes advance the resources version; a rename also refreshes the property
			// editor's list.
			if (target is ResourceSettings)
			{
				this.BumpResourcesListVersion();
				if (propertyName == "Name")
					this.PropertyEditor.RefreshResources();
			}

			return true;
		}

		/// <summary>
		/// After confirmation, resets only the button and border style of the role in the selected
		/// style set; a role with no style has nothing to reset.
		/// </summary>
		internal void ResetNonStateRoleProperties(RoleNode roleNode)
		{
			string dialogTitle = Infragistics.Shared.SR.GetString("Reset_Role_NonState_Properties_Dialog_Title");
			string dialogText = Infragistics.Shared.SR.GetString("Reset_Role_NonState_Properties_Dialog_Text",
				new object[] { roleNode.Name });

			DialogResult msgBoxResult;
			using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
			{
				messageBoxToDisplay.Owner = this.OwningWindow;
				messageBoxToDisplay.Text = dialogText;
				messageBoxToDisplay.Caption = dialogTitle;
				messageBoxToDisplay.Buttons = MessageBoxButtons.YesNo;

				msgBoxResult = this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
			}
			if (msgBoxResult != DialogResult.Yes)
				return;

			// get the corresponding StyleSettings instance
			StyleSettings style = this.SelectedStyleSet.RoleStyles.GetStyle(roleNode.Name, false);
			if (style == null)
				return;	// it's already reset

			style.ButtonStyle = UIElementButtonStyle.Default;
			style.BorderStyle = UIElementBorderStyle.Default;

			this.RefreshPropertyEditor(true);
			this.RoleExplorer.UpdateUsedStateOfAllRoles();
			this.SetIsDirty(true);

		}

		/// <summary>
		/// Removes the state entry from the role's style in the selected style set, then refreshes
		/// editor and explorer.
		/// </summary>
		internal void ResetState(RoleNode roleNode, RoleState roleState)
		{
			string dialogTitle = Infragistics.Shared.SR.GetString("Reset_State_Dialog_Title");
			string dialogText = Infragistics.Shared.SR.GetString("Reset_State_Dialog_Text",
				new object[] { roleState.ToString(), roleNode.Name });

			DialogResult msgBoxResult;
			using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
			{
				messageBoxToDisplay.Owner = this.OwningWindow;
				messageBoxToDisplay.Text = dialogText;
				messageBoxToDisplay.Caption = dialogTitle;
				messageBoxToDisplay.Buttons = MessageBoxButtons.YesNo;

				msgBoxResult = this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
			}
			if (msgBoxResult != DialogResult.Yes)
				return;

			// get the corresponding StyleSettings instance
			StyleSettings style = this.SelectedStyleSet.RoleStyles.GetStyle(roleNode.Name, false);
			if (style == null)
				return;	// it's already reset

			StateSettings state = style.States.GetState(roleState, false);
			if (state != null)
				style.States.Remove(state);

			this.RefreshPropertyEditor(true);
			this.RoleExplorer.UpdateUsedStateOfAllRoles();
			this.SetIsDirty(true);
		}

		/// <summary>
		/// Does nothing without a selected style set; the confirmation text changes when
		/// descendants are included.
		/// </summary>
		internal void ResetUIRole(RoleNode roleNode, bool recursive)
		{
			if (this.SelectedStyleSet == null)
				return;

			string dialogTitle = Infragistics.Shared.SR.GetString("Reset_UIRole_Dialog_Title");

			string dialogText;
			if (recursive == false)
				dialogText = Infragistics.Shared.SR.GetString("Reset_UIRole_Dialog_Title", new object[] { roleNode.Name });
			else
				dialogText = Infragistics.Shared.SR.GetString("Reset_UIRole_WithDescendants_Dialog_Title",
					new object[] { roleNode.Name });

			DialogResult msgBoxResult;
			using (UltraMessageBoxInfo messageBoxToDisplay = new UltraMessageBoxInfo())
			{
				messageBoxToDisplay.Owner = this.OwningWindow;
				messageBoxToDisplay.Text = dialogText;
				messageBoxToDisplay.Caption = dialogTitle;
				messageBoxToDisplay.Buttons = MessageBoxButtons.YesNo;

				msgBoxResult = this.UltraMessageBoxManager.ShowMessageBox(messageBoxToDisplay);
			}
			if (msgBoxResult != DialogResult.Yes)
				return;

			this.ResetUIRoleHelper(roleNode, recursive);

			this.RefreshPropertyEditor(true);

			this.RoleExplorer.UpdateUsedStateOfAllRoles();

			this.SetIsDirty(true);
		}

		/// <summary>
		/// Recursion visits every child even when the parent has no style of its own.
		/// </summary>
		private void ResetUIRoleHelper(RoleNode roleNode, bool recursive)
		{
			StyleSettings style = this.SelectedStyleSet.RoleStyles.GetStyle(roleNode.Name, false);
			if (style != null)
			{
				style.Reset();
			}

			if (recursive)
			{
				foreach (RoleNode child in roleNode.Nodes)
				{
					this.ResetUIRoleHelper(child, recursive);
				}
			}
		}

		/// <summary>
		/// Reloads the same library object from the snapshot, then lets the controls resolve their
		/// references again.
		/// </summary>
		private void RestoreUndoStream()
		{
			this.ApplicationStyleLibrary.Load(this.undoStream);
			UpdateReferences();
		}

		/// <summary>
		/// The cast of -1 sets every bit of the categories flags, so the snapshot covers every
		/// category; Position is reset so RestoreUndoStream reads from the start.
		/// </summary>
		private void SaveUndoStream()
		{
			this.ClearUndoStream();

			this.undoStream = new MemoryStream();
			this.ApplicationStyleLibrary.Save(this.undoStream, (StyleLibraryCategories)(-1), false);
			this.undoStream.Position = 0;
		}

		/// <summary>
		/// Installs a library and file name, rebinds the drop-down and explorer, re-subscribes to
		/// role selection events only when there is a library, and pushes it into StyleManager.
		/// </summary>
		private void SetCurrentApplicationStyleLibrary(ApplicationStyleLibrary newApplicationStyleLibrary, string fileName,
			bool shouldBeDirty)
		{
			this.fileName = fileName;
			this.applicationStyleLibrary = newApplicationStyleLibrary;

			this.StyleSetListDropDown.ApplicationStyleLibrary = this.applicationStyleLibrary;
			this.RoleExplorer.ApplicationStyleLibrary = this.applicationStyleLibrary;

			this.UnHookRoleSelectionUIEvents();
			if (this.ApplicationStyleLibrary != null)
				this.HookRoleSelectionUIEvents();

			// SetIsDirty already calls EnableControls, so the else branch makes sure controls are
			// re-evaluated on both paths.
			if (this.isDirty != shouldBeDirty)
				this.SetIsDirty(shouldBeDirty);
			else
				this.EnableControls();

			// The resources version advances on every swap so cached resource lists are rebuilt.
			this.BumpResourcesListVersion();
			this.UpdateStyleManager();

			// Only editors that have already been built are refreshed; the others read the library
			// when first created.
			if (this.office2007PropertiesEditor != null)
				this.office2007PropertiesEditor.UpdateUI();

			if (this.office2010PropertiesEditor != null)
				this.office2010PropertiesEditor.UpdateUI();

			if (this.office2013PropertiesEditor != null)
				this.office2013PropertiesEditor.UpdateUI();
		}

		/// <summary>
		/// Marks the library dirty and leaves the drop-down alone.
		/// </summary>
		internal bool SetDefaultStyleSet(string styleSetKey)
		{
			return this.SetDefaultStyleSet(styleSetKey, true, false);
		}

		/// <summary>
		/// Goes through RequestPropChange, so an unknown property, a wrong type, an unchanged
		/// reference or a setter exception all return false with no refresh or dirty flag.
		/// </summary>
		internal bool SetDefaultStyleSet(string styleSetKey, bool markDirty, bool updateStyleSetListDropDown)
		{
			bool setDefaultStyleSetSucceeded = this.RequestPropChange(
				this.ApplicationStyleLibrary, "DefaultStyleSet", styleSetKey);

			if (setDefaultStyleSetSucceeded)
			{
				if (updateStyleSetListDropDown)
					this.StyleSetListDropDown.RefreshStyleSetList(this.SelectedStyleSet);

				if (markDirty)
					this.SetIsDirty(true);
			}

			return setDefaultStyleSetSucceeded;
		}

		/// <summary>
		/// StyleChanged fires on every call with true, even when already dirty, while DirtyChanged
		/// fires only on transitions.
		/// </summary>
		internal void SetIsDirty(bool isDirty)
		{
			bool isDirtyChanged = (this.isDirty != isDirty);

			this.isDirty = isDirty;

			if (this.isDirty)
				OnStyleChanged();

			// Stop then Start restarts the interval on every edit, so StyleManager is updated only
			// after a quiet period: with the default 500 ms, edits 200 ms apart keep postponing
			// the refresh.
			if (this.isDirty && this.AutoRefreshEnabled && !this.DesignMode)
			{
				this.RefreshTimer.Stop();
				this.RefreshTimer.Start();
			}

			this.EnableControls();

			if (isDirtyChanged)
				OnDirtyChanged();
		}

		/// <summary>
		/// Lets callers select a style set by name through the drop-down.
		/// </summary>
		internal void SetSelectedStyleSet(string styleSetName)
		{
			this.StyleSetListDropDown.SetSelectedStyleSet(styleSetName);
		}

		private void UIRoleSelected(string name)
		{
			this.RoleExplorer.SelectUIRole(name);
			this.OnSelectedObjectNameChanged();
		}

		private void UnHookRoleSelectionUIEvents()
		{
			RoleSelectionUI.QueryDisplayRoleUI -= new QueryDisplayRoleUIEventHandler(RoleSelectionUI_QueryDisplayRoleUI);
			RoleSelectionUI.RoleSelected -= new RoleSelectedEventHandler(RoleSelectionUI_RoleSelected);
		}

		/// <summary>
		/// Loads two style libraries embedded in this assembly into StyleManager under two fixed
		/// names; a missing resource is skipped.
		/// </summary>
		private void UpdateDesignerStyleSet()
		{
			Type controlType = typeof(AppStylistSupport);

			Assembly assembly = controlType.Module.Assembly;

			// Always want to load the default designer styleset.
			Stream stream = assembly.GetManifestResourceStream(controlType, "DesignerStyleLibraries.AppStylistDefault.isl");
			if (stream != null)
				StyleManager.Load(stream, true, DesignerStyleLibraryName);

			stream = assembly.GetManifestResourceStream(controlType, "DesignerStyleLibraries.AppStylistDesignerStyleLibrary.isl");
			if (stream != null)
				StyleManager.Load(stream, true, "InfragisticsDesignerStyleLibrary");
		}

		#endregion

		#region Private Methods


		/// <summary>
		/// Acts once per burst: the timer stops before the update, and SetIsDirty starts it again
		/// on the next edit. In design mode it only stops.
		/// </summary>
		private void RefreshTimer_Tick(object sender, EventArgs e)
		{
			if (this.DesignMode)
			{
				this.RefreshTimer.Stop();
				return;
			}

			this.RefreshTimer.Stop();
			this.UpdateStyleManager();
		}

		/// <summary>
		/// Releases the shared color selector when the application exits.
		/// </summary>
		private void Application_ApplicationExit(object sender, EventArgs e)
		{
			TabbedColorSelectorDropDown.DisposeSharedTabbedColorSelector();
		}


		#endregion

		#region Public properties

		/// <summary>
		/// Enabling while dirty starts the timer at once; disabling stops it; in design mode it
		/// never runs.
		/// </summary>
		[System.ComponentModel.DefaultValue(false)]
		[LocalizedCategory("LC_Behavior")]
		[LocalizedDescription("LD_AutoRefreshEnabled")]
		public bool AutoRefreshEnabled
		{
			get { return this.autoRefreshEnabled; }
			set
			{
				if (this.autoRefreshEnabled == value)
					return;

				this.autoRefreshEnabled = value;

				if (!this.DesignMode)
					this.RefreshTimer.Enabled = this.autoRefreshEnabled && this.isDirty;
				else
					this.RefreshTimer.Enabled = false;
			}
		}

		/// <summary>
		/// Applied to the timer immediately, creating it if needed; the Windows Forms timer accepts
		/// only positive intervals and throws for zero or negative values.
		/// </summary>
		[System.ComponentModel.DefaultValue(DefaultAutoRefreshInterval)]
		[LocalizedCategory("LC_Behavior")]
		[LocalizedDescription("LD_AutoRefreshInterval")]
		public int AutoRefreshInterval
		{
			get { return this.autoRefreshInterval; }
			set
			{
				if (this.autoRefreshInterval == value )
					return;

				this.autoRefreshInterval = value;

				this.RefreshTimer.Interval = this.autoRefreshInterval;
			}
		}

		#endregion

		#region Private Properties

		/// <summary>
		/// Built on first access with the current interval; Dispose unhooks and releases it.
		/// </summary>
		private Timer RefreshTimer
		{
			get
			{
				if (this.refreshTimer == null)
				{
					this.refreshTimer = new Timer();
					this.refreshTimer.Interval = this.AutoRefreshInterval;
					this.refreshTimer.Tick += new EventHandler(RefreshTimer_Tick);
				}
				return this.refreshTimer;
			}
		}

		#endregion

		#region Base class overrides

		/// <summary>
		/// Removes every handler this class attached to static events or to the controls it built,
		/// then disposes the preview label, timer and message box manager.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			Application.ApplicationExit -= new EventHandler(Application_ApplicationExit);

			if (this.appearancePreviewLabel != null)
			{
				this.appearancePreviewLabel.Dispose();
			}
			if (this.styleSetListDropDown != null)
			{
				this.styleSetListDropDown.StyleSetSelectionCommitted -= new StyleSetSelectionCommittedEventHandler(this.styleSetListDropDown_StyleSetSelectionCommitted);
			}
			if (this.propertyEditor != null)
			{
				this.propertyEditor.RolePropertyChanged -= new RolePropertyChangedEventHandler(this.propertyEditor_RolePropertyChanged);
			}
			if (this.roleExplorer != null)
			{
				this.roleExplorer.RoleSelected -= new EventHandler(this.roleExplorer_RoleSelected);
			}

			this.UnHookRoleSelectionUIEvents();

			if (this.refreshTimer != null)
			{
				this.refreshTimer.Tick -= new EventHandler(RefreshTimer_Tick);
				this.refreshTimer.Dispose();
				this.refreshTimer = null;
			}

			if (this.ultraMessageBoxManager != null)
			{
				this.ultraMessageBoxManager.Dispose();
				this.ultraMessageBoxManager = null;
			}

			base.Dispose( disposing );
		}
		#endregion

		#region About

		/// <summary>
		/// Design-time only; the value is always null and the editor shows the about dialog.
		/// </summary>
		[DesignOnly(true)]
		[LocalizedDescription("LD_AppStylistSupport_P_About")]
		[LocalizedCategory("LC_Design")]
		[EditorBrowsable(EditorBrowsableState.Never), 
		DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), 
		ParenthesizePropertyName(true), 
		Editor(typeof(AboutDialogEditor), typeof(UITypeEditor)) ] 
		public object About { get { return null; } }

		#endregion //About

		/// <summary>
		/// Null when license validation threw FileNotFoundException in the constructor.
		/// </summary>
		Infragistics.Shared.UltraLicense Infragistics.Shared.IUltraLicensedComponent.License
		{ 
			get { return this._license; }
		}
		
		#region Events
		/// <summary>
		/// Raised after new, open, loading from a stream, and Save As to a different path.
		/// </summary>
		public event EventHandler FileNameChanged;
		protected virtual void OnFileNameChanged()
		{
			if (this.FileNameChanged != null)
				this.FileNameChanged(this, EventArgs.Empty);
		}

		public event EventHandler SelectedObjectNameChanged;
		protected virtual void OnSelectedObjectNameChanged()
		{
			if (this.SelectedObjectNameChanged != null)
				this.SelectedObjectNameChanged(this, EventArgs.Empty);
		}

		public event EventHandler DirtyChanged;
		protected virtual void OnDirtyChanged()
		{
			if (this.DirtyChanged != null)
				this.DirtyChanged(this, EventArgs.Empty);
		}

		public event EventHandler StyleChanged;
		protected virtual void OnStyleChanged()
		{
			if (this.StyleChanged != null)
				this.StyleChanged(this, EventArgs.Empty);
		}

		/// <summary>
		/// Raised before the style set is added; handlers may change the name and theme choice in
		/// the arguments.
		/// </summary>
		public event NewStyleSetCreatedEventHandler NewStyleSetCreated;
		internal void OnNewStyleSetCreated(NewStyleSetCreatedEventArgs args)
		{
			if (this.NewStyleSetCreated != null)
				this.NewStyleSetCreated(this, args);
		}

		public event StyleLibrarySavedEventHandler StyleLibrarySaved;
		internal void OnStyleLibrarySaved(string fileName)
		{
			if (this.StyleLibrarySaved != null)
				this.StyleLibrarySaved(this,
					new StyleLibrarySavedEventArgs(fileName));
		}

		public event StyleLibraryOpenedEventHandler StyleLibraryOpened;
		internal void OnStyleLibraryOpened(string fileName)
		{
			if (this.StyleLibraryOpened != null)
				this.StyleLibraryOpened(this,
					new StyleLibraryOpenedEventArgs(fileName));
		}
		#endregion

		#region Event Handlers
		/// <summary>
		/// Routes the committed selection through the SelectedStyleSet setter, then rebuilds the
		/// explorer's filter, used-state and used-by views.
		/// </summary>
		private void styleSetListDropDown_StyleSetSelectionCommitted(object sender, StyleSetEventArgs e)
		{
			this.SelectedStyleSet = e.StyleSet;
			this.RoleExplorer.RefreshFilterList();
			this.RoleExplorer.UpdateUsedStateOfAllRoles();
			this.RoleExplorer.RefreshUsedByList();
		}

		/// <summary>
		/// Refreshes the property editor for the new selection, re-evaluates control states, and
		/// refreshes the used-by list when a resource is selected.
		/// </summary>
		private void roleExplorer_RoleSelected(object sender, EventArgs e)
		{
			RoleExplorer roleExplorer = sender as RoleExplorer;

			this.RefreshPropertyEditor();

			this.EnableControls();
			if (this.RoleExplorer.SelectedObject is ResourceSettings)
			{
				this.RoleExplorer.RefreshUsedByList();
			}
			this.OnSelectedObjectNameChanged();
		}

		private void office2007PropertiesEditor_IslPropertyChanged(object sender, EventArgs e)
		{
			this.SetIsDirty(true);
		}

        /// <summary>
        /// Handles the IslPropertyChanged event of the office2010PropertiesEditor control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
        private void office2010PropertiesEditor_IslPropertyChanged(object sender, EventArgs e)
        {
            this.SetIsDirty(true);
        }

        /// <summary>
        /// Handles the IslPropertyChanged event of the office2013PropertiesEditor control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
        private void office2013PropertiesEditor_IslPropertyChanged(object sender, EventArgs e)
        {
            this.SetIsDirty(true);
        }


		/// <summary>
		/// Marks the library dirty, updates the used state of the selected role node and refreshes
		/// the resource preview.
		/// </summary>
		private void propertyEditor_RolePropertyChanged(object sender, RolePropertyChangedEventArgs e)
		{
			this.SetIsDirty(true);

			this.RoleExplorer.UpdateUsedStateOfSelectedRoleNode();

			this.RefreshResourcePreview();
		}

		/// <summary>
		/// Answers only for components bound to this component's style library; for others the
		/// arguments are left unchanged.
		/// </summary>
		private void RoleSelectionUI_QueryDisplayRoleUI(object sender, QueryDisplayRoleUIEventArgs e)
		{
			if (!this.useRoleTooltips)
				return;

			if (e.ComponentRole.StyleLibraryName == this.StyleLibraryName)
			{
				e.CanDisplaySelectionUI = true;
				e.FilterState = this.RoleExplorer.GetComponentRoleFilterState(e.ComponentRole.Name);
			}
		}

		private delegate void RoleSelectedDelegate(string name);

		/// <summary>
		/// Ignored unless tooltips are on, the component uses this style library and OwningWindow
		/// is a Control. From another thread the handler re-enters itself on the UI thread through
		/// Invoke, then selects a UI role, selects a component role or filters the explorer.
		/// </summary>
		private void RoleSelectionUI_RoleSelected(object sender, RoleSelectedEventArgs e)
		{
			if (!this.useRoleTooltips)
				return;

			if (e.ComponentRole.StyleLibraryName != this.StyleLibraryName)
				return;
				
			Control control = this.OwningWindow as Control;

			if (control != null)
			{
				if (control.InvokeRequired)
				{
					control.Invoke(new RoleSelectedEventHandler(RoleSelectionUI_RoleSelected),
						new object[]{sender, e});

					return;
				}

				switch (e.Action)
				{
					case RoleSelectionAction.UIRole:
					{
						this.UIRoleSelected(e.RoleName);
						break;
					}
					case RoleSelectionAction.ComponentRole:
					{
						this.ComponentRoleSelected(e.ComponentRoleName);
						break;
					}
					case RoleSelectionAction.FilterByComponentRole:
					{
						this.RoleExplorer.FilterBy(e.ComponentRoleName);
						break;
					}
				}
			}
		}
		#endregion
	}
}
