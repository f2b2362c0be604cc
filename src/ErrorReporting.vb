Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports WTLanguageManager.Classes

Namespace Errors
    ''' <summary>
    ''' Holds the recorded errors and the user's reporting settings, kept as XML in one file, and
    ''' builds, saves, shows and sends the error report.
    ''' </summary>
    Public Class ErrorReporting
        ''' <summary>
        ''' Save writes these member names into the file and New reads them back with Enum.Parse, so
        ''' renaming a member makes settings saved under the old name fail to load; New then records
        ''' the failure and skips every setting after it.
        ''' </summary>
        Public Enum ERROROPTIONTYPES
            EOT_SEND
            EOT_ASK
            EOT_NOSEND
        End Enum

        Private _FileName As String
        Private _SubmitUrl As String
        ''' <summary>
        ''' Each recorded error is an Error element with Time, Source and Message attributes. The
        ''' list is also the lock for AddError, Save and GetReport, because SubmitReport can call
        ''' AddError from a background thread.
        ''' </summary>
        Private _Errors As New List(Of XElement)

        ''' <summary>
        ''' EOT_ASK stays in force whenever the settings file is absent or the saved option cannot
        ''' be read.
        ''' </summary>
        Private _ErrorOption As ERROROPTIONTYPES = ERROROPTIONTYPES.EOT_ASK
        Public Property ErrorOption() As ERROROPTIONTYPES
            Get
                Return _ErrorOption
            End Get
            Set(ByVal value As ERROROPTIONTYPES)
                _ErrorOption = value
            End Set
        End Property

        Private _Email As String = ""
        Public Property Email() As String
            Get
                Return _Email
            End Get
            Set(ByVal value As String)
                _Email = value
            End Set
        End Property

        ''' <summary>
        ''' Save stores these bytes as Base64 and New decodes them back. GetReport reads them as
        ''' UTF-8, so the text set here is expected as UTF-8 bytes, as the tests do with
        ''' Encoding.UTF8.GetBytes.
        ''' </summary>
        Private _Comments As Byte() = New Byte() {}
        Public Property Comments() As Byte()
            Get
                Return _Comments
            End Get
            Set(ByVal value As Byte())
                _Comments = value
            End Set
        End Property

        Private _IsUserDenied As Boolean = False
        Public Property IsUserDenied() As Boolean
            Get
                Return _IsUserDenied
            End Get
            Set(ByVal value As Boolean)
                _IsUserDenied = value
            End Set
        End Property

        ''' <summary>
        ''' Reads back the state saved in vFileName where that file exists, and hands itself and
        ''' the language to the dialogs.
        ''' </summary>
        Public Sub New(ByVal vFileName As String, ByVal vSubmitUrl As String, ByVal vLanguage As Language)
            ' Both are stored before loading, so Save and SubmitReport can use them even when
            ' loading fails.
            _FileName = vFileName
            _SubmitUrl = vSubmitUrl
            ' Fields load in the order Save writes them. The first failure aborts the rest: bad
            ' XML, an unknown option name, invalid Base64 or a non-Boolean IsUserDenied. Later
            ' fields keep their defaults, and the saved errors, loaded last, are then not read at
            ' all.
            Try
                If File.Exists(vFileName) Then
                    Dim vSaved As XElement = XElement.Load(vFileName)
                    _ErrorOption = [Enum].Parse(GetType(ERROROPTIONTYPES), vSaved.<ErrorOption>.Value)
                    _Email = vSaved.<Email>.Value
                    _Comments = Convert.FromBase64String(vSaved.<Comments>.Value)
                    _IsUserDenied = CBool(vSaved.<IsUserDenied>.Value)
                    ' Errors from earlier runs are reloaded, so each Save writes them back
                    ' together with any new ones.
                    _Errors.AddRange(vSaved.<Errors>.<Error>)
                End If
            Catch ex As Exception
                ' The failure is recorded rather than rethrown, so the host continues with
                ' defaults. A file holding "not xml" leaves the option at EOT_ASK and puts
                ' ErrorReporting.New into the report.
                AddError(ex.Message, "ErrorReporting.New")
            End Try
            ' The most recently constructed instance replaces any earlier one here. The tests rely
            ' on this by constructing a fresh instance before each dialog.
            modGlobal.ErrorReporting = Me
            modGlobal.Language = vLanguage
        End Sub

        Public Sub AddError(ByVal vMessage As String, ByVal vSource As String)
            SyncLock _Errors
                ' The source and message become attribute values, so XElement escapes any markup
                ' characters in them when the file is saved.
                _Errors.Add(<Error Time=<%= Now %> Source=<%= vSource %> Message=<%= vMessage %>/>)
            End SyncLock
        End Sub

        Public Sub Save()
            SyncLock _Errors
                Dim vSaved As XElement = <ErrorReporting>
                                             <ErrorOption><%= _ErrorOption.ToString() %></ErrorOption>
                                             <Email><%= _Email %></Email>
                                             <Comments><%= Convert.ToBase64String(_Comments) %></Comments>
                                             <IsUserDenied><%= _IsUserDenied %></IsUserDenied>
                                             <Errors><%= _Errors %></Errors>
                                         </ErrorReporting>
                ' The whole state is written under the lock, so an error added from another thread
                ' cannot change the list while it is being serialized.
                vSaved.Save(_FileName)
            End SyncLock
        End Sub

        Public Function SaveToDisk(ByVal vFileName As String) As Boolean
            Try
                ' The plain-text report goes to vFileName, not the XML settings. Any write
                ' failure, such as vFileName naming a folder, is recorded and returned as False.
                File.WriteAllText(vFileName, GetReport())
                Return True
            Catch ex As Exception
                AddError(ex.Message, "ErrorReporting.SaveToDisk")
                Return False
            End Try
        End Function

        Public Sub ShowReport()
            MsgBox(GetReport(), MsgBoxStyle.Information)
        End Sub

        Public Sub SubmitReportOnThread()
            ' The report is built on the calling thread, so it holds only the errors recorded up
            ' to this call. Only the upload runs on the new thread; nothing waits for it, and a
            ' failure shows only as a recorded error.
            Dim vReport As String = GetReport()
            Dim vThread As New Thread(Sub() SubmitReport(vReport))
            vThread.Start()
        End Sub

        Private Sub SubmitReport(ByVal vReport As String)
            Try
                Using vClient As New WebClient()
                    vClient.Encoding = Encoding.UTF8
                    ' The report is posted as a UTF-8 body. An empty or unreachable _SubmitUrl
                    ' makes this throw, and the failure is recorded with this method as its
                    ' source.
                    vClient.UploadString(_SubmitUrl, "POST", vReport)
                End Using
            Catch ex As Exception
                AddError(ex.Message, "ErrorReporting.SubmitReport")
            End Try
        End Sub

        ''' <summary>
        ''' The hardware and OS information, the email and comments, then every recorded error.
        ''' </summary>
        Private Function GetReport() As String
            Dim vReport As New StringBuilder()
            vReport.AppendLine("Date: " & Now.ToString("yyyy-MM-dd HH:mm:ss"))
            vReport.AppendLine("OS: " & Environment.OSVersion.ToString())
            vReport.AppendLine(".NET: " & Environment.Version.ToString())
            vReport.AppendLine("Processors: " & Environment.ProcessorCount)
            vReport.AppendLine("64-bit OS: " & Environment.Is64BitOperatingSystem)
            vReport.AppendLine("Email: " & _Email)
            vReport.AppendLine("Comments: " & Encoding.UTF8.GetString(_Comments))
            SyncLock _Errors
                For Each vError As XElement In _Errors
                    ' Each error becomes one line "Time Source: Message". For example, source
                    ' "Test.Source" with message "first failure" yields a line ending in
                    ' "Test.Source: first failure".
                    vReport.AppendLine(String.Format("{0} {1}: {2}", vError.@Time, vError.@Source, vError.@Message))
                Next
            End SyncLock
            Return vReport.ToString()
        End Function
    End Class
End Namespace
