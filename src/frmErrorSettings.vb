' Shows and edits the error-reporting preference and contact email held by ErrorReporting. On
' load, the current option and email are copied into three option buttons and a text box, and a
' localized explanation is built. On save, the email is checked first, then the option is copied
' back and ErrorReporting.Save persists both before the form closes. Every handler passes any
' exception to ErrorReporting.AddError, tagged with the form and method name.
Imports WTErrorReporting.Errors
Imports WTLanguageManager.Classes

Public Class frmErrorSettings
    Private Sub frmErrorSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = Icon.FromHandle(My.Resources.red_error.GetHicon())

            ' Each piece is looked up by ID, with English text as the second argument. Pieces
            ' after the first carry a leading space so they join into one paragraph, and the two
            ' line breaks set the last sentence apart.
            Dim strMessage As String = GetStringByID("2000", "We are committed to improve the quality of the application.") & _
                GetStringByID("2001", " We ask you to send error report to us with diagnostic information.") & _
                GetStringByID("2002", " This report includes your hardware and OS information which help us to diagnose the problem.") & _
                vbCrLf & vbCrLf & GetStringByID("2003", "This report does not include any personal information or the files you process with our application.")
            lblMessage.Text = strMessage

            ' The three comparisons check at most one button, and none if ErrorOption holds some
            ' other value.
            optErrorOptionSend.Checked = ErrorReporting.ErrorOption = ErrorReporting.ERROROPTIONTYPES.EOT_SEND
            optErrorOptionAsk.Checked = ErrorReporting.ErrorOption = ErrorReporting.ERROROPTIONTYPES.EOT_ASK
            optErrorOptionNoSend.Checked = ErrorReporting.ErrorOption = ErrorReporting.ERROROPTIONTYPES.EOT_NOSEND

            txtEmail.Text = ErrorReporting.Email

            Language.SetLanguage(Me)
        Catch ex As Exception
            ErrorReporting.AddError(ex.Message, "frmErrorSettings.frmErrorSettings_Load")
        End Try
    End Sub

    Private Sub txtEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged
        Try

        Catch ex As Exception
            ErrorReporting.AddError(ex.Message, "frmErrorSettings.txtEmail_TextChanged")
        End Try
    End Sub

    Private Sub optErrorOptionSend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optErrorOptionSend.CheckedChanged
        Try

        Catch ex As Exception
            ErrorReporting.AddError(ex.Message, "frmErrorSettings.optErrorOptionSend_CheckedChanged")
        End Try
    End Sub

    Private Sub optErrorOptionAsk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optErrorOptionAsk.CheckedChanged
        Try

        Catch ex As Exception
            ErrorReporting.AddError(ex.Message, "frmErrorSettings.optErrorOptionAsk_CheckedChanged")
        End Try
    End Sub

    Private Sub optErrorOptionNoSend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optErrorOptionNoSend.CheckedChanged
        Try

        Catch ex As Exception
            ErrorReporting.AddError(ex.Message, "frmErrorSettings.optErrorOptionNoSend_CheckedChanged")
        End Try
    End Sub

    Private Sub btnSaveAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAndClose.Click
        Try
            With ErrorReporting

                ' Whitespace-only text is not empty here, so "   " is trimmed to "" and sent to
                ' ValidateEmailAddress rather than clearing the email.
                If Not String.IsNullOrEmpty(txtEmail.Text) Then
                    If ValidateEmailAddress(txtEmail.Text.Trim()) Then
                        .Email = txtEmail.Text.Trim()
                    Else
                        MsgBox(GetStringByID("2004", "Invalid Email Address!"), MsgBoxStyle.Exclamation)
                        txtEmail.Focus()
                        ' Returning here skips the option update and Save, so nothing is persisted
                        ' and the form stays open with focus on the email box.
                        Exit Sub
                    End If
                Else
                    .Email = ""
                End If

                ' If no button is checked, ErrorOption keeps its previous value.
                If optErrorOptionSend.Checked Then
                    ErrorReporting.ErrorOption = ErrorReporting.ERROROPTIONTYPES.EOT_SEND
                ElseIf optErrorOptionAsk.Checked Then
                    ErrorReporting.ErrorOption = ErrorReporting.ERROROPTIONTYPES.EOT_ASK
                ElseIf optErrorOptionNoSend.Checked Then
                    ErrorReporting.ErrorOption = ErrorReporting.ERROROPTIONTYPES.EOT_NOSEND
                End If

                ' If Save throws, the catch logs it and Close is skipped, so the form stays open.
                ErrorReporting.Save()

                Me.Close()

            End With
        Catch ex As Exception
            ErrorReporting.AddError(ex.Message, "frmErrorSettings.btnSaveAndClose_Click")
        End Try
    End Sub

End Class
