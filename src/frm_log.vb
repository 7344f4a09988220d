''' <summary>
''' Plugin Log View Form
''' Liest den Log des SFDL.NET Loggers aus und gibt diesen aus...
''' </summary>
Public Class frm_log

    ''' <summary>
    ''' Created here so FormClosing can still call RemoveHandler on an object if Load fails before
    ''' the logger is assigned.
    ''' </summary>
    Dim _logger As New SFDL.Core.Logger
    Private _obj_lock As New Object

#Region "Event Handler"

    ''' <summary>
    ''' Form Closing Event... entfernt den LogChanged Event Handler
    ''' </summary>
    Private Sub frm_log_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            'Event Handler entfernen ansonsten entsteht durch ein Anschließendes Cleaning des Form Objects eine NullReference exception
            RemoveHandler _logger.LogChanged, AddressOf LogChangedEvent
        Catch ex As Exception
            Debug.WriteLine("Fehler beim entfernen des LogChanged Event Handlers")
        End Try

    End Sub

    ''' <summary>
    ''' Form Load Event Handler. Initialisiert Logger und bindet den onLogChanged Event Handeler...
    ''' </summary>
    Private Sub frm_log_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        Try

            Dim _frm_loader As New Loader.frm_main

            _logger = _frm_loader.GetLoggerInstance
            _frm_loader.Dispose()

            ' Subscribe before the first read so a change that arrives during GetLog still
            ' triggers a refresh.
            AddHandler _logger.LogChanged, AddressOf LogChangedEvent

            'Log holen
            GetLog()

        Catch ex As Exception
            Debug.WriteLine("Fehler beim laden der Log Form!")
        End Try

    End Sub

    ''' <summary>
    ''' Event Handler welcher bei Log updates deraufgerufen wird...
    ''' </summary>
    ''' <param name="_log_text"></param>
    Private Sub LogChangedEvent(_log_text As String)

        Try
            ' The passed text is ignored; the whole log is re-read from the logger.
            GetLog()
        Catch ex As Exception
            Debug.WriteLine("Fehler beim holen des Logs!")
        End Try

    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Holt den Log vom Logger
    ''' </summary>
    Private Sub GetLog()

        ' SelectionStart set to the text length moves the caret to the end, so ScrollToCaret shows
        ' the newest lines.
        Try

            'Log Clearen
            rtb_log.Clear()

            'Log in RTB einfügen
            rtb_log.Text = _logger.GetLog

            'Hack! caret ans ende versetzen
            rtb_log.SelectionStart = rtb_log.Text.Length
            rtb_log.ScrollToCaret()

        Catch ex As Exception
            Debug.WriteLine("Fehler beim holen des Logs!")

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Löscht das log
    ''' </summary>
    Private Sub ClearLog()

        Try

            ' From another thread, Invoke reruns this method on the UI thread, where
            ' InvokeRequired is False, so it recurses only once.
            If InvokeRequired Then

                Me.Invoke(Sub() ClearLog())

            Else

                ' Only the view is cleared; the logger keeps its log, so the next refresh or
                ' change shows it again.
                rtb_log.Clear()

            End If

        Catch ex As Exception
            Debug.WriteLine("Fehler beim löschen des Logs!")
        End Try

    End Sub

    Private Sub RefreshToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripMenuItem.Click

        GetLog()

    End Sub

    Private Sub LogLeerenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LogLeerenToolStripMenuItem.Click

        ClearLog()

    End Sub

#End Region

End Class
