
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "14.0.0.0"),  _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
Friend NotInheritable Class Settings
	Inherits Global.System.Configuration.ApplicationSettingsBase
	
	Private Shared defaultInstance As Settings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New Settings()),Settings)
	
	Public Shared ReadOnly Property [Default]() As Settings
		Get
			Return defaultInstance
		End Get
	End Property
	
	<Global.System.Configuration.UserScopedSettingAttribute(),  _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
	Public Property PreferredLookupMode() As Integer
		Get
			Return CType(Me("PreferredLookupMode"),Integer)
		End Get
		Set
			Me("PreferredLookupMode") = value
		End Set
	End Property
	
	<Global.System.Configuration.UserScopedSettingAttribute(),  _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
	Public Property KeepOpenWindowDock() As Boolean
		Get
			Return CType(Me("KeepOpenWindowDock"),Boolean)
		End Get
		Set
			Me("KeepOpenWindowDock") = value
		End Set
	End Property
	
	<Global.System.Configuration.UserScopedSettingAttribute(),  _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
	Public Property KeepOpenOverlay() As Boolean
		Get
			Return CType(Me("KeepOpenOverlay"),Boolean)
		End Get
		Set
			Me("KeepOpenOverlay") = value
		End Set
	End Property
	
	<Global.System.Configuration.UserScopedSettingAttribute(),  _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
	Public Property KeepOpenAttached() As Boolean
		Get
			Return CType(Me("KeepOpenAttached"),Boolean)
		End Get
		Set
			Me("KeepOpenAttached") = value
		End Set
	End Property
	
	<Global.System.Configuration.UserScopedSettingAttribute(),  _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
	Public Property AutoLoadFirstItem() As Boolean
		Get
			Return CType(Me("AutoLoadFirstItem"),Boolean)
		End Get
		Set
			Me("AutoLoadFirstItem") = value
		End Set
	End Property
	
	<Global.System.Configuration.UserScopedSettingAttribute(),  _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
	Public Property HooksEnabled() As Boolean
		Get
			Return CType(Me("HooksEnabled"),Boolean)
		End Get
		Set
			Me("HooksEnabled") = value
		End Set
	End Property
	
	<Global.System.Configuration.UserScopedSettingAttribute(),  _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
	Public Property ThemeMode() As Integer
		Get
			Return CType(Me("ThemeMode"),Integer)
		End Get
		Set
			Me("ThemeMode") = value
		End Set
	End Property
	
	<Global.System.Configuration.UserScopedSettingAttribute(),  _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
	Public Property DockCollapsed() As Boolean
		Get
			Return CType(Me("DockCollapsed"),Boolean)
		End Get
		Set
			Me("DockCollapsed") = value
		End Set
	End Property
	
	<Global.System.Configuration.UserScopedSettingAttribute(),  _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
	Public Property GridOrientation() As Boolean
		Get
			Return CType(Me("GridOrientation"),Boolean)
		End Get
		Set
			Me("GridOrientation") = value
		End Set
	End Property
	
	<Global.System.Configuration.UserScopedSettingAttribute(),  _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
	Public Property ViewPage() As Integer
		Get
			Return CType(Me("ViewPage"),Integer)
		End Get
		Set
			Me("ViewPage") = value
		End Set
	End Property
	
	<Global.System.Configuration.UserScopedSettingAttribute(),  _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
	Public Property ShowShortcuts() As Boolean
		Get
			Return CType(Me("ShowShortcuts"),Boolean)
		End Get
		Set
			Me("ShowShortcuts") = value
		End Set
	End Property
	
	<Global.System.Configuration.UserScopedSettingAttribute(),  _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
	Public Property chkAllParts() As Boolean
		Get
			Return CType(Me("chkAllParts"),Boolean)
		End Get
		Set
			Me("chkAllParts") = value
		End Set
	End Property
	
	<Global.System.Configuration.UserScopedSettingAttribute(),  _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
	Public Property chkAllLocations() As Boolean
		Get
			Return CType(Me("chkAllLocations"),Boolean)
		End Get
		Set
			Me("chkAllLocations") = value
		End Set
	End Property
End Class
