Imports WTErrorReporting
Imports WTErrorReporting.Errors
Imports WTLanguageManager.Classes

''' <summary>
''' An example host: records one caught error, shows the settings dialog and acts on the option
''' chosen there. Arguments, each optional: settings file, report server URL, language file.
''' </summary>
Module Program
    <STAThread>
    Sub Main(ByVal vArgs As String())
        Dim vSettingsFile As String = If(vArgs.Length > 0, vArgs(0), "ErrorSettings.xml")
        Dim vSubmitUrl As String = If(vArgs.Length > 1, vArgs(1), "http://127.0.0.1:8765/")
        Dim vLanguageFile As String = If(vArgs.Length > 2, vArgs(2), "")
        Dim vErrorReporting As New ErrorReporting(vSettingsFile, vSubmitUrl, New Language(vLanguageFile))

        Try
            IO.File.ReadAllText("missing-input.txt")
        Catch ex As Exception
            vErrorReporting.AddError(ex.Message, "Program.Main")
        End Try

        Call New frmErrorSettings().ShowDialog()
        Select Case vErrorReporting.ErrorOption
            Case ErrorReporting.ERROROPTIONTYPES.EOT_ASK
                Dim vForm As New frmSubmitErrorReport()
                vForm.CustomMessage = "The example could not read missing-input.txt."
                vForm.ShowDialog()
            Case ErrorReporting.ERROROPTIONTYPES.EOT_SEND
                vErrorReporting.SubmitReportOnThread()
        End Select
    End Sub
End Module
