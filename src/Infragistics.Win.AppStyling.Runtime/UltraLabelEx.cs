namespace Infragistics.Win.AppStyling.Runtime
{
	/// <summary>
	/// Label that sizes itself to its contents.
	/// </summary>
	internal class UltraLabelEx : Infragistics.Win.Misc.UltraLabel
	{
		public UltraLabelEx()
		{
			this.AutoSize = true;
		}
	}
}
