Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports WTErrorReporting.Errors
Imports WTLanguageManager.Classes

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Uses the library as a host does: an ErrorReporting on a temporary file, then the dialogs.
''' The dialogs need a display (xvfb-run).
''' </summary>
Public Class DialogTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own randomly named temporary folder, because xUnit creates a new class
    ''' instance per test and calls Dispose after it. Settings and reports therefore never carry
    ''' over between tests.
    ''' </summary>
    Private ReadOnly _Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly _FileName As String = Path.Combine(_Folder, "settings.xml")

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_Folder, True)
    End Sub

    ''' <summary>
    ''' Each call constructs a new ErrorReporting on the same settings file, which reloads what the
    ''' last Save wrote and makes this instance the one the dialogs use. The empty default URL makes
    ''' any submit fail, and an empty language file keeps the default texts.
    ''' </summary>
    Private Function NewErrorReporting(Optional ByVal vSubmitUrl As String = "", Optional ByVal vLanguageFile As String = "") As ErrorReporting
        Return New ErrorReporting(_FileName, vSubmitUrl, New Language(vLanguageFile))
    End Function

    ''' <summary>
    ''' The report is produced through SaveToDisk into a fixed file, and the save is asserted to
    ''' succeed. Recorded errors can then be checked by their text.
    ''' </summary>
    Private Function ReportOf(ByVal vErrorReporting As ErrorReporting) As String
        Dim vReportFile As String = Path.Combine(_Folder, "report.log")
        Assert.True(vErrorReporting.SaveToDisk(vReportFile))
        Return File.ReadAllText(vReportFile)
    End Function

    <Fact>
    Public Sub SettingsDialogShowsAndSavesOptionAndEmail()
        Dim vStored As ErrorReporting = NewErrorReporting()
        vStored.ErrorOption = ErrorReporting.ERROROPTIONTYPES.EOT_SEND
        vStored.Email = "old@example.com"
        vStored.Save()

        ' The result is discarded because constructing it is enough: it reloads the saved settings
        ' and becomes current for the form.
        NewErrorReporting()
        Using vForm As New frmErrorSettings()
            vForm.Show()
            Assert.True(vForm.optErrorOptionSend.Checked)
            Assert.False(vForm.optErrorOptionAsk.Checked)
            Assert.Equal("old@example.com", vForm.txtEmail.Text)
            vForm.optErrorOptionNoSend.Checked = True
            ' The surrounding spaces check that saving trims the address, as the check on the
            ' reloaded Email shows.
            vForm.txtEmail.Text = " new@example.com "
            vForm.btnSaveAndClose.PerformClick()
        End Using
        Dim vSaved As ErrorReporting = NewErrorReporting()
        Assert.Equal(ErrorReporting.ERROROPTIONTYPES.EOT_NOSEND, vSaved.ErrorOption)
        Assert.Equal("new@example.com", vSaved.Email)
        Assert.DoesNotContain("_Load", ReportOf(vSaved))

        ' This dialog opens on what the first one saved. Clearing the address must save an empty
        ' Email rather than keep the old one.
        Using vForm As New frmErrorSettings()
            vForm.Show()
            vForm.txtEmail.Text = ""
            vForm.btnSaveAndClose.PerformClick()
        End Using
        Assert.Equal("", NewErrorReporting().Email)
    End Sub

    <Fact>
    Public Sub SubmitDialogShowsStoresAndDeclines()
        Dim vStored As ErrorReporting = NewErrorReporting()
        vStored.Email = "old@example.com"
        ' The non-ASCII text checks that the UTF-8 bytes survive the Base64 round trip through
        ' Save, New and the dialog.
        vStored.Comments = System.Text.Encoding.UTF8.GetBytes("old café")
        vStored.Save()

        NewErrorReporting()
        Using vForm As New frmSubmitErrorReport()
            vForm.CustomMessage = "Custom text"
            vForm.Show()
            Assert.Equal("old@example.com", vForm.txtEmail.Text)
            Assert.Equal("old café", vForm.txtComments.Text)
            Assert.StartsWith("Custom text" & vbCrLf & "There is some issue", vForm.lblMessage.Text)

            vForm.txtEmail.Text = " new@example.com "
            vForm.txtComments.Text = " café "
            ' Even when closed this way, the dialog is expected to store the trimmed email and
            ' comments and set IsUserDenied, as the checks after the Using block show.
            vForm.btnClose.PerformClick()
            Assert.Equal(DialogResult.Cancel, vForm.DialogResult)
        End Using
        Dim vSaved As ErrorReporting = NewErrorReporting()
        Assert.Equal("new@example.com", vSaved.Email)
        Dim vReport As String = ReportOf(vSaved)
        Assert.Contains("Comments: café", vReport)
        Assert.True(vSaved.IsUserDenied)
        Assert.DoesNotContain("_Load", vReport)
    End Sub

    <Fact>
    Public Sub SaveToDiskWritesTheReportOrReturnsFalse()
        Dim vErrorReporting As ErrorReporting = NewErrorReporting()
        vErrorReporting.Email = "me@example.com"
        vErrorReporting.Comments = System.Text.Encoding.UTF8.GetBytes("my note")
        vErrorReporting.AddError("first failure", "Test.Source")

        Dim vReport As String = ReportOf(vErrorReporting)
        Assert.Contains("Test.Source: first failure", vReport)
        Assert.Contains("me@example.com", vReport)
        Assert.Contains("my note", vReport)

        ' Passing the folder itself as the file name makes File.WriteAllText throw. SaveToDisk
        ' then returns False and records its source, which the next successful save shows.
        Assert.False(vErrorReporting.SaveToDisk(_Folder))
        Assert.Contains("ErrorReporting.SaveToDisk", ReportOf(vErrorReporting))
    End Sub

    <Fact>
    Public Sub UnreadableSettingsAreRecordedAndDefaultsKept()
        File.WriteAllText(_FileName, "not xml")
        Dim vErrorReporting As ErrorReporting = NewErrorReporting()
        Assert.Equal(ErrorReporting.ERROROPTIONTYPES.EOT_ASK, vErrorReporting.ErrorOption)
        Assert.Contains("ErrorReporting.New", ReportOf(vErrorReporting))
    End Sub

    <Fact>
    Public Sub SubmitReportOnThreadPostsTheReportOrRecordsTheFailure()
        ' Binding to port 0 lets the OS choose a free port. The listener is stopped at once so
        ' that the HttpListener can use the same port.
        Dim vPortFinder As New TcpListener(IPAddress.Loopback, 0)
        vPortFinder.Start()
        Dim vUrl As String = String.Format("http://127.0.0.1:{0}/", CType(vPortFinder.LocalEndpoint, IPEndPoint).Port)
        vPortFinder.Stop()

        Dim vErrorReporting As ErrorReporting = NewErrorReporting(vUrl)
        vErrorReporting.AddError("posted failure", "Test.Submit")
        Using vListener As New HttpListener()
            vListener.Prefixes.Add(vUrl)
            vListener.Start()
            vErrorReporting.SubmitReportOnThread()
            ' This waits up to 10 seconds for the POST sent from the background thread before
            ' reading its body.
            Dim vWaiting As IAsyncResult = vListener.BeginGetContext(Nothing, Nothing)
            Assert.True(vWaiting.AsyncWaitHandle.WaitOne(10000))
            Dim vContext As HttpListenerContext = vListener.EndGetContext(vWaiting)
            Assert.Equal("POST", vContext.Request.HttpMethod)
            Assert.Contains("Test.Submit: posted failure", New StreamReader(vContext.Request.InputStream).ReadToEnd())
            vContext.Response.Close()
        End Using

        ' The listener is gone, so nothing answers and the upload fails on its own thread. The
        ' loop polls the report every 100 ms for up to 10 seconds until the recorded failure
        ' appears.
        vErrorReporting.SubmitReportOnThread()
        Dim vDeadline As Date = Now.AddSeconds(10)
        Do Until ReportOf(vErrorReporting).Contains("ErrorReporting.SubmitReport") OrElse Now > vDeadline
            Threading.Thread.Sleep(100)
        Loop
        Assert.Contains("ErrorReporting.SubmitReport", ReportOf(vErrorReporting))
    End Sub

    <Fact>
    Public Sub LanguageFileReplacesDefaultTexts()
        Dim vLanguageFile As String = Path.Combine(_Folder, "test.lng")
        ' Keys 2000 and 2005 are IDs the dialogs look up for their label texts. The third key uses
        ' the FormName.ControlName form that SetLanguage matches. The asserted prefixes show each
        ' looked-up text comes first in its label.
        File.WriteAllLines(vLanguageFile, {"2000=Texte 2000", "2005=Texte 2005", "frmSubmitErrorReport.btnClose=&Fermer"})
        ' The omitted first argument keeps the empty submit URL.
        NewErrorReporting(, vLanguageFile)
        Using vSettings As New frmErrorSettings(), vSubmit As New frmSubmitErrorReport()
            vSettings.Show()
            vSubmit.Show()
            Assert.StartsWith("Texte 2000 We ask you", vSettings.lblMessage.Text)
            Assert.StartsWith("Texte 2005 Please send", vSubmit.lblMessage.Text)
            Assert.Equal("&Fermer", vSubmit.btnClose.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ValidateEmailAddressFollowsItsPattern()
        ' A dotted local part with a multi-label domain passes. A local part starting with a
        ' digit, a domain without a dot, and Nothing are all rejected.
        Assert.True(modGlobal.ValidateEmailAddress("john.doe@mail.example.com"))
        Assert.False(modGlobal.ValidateEmailAddress("1john@example.com"))
        Assert.False(modGlobal.ValidateEmailAddress("john@example"))
        Assert.False(modGlobal.ValidateEmailAddress(Nothing))
    End Sub
End Class
