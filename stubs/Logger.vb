' Stand-in for the SFDL.NET 2 host: its logger (SFDL.Core) and its main form (Loader.frm_main),
' with only the members that the Logger Plugin calls.
Namespace SFDL.Core

    ''' <summary>
    ''' Hält den ganzen Log des Hosts und meldet jede Änderung mit LogChanged.
    ''' </summary>
    Public Class Logger

        Private _log As New System.Text.StringBuilder

        Public Event LogChanged(_log_text As String)

        Public Function GetLog() As String
            Return _log.ToString
        End Function

        ''' <summary>
        ''' Schreibt einen Eintrag als eigene Zeile in den Log
        ''' </summary>
        Public Sub WriteLog(_log_entry As String)
            _log.AppendLine(_log_entry)
            RaiseEvent LogChanged(_log.ToString)
        End Sub

    End Class

End Namespace

Namespace Loader

    Public Class frm_main
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Der eine Logger des Hosts, derselbe für jede frm_main
        ''' </summary>
        Private Shared _logger As New SFDL.Core.Logger

        Public Function GetLoggerInstance() As SFDL.Core.Logger
            Return _logger
        End Function

    End Class

End Namespace
