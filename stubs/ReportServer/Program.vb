' Stand-in for the maker's server that receives error reports, which is not to be had here: it
' listens on the URL of its first argument and writes the body of each POST as a new numbered file
' into the folder of its second argument. It runs until it is stopped.
Imports System.IO
Imports System.Net

Module Program
    Sub Main(ByVal vArgs As String())
        Dim vFolder As String = vArgs(1)
        Directory.CreateDirectory(vFolder)
        Dim vListener As New HttpListener()
        vListener.Prefixes.Add(vArgs(0))
        vListener.Start()
        Console.WriteLine("Listening on " & vArgs(0))
        Dim vNumber As Integer = 0
        Do
            Dim vContext As HttpListenerContext = vListener.GetContext()
            If vContext.Request.HttpMethod = "POST" Then
                Dim vFileName As String
                Do
                    vNumber += 1
                    vFileName = Path.Combine(vFolder, String.Format("report{0:0000}.txt", vNumber))
                Loop While File.Exists(vFileName)
                Using vFile As FileStream = File.Create(vFileName)
                    vContext.Request.InputStream.CopyTo(vFile)
                End Using
                Console.WriteLine(vFileName)
            Else
                vContext.Response.StatusCode = 405
            End If
            vContext.Response.Close()
        Loop
    End Sub
End Module
