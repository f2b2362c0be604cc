' Runs the dialog that offers to send an error report, using the shared ErrorReporting object as
' its only store. Load saves that object and fills the boxes from it. Each edit in the email or
' comment box writes the value back and saves again. The buttons save the report to a file, show
' it, submit it, or mark it as refused. Every handler logs its own exception through
' ErrorReporting.AddError instead of letting it escape.
Imports WTLanguageManager

Public Class frmSubmitErrorReport

    Private _CustomMessage As String = ""
    ''' <summary>
    ''' Load reads this only once, so it must be set before the form is shown.
    ''' </summary>
    Public Property CustomMessage() As String
        Get
            Return _CustomMessage
        End Get
        Set(ByVal value As String)
            _CustomMessage = value
        End Set
    End Property

    Private Sub frmSubmitErrorReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Save the error object to disk when loading the form
            ErrorReporting.Save()

            'Populate the email address value to the TextBox
            txtEmail.Text = ErrorReporting.Email

            'Populate the comments value to the Textbox
            txtComments.Text = System.Text.Encoding.UTF8.GetString(ErrorReporting.Comments)

            'Set image for buttons
            btnSaveToDisk.Image = My.Resources.save
            btnSendEmail.Image = My.Resources.upload

            'Set the icon for the form
            Me.Icon = System.Drawing.Icon.FromHandle(My.Resources.red_error.GetHicon)

            Dim vMessage As String

            'Default message
            vMessage = GetStringByID("2005", "There is some issue with the application.")
            vMessage &= GetStringByID("2006", " Please send the error report to us with diagnostic information.") & ControlChars.CrLf & ControlChars.CrLf
            vMessage &= GetStringByID("2007", "This report includes your hardware and OS information which help us to diagnose the problem.")
            vMessage &= GetStringByID("2008", " This report does not include any personal information or the files you process with our application.") & ControlChars.CrLf & ControlChars.CrLf
            vMessage &= GetStringByID("2009", "You can also save this report to your disk and send us later.")

            ' A custom message sits above the default text with one line break between them. For
            ' example, "Disk full" gives "Disk full", a line break, then the default paragraphs.
            ' An empty or Nothing value shows the default text alone.
            lblMessage.Text = IIf(String.IsNullOrEmpty(_CustomMessage), vMessage, _CustomMessage & ControlChars.CrLf & vMessage)

            ' Runs last, after every text on the form has been assigned.
            Language.SetLanguage(Me)

        Catch ex As Exception
            ErrorReporting.AddError(ex.Message, "frmSubmitErrorReport.frmSubmitErrorReport_Load")
        End Try
    End Sub

    Private Sub btnSaveToDisk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveToDisk.Click
        Try
            Dim vSaveFileDialog As New SaveFileDialog
            With vSaveFileDialog
                .FileName = "Errors.Log"
                .Filter = GetStringByID("2010", "Fabrikam FileRenamer Errors File(*.log)|*.log")
                .DefaultExt = "log"
                .Title = GetStringByID("2011", "Choose log filename :")
                ' Cancelling the dialog leaves everything unchanged.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    If ErrorReporting.SaveToDisk(.FileName) Then
                        MsgBox(GetStringByID("2012", "Error log file saved successfully."), MsgBoxStyle.Information)

                        ' Opening Explorer with the saved file selected is only a convenience, so
                        ' a failure here is ignored and not logged.
                        Try
                            Process.Start("explorer.exe", String.Format("/select,{0}", .FileName))
                        Catch ex As Exception
                        End Try

                    Else
                        MsgBox(GetStringByID("2013", "Unable to save error log file!"), MsgBoxStyle.Exclamation)
                    End If
                End If
            End With
        Catch ex As Exception
            ErrorReporting.AddError(ex.Message, "frmSubmitErrorReport.btnSaveToDisk_Click")
        End Try
    End Sub

    Private Sub btnSendEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendEmail.Click
        Dim vIsValid As Boolean = True
        Try
            'Validate email address
            If Not String.IsNullOrEmpty(ErrorReporting.Email) Then
                If Not ValidateEmailAddress(ErrorReporting.Email) Then
                    MsgBox(GetStringByID("2004", "Invalid Email Address!"), MsgBoxStyle.Exclamation)
                    txtEmail.Focus()
                    vIsValid = False
                    ' Exit Sub still passes through Finally, which re-enables the form. Because
                    ' vIsValid is False, no DialogResult is set and the dialog stays open.
                    Exit Sub
                End If
            End If
            ' Disabling the form blocks further clicks while submission starts; Finally enables it
            ' again on every path.
            Me.Enabled = False
            ErrorReporting.SubmitReportOnThread()
        Catch ex As Exception
            ErrorReporting.AddError(ex.Message, "frmSubmitErrorReport.btnSendEmail_Click")
            vIsValid = False
        Finally
            Me.Enabled = True
            ' If submission throws, vIsValid is False, so the form stays open.
            If vIsValid Then
                ' Setting DialogResult closes the form when it was opened with ShowDialog.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' The refusal is persisted before the dialog closes with Cancel.
            ErrorReporting.IsUserDenied = True
            ErrorReporting.Save()
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            ErrorReporting.AddError(ex.Message, "frmSubmitErrorReport.btnClose_Click")
        End Try
    End Sub

    Private Sub txtEmail_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged
        Try
            ' Runs on each keystroke, so the stored address tracks the trimmed box text and is
            ' saved immediately.
            ErrorReporting.Email = txtEmail.Text.Trim
            ErrorReporting.Save()
        Catch ex As Exception
            ErrorReporting.AddError(ex.Message, "frmSubmitErrorReport.txtEmail_TextChanged")
        End Try
    End Sub

    Private Sub txtComments_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComments.TextChanged
        Try
            ' Stored as UTF-8 bytes, which Load reads back.
            ErrorReporting.Comments = System.Text.Encoding.UTF8.GetBytes(txtComments.Text.Trim)
            ErrorReporting.Save()
        Catch ex As Exception
            ErrorReporting.AddError(ex.Message, "frmSubmitErrorReport.txtComments_TextChanged")
        End Try
    End Sub

    Private Sub btnShowReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowReport.Click
        Try
            ' Displaying the report is left entirely to ErrorReporting.
            ErrorReporting.ShowReport()
        Catch ex As Exception
            ErrorReporting.AddError(ex.Message, "frmSubmitErrorReport.btnShowReport_Click")
        End Try
    End Sub

End Class
