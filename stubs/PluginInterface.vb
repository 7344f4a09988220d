' Stand-in for the SFDL.NET 2 host: the plugin contract of SFDL.PluginInterface, with only the
' members that the Logger Plugin implements. SFDL.NET 2 is not to be had, so it is not rebuilt.
Namespace SFDL.PluginInterface

    Public Enum Platform
        All
    End Enum

    Public Class PluginInterface

        Public Enum SpeicalPluginFunction
            ShowLogger
        End Enum

    End Class

    Public Interface SFDLLoaderPlugin
        Function ClicknLoadDownloadSFDL(_url As String) As String
        Function ClicknLoadSupportedHosts() As List(Of String)
        Function ClicknLoadURLSupported(_url As String) As Boolean
        Function GetAuthor() As String
        Function GetCommandButtonName() As String
        Function GetName() As String
        Function GetPlatfomCompatibility() As Platform
        Function GetSettingsTab() As System.Windows.Forms.UserControl
        Function GetSettingsTabName() As String
        Function GetVersion() As String
        Function HasSettings() As Boolean
        Sub Load()
        Sub SaveSettings()
        Sub CommandButtonEvent(sender As Object, e As EventArgs)
        Sub PostItemDownload(_item As Object, _session_uid As String, _event_type As Object)
        Sub PostSessionDownload(_session As SFDL.LoaderExtensions.SFDLSession, _has_downloaded_files As Boolean)
        Function SpecialPluginFunctions() As List(Of PluginInterface.SpeicalPluginFunction)
    End Interface

End Namespace

Namespace SFDL.LoaderExtensions

    ''' <summary>
    ''' Stand-in: a download session; the plugin only names it as a parameter type.
    ''' </summary>
    Public Class SFDLSession
    End Class

End Namespace
