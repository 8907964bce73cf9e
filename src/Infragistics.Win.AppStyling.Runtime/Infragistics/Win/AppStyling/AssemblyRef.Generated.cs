/*
 * Holds compile-time strings naming this assembly, its product and its resource base name, several
 * built from one shared prefix. It also keeps a single static resource customizer instance.
 */
using System;
using System.Resources;
using Infragistics.Shared;
using System.Reflection;

namespace Infragistics.Win.AppStyling
{
	#region AssemblyRef Class

	internal class AssemblyRef
	{
		#region Assembly/Product Strings

		// Member Variables.
		//
		internal const string BaseResourceName	= "Infragistics.Win.AppStyling.RunTime.strings";
		private const string AssemblyPrefix		= "Infragistics4";

		// Design.
		//
		public const string Design	= "Infragistics4.Win.v20.1.Design, Version=20.1.20201.42, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb";

		/// <summary>
		/// Joined at compile time, this gives "Infragistics4.Win.AppStylistSupport.v20.1".
		/// </summary>
		internal const string AssemblyName				= AssemblyPrefix + "." + "Win.AppStylistSupport" + ".v" + "20.1";

		internal const string AssemblyProduct			= AssemblyPrefix + ".Win.AppStylistSupport";

		internal const string AssemblyDescriptionBase	= "Infragistics AppStylistSupport Control class library";
		internal const string Configuration				= "Release";
		internal const string ProductTitleSuffix		= "";

		#endregion //Assembly/Product Strings
	}

	#endregion // #region AssemblyRef Class

	#region ResourceCustomizerLocator Class

	internal class ResourceCustomizerLocator
	{
		/// <summary>
		/// Created once, when the class is first initialized; every reader shares this same
		/// instance.
		/// </summary>
		internal static readonly ResourceCustomizer Customizer = new ResourceCustomizer();
	}

	#endregion // #region ResourceCustomizerLocator Class
}
