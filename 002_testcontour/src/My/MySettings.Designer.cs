namespace testcontour.My {
	using System;
	using System.Configuration;
	using System.ComponentModel;
	using System.Diagnostics;
	using System.Diagnostics.CodeAnalysis;
	
	
	[global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "8.0.0.0")]
	[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
	internal sealed class MySettings : global::System.Configuration.ApplicationSettingsBase {
		private static bool addedHandler;
		private static MySettings defaultInstance = (MySettings)global::System.Configuration.SettingsBase.Synchronized(new MySettings());
		private static object addedHandlerLockObject = new object();
		[global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
		public MySettings() {
		}
		[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
		[global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
		private static void AutoSaveSettings(global::System.Object sender, global::System.EventArgs e) {
			if (global::testcontour.MyProject.Application.SaveMySettingsOnExit) {
				global::testcontour.My.MySettings.Default.Save();
			}
		}
		public static MySettings Default {
			get {
				lock(addedHandlerLockObject)
					if ((!MySettings.addedHandler)) {
						global::testcontour.MyProject.Application.Shutdown += new global::Microsoft.VisualBasic.ApplicationServices.ShutdownEventHandler(MySettings.AutoSaveSettings);
						MySettings.addedHandler = true;
					}
				return defaultInstance;
			}
		}
	}
}

namespace testcontour.My {
	[global::Microsoft.VisualBasic.HideModuleNameAttribute()]
	[global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
	[global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
	[global::Microsoft.VisualBasic.CompilerServices.StandardModuleAttribute()]
	internal sealed class MySettingsProperty {
		[global::System.Diagnostics.DebuggerHiddenAttribute()]
		[global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
		[global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
		[global::System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")]
		internal static global::testcontour.My.MySettings Settings {
			get {
				return global::testcontour.My.MySettings.Default;
			}
		}
	}
}
