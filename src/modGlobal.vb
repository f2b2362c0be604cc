' Holds the program-wide ErrorReporting and Language instances along with small helpers: text
' lookup by ID with a fallback, email validation by regular expression, and byte-count formatting
' through the Windows shlwapi StrFormatByteSize function. Both instances start as Nothing and must
' be assigned before forms use them. Only GetStringByID checks for Nothing.
Imports WTLanguageManager.Classes
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Module modGlobal
    <DllImport("shlwapi", CharSet:=CharSet.Auto)> _
    Private Function StrFormatByteSize(ByVal fileSize As Long, ByVal buffer As StringBuilder, ByVal bufferSize As Integer) As Long
    End Function

    Private _ErrorReporting As Errors.ErrorReporting = Nothing
    Public Property ErrorReporting() As Errors.ErrorReporting
        Get
            Return _ErrorReporting
        End Get
        Set(ByVal value As Errors.ErrorReporting)
            _ErrorReporting = value
        End Set
    End Property

    Private _Language As Language = Nothing
    Public Property Language() As Language
        Get
            Return _Language
        End Get
        Set(ByVal value As Language)
            _Language = value
        End Set
    End Property

    Public Function GetStringByID(ByVal vId As String, ByVal vDefault As String) As String
        ' With no Language assigned, the caller's default text is returned unchanged.
        If Not _Language Is Nothing Then
            Return Language.GetStringByID(vId, vDefault)
        End If
        Return vDefault
    End Function

    Public Function ValidateEmailAddress(ByVal vEmailAddress As String) As Boolean
        ' If matching throws, for example on Nothing input, the function ends without a Return and
        ' yields False.
        Try
            Dim vPattern As String = "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
            Dim vMatch As Match = Regex.Match(vEmailAddress, vPattern)

            Return vMatch.Success

        Catch ex As Exception

        End Try
    End Function

    Public Function FormatByteSize(ByVal size As Long) As String
        Dim vSB As StringBuilder = New StringBuilder(20)
        ' The 20-character buffer receives the formatted text, and the API's return value is not
        ' used.
        StrFormatByteSize(size, vSB, vSB.Capacity)
        Return vSB.ToString()
    End Function
End Module
