' Exposes the shared MySettings.Default instance as My.Settings, so callers reach settings without
' naming this hidden module.
Namespace My

	<Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
	Friend Module MySettingsProperty

		<Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
		Friend ReadOnly Property Settings() As MySettings
			Get
				Return MySettings.Default
			End Get
		End Property

	End Module

End Namespace
