namespace quameVik.Components.My
{
	// 摘要:
	//     用於提供 Settings 類別實例的通用存取權。
	[System.CodeDom.Compiler.GeneratedCode("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.5.0.0")]
	[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
	internal sealed class MySettings : System.Configuration.ApplicationSettingsBase
	{
		// 摘要:
		//     提供 Settings 類別的靜態集區實例。
		private static MySettings defaultInstance;

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		static MySettings()
		{
			defaultInstance = (MySettings)Synchronized(new MySettings());
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public MySettings()
		{
		}

		// 摘要:
		//     取得這個類別的預設執行個體。
		//
		// 傳回:
		//     Settings 類別的預設執行個體。
		public static MySettings Default
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
			get
			{
				return defaultInstance;
			}
		}
	}
	[global::Microsoft.VisualBasic.HideModuleName()]
	[global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
	[global::Microsoft.VisualBasic.CompilerServices.StandardModule()]
	internal sealed class MySettingsProperty
	{
		// 摘要:
		//     傳回 Android 專案的 My.Settings 屬性。
		[global::System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")]
		internal static MySettings Settings
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
			get
			{
				return MySettings.Default;
			}
		}
	}
}
