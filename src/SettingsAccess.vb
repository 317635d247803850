''' <summary>
''' Exposes the shared synoTro.Settings.Default instance; HideModuleName lets callers write
''' GetSettings without the module prefix.
''' </summary>
<Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
Friend Module SettingsAccess

    Friend Function GetSettings() As Global.synoTro.Settings
        Return Global.synoTro.Settings.Default
    End Function

End Module
