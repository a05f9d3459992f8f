' Stand-in for the eQSL.cc service, which is not to be had here. It listens on 127.0.0.1 at the
' port given first on its command line and accepts the one user and password given after it:
'     mono eQSL.exe PORT USER PASSWORD
' importADIF.cfm with those appends the ADIFData record to eQSL_uploads.adi beside this program
' and answers "Result: 1 out of 1 records added"; with others it answers
' "Error: No match on eQSL_User/eQSL_Pswd".
Imports System.IO
Imports System.Net

Module eQSL

    Sub Main(ByVal args() As String)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()

        While True
            Dim context As HttpListenerContext = listener.GetContext()
            Dim query = context.Request.QueryString
            Dim answer As String = "Error: No match on eQSL_User/eQSL_Pswd"

            If context.Request.Url.AbsolutePath.EndsWith("/importADIF.cfm") And query("EQSL_USER") = args(1) And query("EQSL_PSWD") = args(2) Then
                File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "eQSL_uploads.adi"), query("ADIFData") & vbLf)
                answer = "Result: 1 out of 1 records added"
            End If

            Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(answer & vbLf)
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End While
    End Sub

End Module
