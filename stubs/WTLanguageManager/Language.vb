' Stand-in for the maker's language manager library, which is not to be had here: only the members
' that WTErrorReporting calls, reading texts from a UTF-8 file of lines "ID=Text".
Namespace Classes
    Public Class Language
        Private _Texts As New Dictionary(Of String, String)

        ''' <summary>
        ''' A missing file or an empty name loads nothing, so every default comes back unchanged.
        ''' </summary>
        Public Sub New(ByVal vFileName As String)
            If String.IsNullOrEmpty(vFileName) OrElse Not IO.File.Exists(vFileName) Then Exit Sub
            For Each vLine As String In IO.File.ReadAllLines(vFileName, System.Text.Encoding.UTF8)
                Dim vIndex As Integer = vLine.IndexOf("="c)
                If vIndex > 0 Then _Texts(vLine.Substring(0, vIndex).Trim()) = vLine.Substring(vIndex + 1)
            Next
        End Sub

        Public Function GetStringByID(ByVal vId As String, ByVal vDefault As String) As String
            Dim vText As String = Nothing
            If _Texts.TryGetValue(vId, vText) Then Return vText
            Return vDefault
        End Function

        ''' <summary>
        ''' Sets the text of the form (key: its Name) and of every control in it, nested ones too
        ''' (key: FormName.ControlName), where the file holds that key.
        ''' </summary>
        Public Sub SetLanguage(ByVal vForm As Form)
            vForm.Text = GetStringByID(vForm.Name, vForm.Text)
            SetControls(vForm.Name, vForm.Controls)
        End Sub

        Private Sub SetControls(ByVal vFormName As String, ByVal vControls As Control.ControlCollection)
            For Each vControl As Control In vControls
                Dim vText As String = Nothing
                If _Texts.TryGetValue(vFormName & "." & vControl.Name, vText) Then vControl.Text = vText
                SetControls(vFormName, vControl.Controls)
            Next
        End Sub
    End Class
End Namespace
