/*
 * Holds compile-time string constants that name the gauge assembly, its design-time assembly and
 * its string resources. The private constructor prevents instances, so the constants are read only
 * through the type.
 */
#region Using directives
using System;
using System.Resources;
#endregion //Using directives

namespace Infragistics.Win.UltraWinGauge
{
	internal class AssemblyRef
	{
		internal const string AssemblyPrefix = "Infragistics4";

		private const string AssemblyVersionString = "Version=20.1.20201.42, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb";
		internal const string AssemblyProductString = "Infragistics4.Win.UltraWinGauge.v20.1";

		/// <summary>
		/// Joins the design assembly's simple name with the private version, culture and key string
		/// to form a full assembly name.
		/// </summary>
		public const string GaugeDesignDll = "Infragistics4.Win.UltraGauge.v20.1.Design, "+AssemblyVersionString;

		public const string StringsResourceName = "Infragistics.Win.UltraWinGauge.Core.Strings";

		internal const string BuildConfig = "Release";
		internal const string BuildSuffix = "";

		private AssemblyRef( )
		{}
	}
}
