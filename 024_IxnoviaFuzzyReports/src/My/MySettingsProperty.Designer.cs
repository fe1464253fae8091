namespace Ixnovia.Fuzzy.Reports.My
{
	
	
	[global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
	[global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
	[global::Microsoft.VisualBasic.HideModuleName()]
	internal sealed partial class MySettingsProperty
	{
		[global::System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")]
		internal static global::Ixnovia.Fuzzy.Reports.My.MySettings Settings
		{
			get
			{
				return global::Ixnovia.Fuzzy.Reports.My.MySettings.Default;
			}
		}
	}
}
