' Adds a log viewer to the SFDL loader as an MEF plugin: the Export attribute lets the host
' discover this class as an SFDLLoaderPlugin. The host reads its name, button caption and platform
' from the simple getters. Clicking the command button opens a new frm_log window. That window
' takes the logger from a loader main form, shows its text and redraws it on every LogChanged
' event until it closes. SpecialPluginFunctions reports ShowLogger as the plugin's one special
' function.
Imports System.ComponentModel.Composition

Imports SFDL.PluginInterface
Imports SFDL.PluginInterface.PluginInterface
Imports SFDL.LoaderExtensions
Imports SFDL.Core

''' <summary>
''' The export is keyed on the interface type rather than on LoggerPlugin, so an MEF import of
''' SFDLLoaderPlugin matches this class.
''' </summary>
<Export(GetType(SFDLLoaderPlugin))>
Public Class LoggerPlugin
    Implements PluginInterface.SFDLLoaderPlugin

#Region "Implemented Methods & Properties"

    Public Function ClicknLoadDownloadSFDL(_url As String) As String Implements PluginInterface.SFDLLoaderPlugin.ClicknLoadDownloadSFDL
        Throw New NotImplementedException
    End Function

    Public Function ClicknLoadSupportedHosts() As System.Collections.Generic.List(Of String) Implements PluginInterface.SFDLLoaderPlugin.ClicknLoadSupportedHosts
        Throw New NotImplementedException
    End Function

    Public Function ClicknLoadURLSupported(_url As String) As Boolean Implements PluginInterface.SFDLLoaderPlugin.ClicknLoadURLSupported
        Throw New NotImplementedException
    End Function

    Public Function GetAuthor() As String Implements PluginInterface.SFDLLoaderPlugin.GetAuthor
        Return "Mirodor"
    End Function


    Public Function GetCommandButtonName() As String Implements PluginInterface.SFDLLoaderPlugin.GetCommandButtonName
        Return "Log anzeigen"
    End Function

    Public Function GetName() As String Implements PluginInterface.SFDLLoaderPlugin.GetName
        Return "Logger Plugin"
    End Function

    ''' <summary>
    ''' Platform.All places no platform restriction on the plugin.
    ''' </summary>
    Public Function GetPlatfomCompatibility() As PluginInterface.Platform Implements PluginInterface.SFDLLoaderPlugin.GetPlatfomCompatibility
        Return PluginInterface.Platform.All
    End Function

    Public Function GetSettingsTab() As UserControl Implements PluginInterface.SFDLLoaderPlugin.GetSettingsTab
        Throw New NotImplementedException
    End Function

    Public Function GetSettingsTabName() As String Implements PluginInterface.SFDLLoaderPlugin.GetSettingsTabName
        Throw New NotImplementedException
    End Function

    Public Function GetVersion() As String Implements PluginInterface.SFDLLoaderPlugin.GetVersion
        Return "0.3"
    End Function

    Public Function HasSettings() As Boolean Implements PluginInterface.SFDLLoaderPlugin.HasSettings
        Return False
    End Function

    ''' <summary>
    ''' Left empty because the plugin keeps no state of its own; frm_log obtains the logger itself
    ''' when it loads.
    ''' </summary>
    Public Sub Load() Implements PluginInterface.SFDLLoaderPlugin.Load
    End Sub


    Public Sub SaveSettings() Implements PluginInterface.SFDLLoaderPlugin.SaveSettings
        Throw New NotImplementedException
    End Sub

#End Region

#Region "Special Command Button Click Handler"

    Public Sub CommandButtonEvent(sender As Object, e As System.EventArgs) Implements PluginInterface.SFDLLoaderPlugin.CommandButtonEvent

        ' Each click builds a separate frm_log, so repeated clicks open several windows, and each
        ' one stays subscribed to LogChanged until it closes.
        Dim _log_frm As New frm_log
        ' Show opens the window without blocking, so the host's own window stays usable.
        _log_frm.Show()

    End Sub

#End Region

#Region "Implemented ( Not Called ) Event Handlers"

    Public Sub PostItemDownload(_item As Object, _session_uid As String, _event_type As Object) Implements PluginInterface.SFDLLoaderPlugin.PostItemDownload
        Throw New NotImplementedException
    End Sub

    ''' <summary>
    ''' Left empty: nothing is done when a session finishes.
    ''' </summary>
    Public Sub PostSessionDownload(_session As LoaderExtensions.SFDLSession, _has_downloaded_files As Boolean) Implements PluginInterface.SFDLLoaderPlugin.PostSessionDownload
    End Sub

#End Region

#Region "Implemented Plugin Interface Functions"

    Public Function SpecialPluginFunctions() As System.Collections.Generic.List(Of PluginInterface.PluginInterface.SpeicalPluginFunction) Implements PluginInterface.SFDLLoaderPlugin.SpecialPluginFunctions
        ' A new list is built on every call, so a caller that changes it does not affect later
        ' results.
        Dim _special_funcs As New List(Of SFDL.PluginInterface.PluginInterface.SpeicalPluginFunction)

        _special_funcs.Add(PluginInterface.PluginInterface.SpeicalPluginFunction.ShowLogger)

        Return _special_funcs

    End Function

#End Region

End Class
