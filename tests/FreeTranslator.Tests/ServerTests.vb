Imports System.Net
Imports System.Threading

' The update check and dict.org, with the program's requests pointed at the stand-in of stubs/.
Public Class ServerTests

    ''' <summary>
    ''' LexiconStandIn on port 0 takes a free port, and its loop runs on a background thread so it
    ''' can't keep the process alive. The default proxy sends the program's HTTP requests to that
    ''' port while Prova runs; afterwards the previous proxy comes back and Ferma stops the
    ''' listener, which ends the loop in Servi.
    ''' </summary>
    Private Shared Sub ConStandIn(ByVal Versione As String, ByVal Credito As String, ByVal Collegamento As String, ByVal Prova As Action)
        Dim Server As New LexiconStandIn.LexiconStandIn(0, Versione, Credito, Collegamento)
        Dim Filo As New Thread(AddressOf Server.Servi)
        Filo.IsBackground = True
        Filo.Start()
        Dim Precedente As IWebProxy = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & Server.Porta)
        Try
            Prova()
        Finally
            WebRequest.DefaultWebProxy = Precedente
            Server.Ferma()
        End Try
    End Sub

    ' Starts a window of its own with the stand-in answering the update check; gives its label.
    Private Shared Function AvvioCon(ByVal Versione As String, ByVal Credito As String, ByVal Collegamento As String) As LinkLabel
        Dim Finestra As New Form1
        ' The update check runs while the window is shown, so Show is what runs with the server
        ' answering.
        ConStandIn(Versione, Credito, Collegamento, AddressOf Finestra.Show)
        Finestra.Hide()
        Return Finestra.UpdateLinkLabel
    End Function

    <Fact>
    Public Sub NewerVersionOnTheServerOffersTheUpgrade()
        ' Version 9.9.9 is newer than the program's own, so the label offers the upgrade.
        Dim Etichetta As LinkLabel = AvvioCon("9.9.9", Nothing, Nothing)
        Assert.Equal("A New Version is available. Upgrade Now!", Etichetta.Text)
        Assert.Equal("http://www.lexicon-home.example", Etichetta.Tag)
    End Sub

    <Fact>
    Public Sub OwnVersionOnTheServerShowsItsCredit()
        ' The first five characters of the program's own version are sent together with credit
        ' text and a link, so the label shows that credit.
        Dim Etichetta As LinkLabel = AvvioCon(Application.ProductVersion.Substring(0, 5), "Dictionaries by Lexicon", "http://www.lexicon-home.example/dizionari")
        Assert.Equal("Dictionaries by Lexicon", Etichetta.Text)
        Assert.Equal("http://www.lexicon-home.example/dizionari", Etichetta.Tag)
    End Sub

    <Fact>
    Public Sub DictOrgLinkAppendsTheServersResultsOrAnError()
        Dim Finestra As Form1 = Bootstrap.MainWindow
        Dim Collegamento As String = "http://www.dict.org/bin/Dict?Form=Dict1&Query=house&Strategy=*&Database=trans"
        Finestra.Show()
        Finestra.SearchTextBox.Text = "house"
        Finestra.TranslateButton.PerformClick()
        ' Only the click on the dict.org link runs with the server up, and its results are added
        ' to the translation page.
        ConStandIn("9.9.9", Nothing, Nothing, Sub() JobTests.Clicca(Finestra, Collegamento))
        Dim Pagina As String = JobTests.Risultato()
        Assert.Contains("<br><br>" & vbNewLine & "<hr>" & vbLf & "<b>house</b>: <a href=""http://www.dict.org/bin/Dict?Form=Dict1&Query=casa&Strategy=*&Database=trans"">casa (Italian)</a>", Pagina)
        Assert.DoesNotContain("Search again", Pagina)

        ' The proxy is restored and the listener stopped, so the same click now fails and the page
        ' ends with the error text.
        JobTests.Clicca(Finestra, Collegamento)
        Assert.EndsWith("Error connecting to dict.org.", JobTests.Risultato())
    End Sub

End Class
