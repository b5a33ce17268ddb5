' Stand-in für den Update-Server (update.renvenor.de): liefert die Dateien eines Ordners nach dem
' Pfad der Anfrage aus, z.B. pept/tool/PEPTversion.txt. Das Programm erreicht ihn als HTTP-Proxy
' (http_proxy=http://127.0.0.1:PORT). Aufruf: UpdateServer.exe <Ordner> <Port>
Public Module UpdateServer

    Public Sub Main(ByVal args() As String)
        Dim Ordner As String = args(0)
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://*:" & args(1) & "/")
        Listener.Start()
        Do
            Dim Anfrage As HttpListenerContext = Listener.GetContext()
            Dim Datei As String = IO.Path.Combine(Ordner, Uri.UnescapeDataString(Anfrage.Request.Url.AbsolutePath).TrimStart("/"c))
            If IO.File.Exists(Datei) Then
                Dim Inhalt() As Byte = IO.File.ReadAllBytes(Datei)
                Anfrage.Response.ContentLength64 = Inhalt.Length
                Anfrage.Response.OutputStream.Write(Inhalt, 0, Inhalt.Length)
            Else
                Anfrage.Response.StatusCode = 404
            End If
            Anfrage.Response.Close()
        Loop
    End Sub

End Module
