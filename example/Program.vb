' Beispiel-Host: steht für SFDL.NET 2, das die Plugins per MEF lädt, ihre Befehle als Buttons
' zeigt und laufend in seinen Logger schreibt. Hier kommen die Log-Einträge von der Konsole.
Imports System.ComponentModel.Composition.Hosting
Imports System.Threading
Imports System.Windows.Forms
Imports SFDL.PluginInterface

Module Program

    <STAThread>
    Sub Main()

        Dim _container As New CompositionContainer(New DirectoryCatalog(AppDomain.CurrentDomain.BaseDirectory))
        Dim _frm_main As New Loader.frm_main With {.Text = "SFDL.NET 2 Beispiel-Host"}
        Dim _logger As SFDL.Core.Logger = _frm_main.GetLoggerInstance

#Region "Plugins laden"

        For Each _plugin As SFDLLoaderPlugin In _container.GetExportedValues(Of SFDLLoaderPlugin)()

            _plugin.Load()

            Console.WriteLine(String.Format("{0} {1} von {2}, Plattform {3}, Button ""{4}"", Funktionen: {5}",
                                            _plugin.GetName, _plugin.GetVersion, _plugin.GetAuthor, _plugin.GetPlatfomCompatibility,
                                            _plugin.GetCommandButtonName, String.Join(", ", _plugin.SpecialPluginFunctions)))
            _logger.WriteLog("Plugin geladen: " & _plugin.GetName)

            Dim _button As New Button With {.Text = _plugin.GetCommandButtonName, .Dock = DockStyle.Top}
            AddHandler _button.Click, AddressOf _plugin.CommandButtonEvent
            _frm_main.Controls.Add(_button)

        Next

#End Region

#Region "Log-Einträge von der Konsole"

        ' Jede Zeile wird auf dem Thread des Hauptfensters geloggt; am Ende der Eingabe bleibt das Fenster offen.
        Dim _reader As New Thread(Sub()
                                      Try
                                          Dim _line As String = Console.ReadLine()
                                          While _line IsNot Nothing
                                              Dim _entry As String = _line
                                              _frm_main.Invoke(Sub() _logger.WriteLog(_entry))
                                              _line = Console.ReadLine()
                                          End While
                                      Catch ex As Exception
                                          Debug.WriteLine("Fehler beim lesen der Konsole!")
                                      End Try
                                  End Sub) With {.IsBackground = True}

        ' Invoke braucht das Handle des Fensters, darum erst nach dem Anzeigen lesen
        AddHandler _frm_main.Shown, Sub() _reader.Start()

#End Region

        Application.Run(_frm_main)

    End Sub

End Module
