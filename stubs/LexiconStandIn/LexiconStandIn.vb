' Stand-in for the two servers that FreeTranslator calls and this machine cannot reach: the update
' server (http://www.lexicon-home.example/UpdateTranslator.asp) and dict.org (/bin/Dict). It listens
' on 127.0.0.1 and answers by path whatever host was asked, so the program reaches it through
' http_proxy=http://127.0.0.1:PORT. FTlogin.htm and the advertising iframe are not served.
' Start: LexiconStandIn.exe PORT LATEST_VERSION [CREDIT_TEXT CREDIT_LINK]
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.Text

Public Class LexiconStandIn
    Private ReadOnly Ascoltatore As TcpListener
    Private ReadOnly Versione As String
    Private ReadOnly Parole As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Shared Sub Main(ByVal Argomenti() As String)
        Dim Server As New LexiconStandIn(CInt(Argomenti(0)), Argomenti(1), If(Argomenti.Length > 3, Argomenti(2), Nothing), If(Argomenti.Length > 3, Argomenti(3), Nothing))
        Console.WriteLine("Listening on 127.0.0.1:" & Server.Porta)
        Server.Servi()
    End Sub

    ''' <summary>Port 0 takes a free port; Porta tells which.</summary>
    Public Sub New(ByVal Porta As Integer, ByVal UltimaVersione As String, ByVal Credito As String, ByVal Collegamento As String)
        Versione = If(Credito Is Nothing, UltimaVersione, UltimaVersione & "#" & Credito & "#" & Collegamento)
        For Each Riga As String In File.ReadAllLines(Path.Combine(Path.GetDirectoryName(GetType(LexiconStandIn).Assembly.Location), "words.txt"))
            Dim Campi() As String = Riga.Split(ControlChars.Tab)
            If Campi.Length = 2 Then Parole(Campi(0)) = Campi(1)
        Next
        Ascoltatore = New TcpListener(IPAddress.Loopback, Porta)
        Ascoltatore.Start()
    End Sub

    Public ReadOnly Property Porta() As Integer
        Get
            Return CType(Ascoltatore.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    ''' <summary>Answers one request after another until Ferma.</summary>
    Public Sub Servi()
        Try
            Do
                Using Cliente As TcpClient = Ascoltatore.AcceptTcpClient()
                    Rispondi(Cliente.GetStream())
                End Using
            Loop
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Public Sub Ferma()
        Ascoltatore.Stop()
    End Sub

    Private Sub Rispondi(ByVal Flusso As NetworkStream)
        Dim Lettore As New StreamReader(Flusso, Encoding.ASCII)
        Dim Richiesta() As String = Lettore.ReadLine().Split(" "c)
        While Lettore.ReadLine() <> ""
        End While
        ' Through a proxy the request names the whole URL: keep its path and query.
        Dim Indirizzo As String = Richiesta(1)
        If Indirizzo.StartsWith("http://") Then Indirizzo = New Uri(Indirizzo).PathAndQuery
        Dim Percorso As String = Indirizzo.Split("?"c)(0)

        Dim Stato As String = "200 OK"
        Dim Corpo As String
        If Percorso = "/UpdateTranslator.asp" Then
            Corpo = Versione
        ElseIf Percorso = "/bin/Dict" Then
            Corpo = Definizione(Parametro(Indirizzo, "Query"))
        Else
            Stato = "404 Not Found"
            Corpo = "Not found"
        End If

        Dim BytesCorpo() As Byte = Encoding.UTF8.GetBytes(Corpo)
        Dim Intestazione() As Byte = Encoding.ASCII.GetBytes("HTTP/1.0 " & Stato & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf & "Content-Length: " & BytesCorpo.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        Flusso.Write(Intestazione, 0, Intestazione.Length)
        Flusso.Write(BytesCorpo, 0, BytesCorpo.Length)
    End Sub

    Private Shared Function Parametro(ByVal Indirizzo As String, ByVal Nome As String) As String
        If Indirizzo.IndexOf("?"c) = -1 Then Return ""
        For Each Coppia As String In Indirizzo.Substring(Indirizzo.IndexOf("?"c) + 1).Split("&"c)
            If Coppia.StartsWith(Nome & "=") Then Return Uri.UnescapeDataString(Coppia.Substring(Nome.Length + 1).Replace("+", " "))
        Next
        Return ""
    End Function

    ' A page whose results stand between <hr> lines, each translation a link back to /bin/Dict.
    Private Function Definizione(ByVal Parola As String) As String
        Dim Risultati As String
        If Parole.ContainsKey(Parola) Then
            Risultati = "<b>" & WebUtility.HtmlEncode(Parola) & "</b>: "
            For Each Traduzione As String In Parole(Parola).Split(","c)
                Dim Termine As String = Traduzione.Trim().Split(" "c)(0)
                Risultati &= "<a href=""/bin/Dict?Form=Dict1&Query=" & Uri.EscapeDataString(Termine) & "&Strategy=*&Database=trans"">" & WebUtility.HtmlEncode(Traduzione.Trim()) & "</a> "
            Next
        Else
            Risultati = "No definitions found for """ & WebUtility.HtmlEncode(Parola) & """."
        End If
        Return "<html><head><title>Dict</title></head><body>" & vbLf & "<a href=""/bin/Dict"">Search again</a>" & vbLf & "<hr>" & vbLf & Risultati & vbLf & "<hr>" & vbLf & "</body></html>"
    End Function
End Class
