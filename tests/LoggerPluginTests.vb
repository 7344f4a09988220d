Imports System.ComponentModel.Composition.Hosting
Imports System.Windows.Forms
Imports SFDL.LoggerPlugin
Imports SFDL.PluginInterface
Imports Xunit

' Windows Forms: alle Tests nacheinander, nie parallel
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Loads the plugin through MEF the way the host does, clicks its command button, and checks the
''' log window it opens against the host logger. The logger is Shared in frm_main, so every test
''' writes to the same log, which keeps growing from test to test; for that reason, tests compare
''' the window with GetLog rather than with fixed text. xUnit builds a new instance for each test
''' and calls Dispose after it, which closes any log windows still open.
''' </summary>
Public Class LoggerPluginTests
    Implements IDisposable

    ''' <summary>
    ''' Any frm_main hands out the same Shared logger, so this is the one the plugin's windows show.
    ''' </summary>
    Private ReadOnly _logger As SFDL.Core.Logger = New Loader.frm_main().GetLoggerInstance

#Region "Helpers"

    ''' <summary>
    ''' Holt das Plugin wie der Host per MEF
    ''' </summary>
    Private Shared Function LoadPlugin() As SFDLLoaderPlugin
        Dim _container As New CompositionContainer(New AssemblyCatalog(GetType(frm_log).Assembly))
        ' Single fails the test if the assembly exports no plugin or more than one.
        Dim _plugin As SFDLLoaderPlugin = Assert.Single(_container.GetExportedValues(Of SFDLLoaderPlugin)())
        _plugin.Load()
        Return _plugin
    End Function

    ''' <summary>
    ''' Klickt "Log anzeigen" und gibt das neue Log Fenster zurück
    ''' </summary>
    Private Shared Function OpenLogWindow() As frm_log
        ' Snapshot of the windows already open, so Except leaves only the one this click opened;
        ' Single fails if the click opens none or several.
        Dim _before As frm_log() = Application.OpenForms.OfType(Of frm_log).ToArray
        LoadPlugin().CommandButtonEvent(Nothing, EventArgs.Empty)
        Return Assert.Single(Application.OpenForms.OfType(Of frm_log).Except(_before))
    End Function

    Private Shared Function LogBox(_frm As frm_log) As RichTextBox
        ' Searches nested controls too; Single throws if rtb_log is missing or found twice.
        Return DirectCast(_frm.Controls.Find("rtb_log", True).Single, RichTextBox)
    End Function

    Private Shared Sub ClickMenu(_frm As frm_log, _item_name As String)
        ' Items looks the entry up by its Name, not by its visible text.
        LogBox(_frm).ContextMenuStrip.Items(_item_name).PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToArray copies the list first, because Close removes forms from OpenForms and
        ' enumerating a changing collection throws.
        For Each _frm As frm_log In Application.OpenForms.OfType(Of frm_log).ToArray
            _frm.Close()
        Next
    End Sub

#End Region

#Region "Tests"

    <Fact>
    Public Sub HostFindsAndDescribesThePlugin()
        Dim _plugin As SFDLLoaderPlugin = LoadPlugin()

        Assert.IsType(Of LoggerPlugin)(_plugin)
        Assert.Equal("Logger Plugin", _plugin.GetName)
        Assert.Equal("0.3", _plugin.GetVersion)
        Assert.Equal("Mirodor", _plugin.GetAuthor)
        Assert.Equal("Log anzeigen", _plugin.GetCommandButtonName)
        Assert.Equal(Platform.All, _plugin.GetPlatfomCompatibility)
        Assert.False(_plugin.HasSettings)
        Assert.Equal(PluginInterface.PluginInterface.SpeicalPluginFunction.ShowLogger, Assert.Single(_plugin.SpecialPluginFunctions))
        ' Two calls must return different list instances.
        Assert.NotSame(_plugin.SpecialPluginFunctions, _plugin.SpecialPluginFunctions)
    End Sub

    <Fact>
    Public Sub EachClickOpensAModelessWindowWithTheWholeLog()
        _logger.WriteLog("Eintrag vor dem Öffnen")

        Dim _first As frm_log = OpenLogWindow()
        Dim _second As frm_log = OpenLogWindow()

        For Each _frm As frm_log In {_first, _second}
            Assert.Equal("SFDL.NET 2 Log", _frm.Text)
            Assert.True(_frm.Visible)
            Assert.False(_frm.Modal)
            Assert.Equal(_logger.GetLog, LogBox(_frm).Text)
            ' The caret sits at the end of the text, right after the last entry.
            Assert.Equal(LogBox(_frm).Text.Length, LogBox(_frm).SelectionStart)
        Next
    End Sub

    <Fact>
    Public Sub OpenWindowFollowsTheLogLive()
        Dim _frm As frm_log = OpenLogWindow()

        _logger.WriteLog("Live Eintrag")

        Assert.Equal(_logger.GetLog, LogBox(_frm).Text)
        Assert.Contains("Live Eintrag", LogBox(_frm).Text)
    End Sub

    <Fact>
    Public Sub LogLeerenClearsOnlyTheView()
        _logger.WriteLog("Bleibt im Logger")
        Dim _frm As frm_log = OpenLogWindow()

        ClickMenu(_frm, "LogLeerenToolStripMenuItem")

        Assert.Equal("", LogBox(_frm).Text)
        Assert.Contains("Bleibt im Logger", _logger.GetLog)
    End Sub

    <Fact>
    Public Sub LogAktualisierenRereadsTheWholeLog()
        _logger.WriteLog("Wieder da")
        Dim _frm As frm_log = OpenLogWindow()
        ' The view is emptied first, so the refresh alone must bring the text back.
        ClickMenu(_frm, "LogLeerenToolStripMenuItem")

        ClickMenu(_frm, "RefreshToolStripMenuItem")

        Assert.Equal(_logger.GetLog, LogBox(_frm).Text)
    End Sub

    <Fact>
    Public Sub ClosedWindowNoLongerFollowsButOthersDo()
        Dim _closed As frm_log = OpenLogWindow()
        Dim _open As frm_log = OpenLogWindow()
        ' The box is taken before Close, so the check below reads the exact control that was
        ' shown.
        Dim _closed_box As RichTextBox = LogBox(_closed)
        _closed.Close()

        _logger.WriteLog("Nach dem Schließen")

        Assert.DoesNotContain("Nach dem Schließen", _closed_box.Text)
        Assert.Equal(_logger.GetLog, LogBox(_open).Text)
    End Sub

#End Region

End Class
