Imports System.IO
Imports System.Net
''' <summary>
''' Main window of a dictionary lookup tool that looks up the typed word either in one chosen
''' dictionary file or in every dictionary listed in Preferiti.ini. It renders the results as an
''' HTML page, writes that page to Result.htm under the current directory, and points the embedded
''' browser at the copy under the startup path. Traduci, a single Traduttore instance, is reloaded
''' with a dictionary before every lookup, so its loaded dictionary is whatever the last call left.
''' Result.htm is the state shared between steps: the load handler, AvviaTraduzione and
''' MultipleSoundex overwrite it, while the external-lookup branch of ResultBrowser_Navigating
''' appends to it. Links in the generated pages point back to Result.htm with a query.
''' ResultBrowser_Navigating intercepts those clicks to start a new lookup, a similar-word search
''' over the favourites, or an external fetch, so the page also acts as input.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ' Gestione Inizializzazione del Programma
    Dim Traduci As New Traduttore
    ''' <summary>
    ''' True means lookups use every dictionary in Preferiti.ini, and False means only the combo
    ''' selection. Load sets it True and disables the combo, and the checkbox handler flips both
    ''' together, so the flag and the combo's Enabled state stay opposite.
    ''' </summary>
    Dim FavouriteDictionaries As Boolean

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Files() As String  'Array per immagazzinare i nomi dei files relativi ai dizionari

        Dim Collegato As Boolean = ControllaUpdate(Application.ProductVersion.Substring(0, 5))
        'Gestione Dizionari Preferiti
        FavouriteDictionaries = True

        ' The relative path resolves against the current working directory.
        Dim DirInizio As New DirectoryInfo("dizionari\")
        Dim ElencoFiles As FileInfo() = DirInizio.GetFiles
        For i As Integer = 0 To ElencoFiles.GetUpperBound(0)
            ' Names are stored from index 1 and index 0 is left as Nothing, so the array grows one
            ' slot per file: three files give an array of length four.
            ReDim Preserve Files(i + 1)
            Files(i + 1) = ElencoFiles(i).Name
        Next

        Bootstrap.SortStrings(Files)

        ' Adds indices 1 through n of the sorted array, one entry per file found.
        For i As Integer = 0 To ElencoFiles.GetUpperBound(0)
            DictionaryComboBox.Items.Add(Files(i + 1))
        Next
        ' Disabled because favourites mode starts switched on.
        DictionaryComboBox.Enabled = False

        ' Gestione Risultati
        Dim InitText As String
        ' An unreachable update server leads to a locally written start page; a reachable one
        ' leads to the remote page instead.
        If Collegato = False Then
            Dim w As New IO.StreamWriter("Result.htm", False, New System.Text.UTF8Encoding)
            InitText = "<html><meta http-equiv='content-type' content='text/html; charset=UTF-8'><body bgcolor='#FFF4BF' background='world.jpg'>"
            'Messaggio di testo principale
            InitText = InitText & "<div align=right><a href='help-me.htm'><font size=2>Help Me</font></a></div><h3>FreeTranslator</h3><br><center>" & vbNewLine
            InitText = InitText & "<center><font size=2><a href='http://www.lexicon-home.example' target='miosito'>Provided by Luca Bianchi</a></font></center></body></html>"
            w.Write(InitText)
            w.Close()
            ResultBrowser.Navigate("file://" + Application.StartupPath + "\Result.htm")
        Else
            ResultBrowser.Navigate("http://www.lexicon-home.example/FTlogin.htm")
        End If
    End Sub

    ''' <summary>
    ''' Fetches a '#'-separated line from the update server: field 0 is a version, field 1 the label
    ''' text, field 2 the address stored in the label's Tag.
    ''' </summary>
    Function ControllaUpdate(ByVal Versione As String) As Boolean
        Try
            Dim Richiesta As System.Net.HttpWebRequest
            Dim Risposta As System.Net.HttpWebResponse
            Dim Lettore As IO.StreamReader
            Dim str As String

            'Effettura la richiesta al sito
            Richiesta = System.Net.WebRequest.Create("http://www.lexicon-home.example/UpdateTranslator.asp")
            Risposta = Richiesta.GetResponse()

            'Stream di lettura della pagina
            Dim Flusso As IO.Stream
            Flusso = Risposta.GetResponseStream()
            Lettore = New IO.StreamReader(Flusso)

            'Inserisce tutto nella stringa denominata str
            str = Lettore.ReadToEnd()
            ' A reply holding only a version, e.g. "1.0.3", gets default text and address fields
            ' appended, so fields 1 and 2 read below exist.
            If Len(str) <= 5 Then
                'Da credito
                str = str & "#FreeTranslator by Luca Bianchi#http://www.lexicon-home.example"

            End If


            ' Example: local "1.0.2" and reply "1.0.3#..." give the upgrade message. The same
            ' version, or a field 0 that is not exactly five characters, uses the server's fields
            ' 1 and 2 instead. A reply longer than five characters with fewer than three fields
            ' throws here and ends in the Catch.
            If Versione <> str.Split("#")(0) And str.Split("#")(0).Length = 5 Then
                UpdateLinkLabel.Text = "A New Version is available. Upgrade Now!"
                UpdateLinkLabel.Tag = "http://www.lexicon-home.example"
            Else
                UpdateLinkLabel.Text = str.Split("#")(1)
                UpdateLinkLabel.Tag = str.Split("#")(2)
            End If

            Lettore.Close()

            ' True only when the reply was fetched and parsed. Any exception, from the network or
            ' from the indexing above, leaves the fixed label text and returns False.
            Return True
        Catch ex As Exception
            UpdateLinkLabel.Text = "FreeTranslator by Luca Bianchi"
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Loads the selection at once; AvviaTraduzione reloads it anyway before each single-dictionary
    ''' lookup.
    ''' </summary>
    Private Sub DictionaryComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DictionaryComboBox.SelectedIndexChanged
        'Event che gestisce ComboBox per la selezione del Dizionario
        Traduci.CaricaDizionario("dizionari\" & DictionaryComboBox.SelectedItem)
    End Sub

    Private Sub FavouriteCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FavouriteCheckBox.CheckedChanged
        'Cambia lo stato alla variabile dei dizionari preferiti ed attiva/disattiva ComboBox
        FavouriteDictionaries = Not FavouriteDictionaries
        DictionaryComboBox.Enabled = Not DictionaryComboBox.Enabled
    End Sub

    Private Sub SearchTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SearchTextBox.KeyPress
        ' Gestione del pulsante INVIO
        If e.KeyChar = vbCr Then AvviaTraduzione()
    End Sub

    ''' <summary>
    ''' Builds the result page in one of two modes, favourites or single dictionary, then adds fixed
    ''' footer links and writes and shows Result.htm. Called from the Translate button, the Enter
    ''' key, and clicks on result links.
    ''' </summary>
    Public Sub AvviaTraduzione()
        'Variabili da utilizzare come "ponte" tra classe e form
        Dim Pagina As String
        Dim i As Integer
        ' One slot because Traduci returns a single string; after a hit the array is replaced by
        ' that string split on commas.
        Dim Risultato(0) As String 'Variabile per immagazzinare risultato traduzione con la funzione Traduci
        Dim Bandiere() As String
        Dim Soundex As String
        Dim FoundTranslation As Boolean

        Pagina = "<html><meta http-equiv='content-type' content='text/html; charset=UTF-8'><body bgcolor='#FFF4BF' background='world.jpg' alink=blue vlink=blue>"
        Pagina = Pagina & "<div align=right><a href='help-me.htm'><font size=2>Help Me</font></a></div><h3>Results:</h3>"
        FoundTranslation = False

        ' Text containing "about:" skips everything, so no page is written and the browser keeps
        ' showing its current page.
        If SearchTextBox.Text.IndexOf("about:") = -1 Then
            If FavouriteDictionaries Then
                'Se è attivata l'opzione FavouriteDictionaries
                'Carica dizionari preferiti da file di configurazione 
                Dim r As IO.StreamReader = IO.File.OpenText("Preferiti.ini")
                Dim DaLeggere As String = r.ReadToEnd
                r.Close()
                Dim Dizionari As String() = DaLeggere.Split("#")
                ' An empty Preferiti.ini ends the lookup here without writing a page.
                If Dizionari(0) = "" Then Exit Sub

                For i = 0 To Dizionari.GetUpperBound(0)
                    Traduci.CaricaDizionario("dizionari\" + Dizionari(i))
                    Risultato(0) = Traduci.Traduci(SearchTextBox.Text)
                    ' "No words found." is the only miss value checked; any other reply is treated
                    ' as a comma-separated list of translations.
                    If Risultato(0) <> "No words found." Then
                        ' Example: "casa, dimora" becomes "casa" and " dimora"; entries after the
                        ' first are trimmed, and every entry becomes a Result.htm?word link,
                        ' joined back with ", ".
                        Risultato = Risultato(0).Split(",")
                        Risultato(0) = "<a href='Result.htm?" & Risultato(0) & "'>" & Risultato(0) & "</a>"
                        For j As Integer = 1 To Risultato.GetUpperBound(0) Step 1
                            Risultato(j) = Risultato(j).Trim(" ")
                            Risultato(0) = Risultato(0) & ", " & "<a href='Result.htm?" & Risultato(j) & "'>" & Risultato(j) & "</a>"
                        Next

                        ' Flag image names come from the dictionary file name split on '-'. A part
                        ' with '(' after its first character loses everything from the character
                        ' before '(' to the end, e.g. "English (uk)" becomes "English".
                        Bandiere = Dizionari(i).Split("-")
                        If Bandiere(0).IndexOf("(") > 0 Then Bandiere(0) = Bandiere(0).Remove(Bandiere(0).IndexOf("(") - 1, Bandiere(0).Length + 1 - Bandiere(0).IndexOf("("))

                        ' Exactly two parts give two flags; any other count shows only the first
                        ' part's flag.
                        If Bandiere.GetUpperBound(0) = 1 Then
                            If Bandiere(1).IndexOf("(") > 0 Then Bandiere(1) = Bandiere(1).Remove(Bandiere(1).IndexOf("(") - 1, Bandiere(1).Length + 1 - Bandiere(1).IndexOf("("))
                            Pagina = Pagina & "<img src='flags\" + Bandiere(0) + ".gif' height='18' width='27' align='middle'> - <img src='flags\" & Bandiere(1) + ".gif' height='18' width='27' align='middle'> <b>" & Dizionari(i) & "<br>" & System.Environment.NewLine & SearchTextBox.Text & ": </b><font color=blue> " & Risultato(0) & "</font><hr>" & System.Environment.NewLine
                            FoundTranslation = True
                        Else
                            Pagina = Pagina & "<img src='flags\" + Bandiere(0) + ".gif' height='18' width='27' align='middle'>" & "<b>" & Dizionari(i) & "<br>" & System.Environment.NewLine & SearchTextBox.Text & ": </b><font color=blue> " & Risultato(0) & "</font><hr>" & System.Environment.NewLine
                            FoundTranslation = True
                        End If

                    End If
                Next

            ElseIf DictionaryComboBox.Text = "Select Dictionary" Then
                MessageBox.Show("Please select a dictionary first.")
            Else
                Traduci.CaricaDizionario("dizionari\" & DictionaryComboBox.SelectedItem)
                Risultato(0) = Traduci.Traduci(SearchTextBox.Text)
                ' Similar words come from the same loaded dictionary; Nothing means none were
                ' found.
                Soundex = Traduci.Soundex(SearchTextBox.Text)

                If Risultato(0) <> "No words found." Then
                    Risultato = Risultato(0).Split(",")
                    Risultato(0) = "<a href='Result.htm?" & Risultato(0) & "'>" & Risultato(0) & "</a>"
                    For j As Integer = 1 To Risultato.GetUpperBound(0) Step 1
                        Risultato(j) = Risultato(j).Trim(" ")
                        Risultato(0) = Risultato(0) & ", " & "<a href='Result.htm?" & Risultato(j) & "'>" & Risultato(j) & "</a>"
                    Next

                    Bandiere = DictionaryComboBox.SelectedItem.Split("-")
                    If Bandiere(0).IndexOf("(") > 0 Then Bandiere(0) = Bandiere(0).Remove(Bandiere(0).IndexOf("(") - 1, Bandiere(0).Length - Bandiere(0).IndexOf("(") + 1)
                    If Bandiere.GetUpperBound(0) = 1 Then
                        If Bandiere(1).IndexOf("(") > 0 Then Bandiere(1) = Bandiere(1).Remove(Bandiere(1).IndexOf("(") - 1, Bandiere(1).Length - Bandiere(1).IndexOf("(") + 1)
                        Pagina = Pagina & "<img src='flags\" + Bandiere(0) + ".gif' height='18' width='27' align='middle'>" & " - " & "<img src='flags\" + Bandiere(1) + ".gif' height='18' width='27' align='middle'> " & "<b>" & DictionaryComboBox.SelectedItem & "<br>" & System.Environment.NewLine & SearchTextBox.Text & ": " & "</b><font color=blue> " & Risultato(0) & "</font><br><br>" & System.Environment.NewLine
                        FoundTranslation = True
                        ' The similar-word string is rendered as links in the same way as the
                        ' translations.
                        If Soundex <> Nothing Then
                            Dim Simili() As String = Soundex.Split(",")
                            Soundex = "<a href='Result.htm?" & Simili(0) & "'>" & Simili(0) & "</a>"
                            For j As Integer = 1 To Simili.GetUpperBound(0) Step 1
                                Simili(j) = Simili(j).Trim(" ")
                                Soundex = Soundex & ", " & "<a href='Result.htm?" & Simili(j) & "'>" & Simili(j) & "</a>"
                            Next
                            Pagina = Pagina & "Similar words: " & Soundex & "<hr>" & System.Environment.NewLine
                        End If
                    Else
                        Pagina = Pagina & "<img src='flags\" + Bandiere(0) + ".gif' height='18' width='27' align='middle'>" & "<b>" & DictionaryComboBox.SelectedItem & "<br>" & System.Environment.NewLine & SearchTextBox.Text & ": " & "</b><font color=blue> " & Risultato(0) & "</font><br><br>" & System.Environment.NewLine
                        FoundTranslation = True
                        If Soundex <> Nothing Then
                            Dim Simili() As String = Soundex.Split(",")
                            Soundex = "<a href='Result.htm?" & Simili(0) & "'>" & Simili(0) & "</a>"
                            For j As Integer = 1 To Simili.GetUpperBound(0) Step 1
                                Simili(j) = Simili(j).Trim(" ")
                                Soundex = Soundex & ", " & "<a href='Result.htm?" & Simili(j) & "'>" & Simili(j) & "</a>"
                            Next
                            Pagina = Pagina & "Similar words: " & Soundex & "<hr>" & System.Environment.NewLine
                        End If
                    End If
                End If
            End If

            ' On a miss, Risultato(0) still holds the miss message. In favourites mode that is the
            ' last dictionary's reply. The page header built so far is replaced, and only the
            ' message stays.
            If FoundTranslation = False And FavouriteDictionaries = True Then
                Pagina = "<html><meta http-equiv='content-type' content='text/html; charset=UTF-8'><body bgcolor='#FFF4BF' background='world.jpg'>" & Risultato(0) & "<br><br>"
            ElseIf FoundTranslation = False And FavouriteDictionaries = False Then
                Pagina = "<html><meta http-equiv='content-type' content='text/html; charset=UTF-8'><body bgcolor='#FFF4BF' background='world.jpg'>" & Risultato(0) & "<br><br>"
                ' In single-dictionary mode a miss can still offer similar words.
                If Soundex <> Nothing Then
                    Dim Simili() As String = Soundex.Split(",")
                    Soundex = "<a href='Result.htm?" & Simili(0) & "'>" & Simili(0) & "</a>"
                    For j As Integer = 1 To Simili.GetUpperBound(0) Step 1
                        Simili(j) = Simili(j).Trim(" ")
                        Soundex = Soundex & ", " & "<a href='Result.htm?" & Simili(j) & "'>" & Simili(j) & "</a>"
                    Next
                    Pagina = Pagina & "Similar words: " & Soundex & "<hr>" & System.Environment.NewLine
                End If
            End If

            ' This link is caught by ResultBrowser_Navigating, which runs MultipleSoundex instead
            ' of loading it.
            If FavouriteDictionaries Then Pagina = Pagina & "You can try the <b><a href='Result.htm?MultipleSoundex'>Soundex</a></b> option.<br><br>" + vbNewLine
            ' The search text is placed directly in the query. ResultBrowser_Navigating catches
            ' this link, fetches the page through DictOrg and appends it to Result.htm.
            Pagina = Pagina & "<a href='http://www.dict.org/bin/Dict?Form=Dict1&Query=" & SearchTextBox.Text & "&Strategy=*&Database=trans'>More Results (dict.org)</a><br>" + vbNewLine

            Pagina = Pagina & "<br><center>" & vbNewLine
            Pagina = Pagina & "<iframe src='http://www.lexicon-home.example/iframe_antivirus_security.htm' width=234 height=60 frameborder=0 scrolling=no>" & vbNewLine
            Pagina = Pagina & "</iframe>" + vbNewLine
            Pagina = Pagina & "<br><font size=2><a href='http://www.lexicon-home.example' target='miosito'>Provided by Luca Bianchi</a></font></center><br><br>" & vbNewLine

            'Scrittura file e caricamento risultati nel form ResultBrowser (WebBrowser)
            Dim w As New IO.StreamWriter("Result.htm", False, New System.Text.UTF8Encoding)
            w.Write(Pagina)
            w.Close()
            ResultBrowser.Navigate("file://" + Application.StartupPath + "\Result.htm")
        End If
    End Sub

    ''' <summary>
    ''' Returns the part of the fetched page from its first "&lt;hr&gt;" up to, but not including,
    ''' its last one: "a&lt;hr&gt;b&lt;hr&gt;c" gives "&lt;hr&gt;b". With no "&lt;hr&gt;", IndexOf
    ''' returns -1, so Remove throws and the error text is returned, just as for a network failure.
    ''' </summary>
    Public Function DictOrg(ByVal Url As String) As String
        Dim Richiesta As System.Net.HttpWebRequest = System.Net.WebRequest.Create(Url)

        Try
            Dim Risposta As System.Net.HttpWebResponse = Richiesta.GetResponse()
            Dim Flusso As IO.Stream = Risposta.GetResponseStream()
            Dim Lettore As New IO.StreamReader(Flusso)
            Dim str As String = Lettore.ReadToEnd()
            Lettore.Close()

            Dim a As Integer = str.IndexOf("<hr>")
            str = str.Remove(0, a)

            Dim b As Integer = str.LastIndexOf("<hr>")
            str = str.Remove(b, str.Length - b)

            Return str
        Catch ex As Exception
            Return "Error connecting to dict.org."
        End Try

    End Function

    ''' <summary>
    ''' Minimizing hides this window and shows a new Form2 in its place.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        If WindowState = FormWindowState.Minimized Then
            Dim Svegliata As New Form2
            Svegliata.Show()
            Me.Visible = False
        End If
    End Sub

    Private Sub UpdateLinkLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles UpdateLinkLabel.LinkClicked
        Dim Link As String = CStr(UpdateLinkLabel.Tag)
        If Link IsNot Nothing AndAlso (Link.StartsWith("http://") OrElse Link.StartsWith("https://")) Then
            System.Diagnostics.Process.Start(Link)
        End If
    End Sub

    Private Sub TranslateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TranslateButton.Click
        AvviaTraduzione()
    End Sub

    Private Sub PatentLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://www.nosoftwarepatents.com/en/m/intro/index.html")
    End Sub

    Private Sub PatentPictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PatentPictureBox.Click
        System.Diagnostics.Process.Start("http://www.nosoftwarepatents.com/en/m/intro/index.html")
    End Sub

    ''' <summary>
    ''' Lists similar words from every dictionary in Preferiti.ini, reloading Traduci for each. It
    ''' does no translation, and dictionaries with no similar words add nothing to the page. Reached
    ''' through the MultipleSoundex link that AvviaTraduzione adds in favourites mode.
    ''' </summary>
    Private Sub MultipleSoundex()
        Dim o As IO.StreamReader = IO.File.OpenText("Preferiti.ini")
        Dim Soundex As String
        Dim str As String = o.ReadToEnd()
        o.Close()

        Dim Dizionari As String() = str.Split("#")
        Dim Pagina As String = "<html><meta http-equiv='content-type' content='text/html; charset=UTF-8'><body bgcolor='#FFF4BF' background='world.jpg' alink=blue vlink=blue>"
        Pagina = Pagina & "<div align=right><a href='help-me.htm'><font size=2>Help Me</font></a></div><h3>Results:</h3>"
        Dim FoundSoundex As Boolean

        For i As Integer = 0 To Dizionari.GetUpperBound(0)
            Traduci.CaricaDizionario("dizionari\" + Dizionari(i))
            Soundex = Traduci.Soundex(SearchTextBox.Text)
            If Soundex <> Nothing Then
                Dim Simili() As String = Soundex.Split(",")
                Soundex = "<a href='Result.htm?" & Simili(0) & "'>" & Simili(0) & "</a>"
                For j As Integer = 1 To Simili.GetUpperBound(0) Step 1
                    Simili(j) = Simili(j).Trim(" ")
                    Soundex = Soundex & ", " & "<a href='Result.htm?" & Simili(j) & "'>" & Simili(j) & "</a>"
                Next
                Dim Bandiere() As String
                ' Same flag-name trimming as in AvviaTraduzione: "English (uk)" becomes "English".
                Bandiere = Dizionari(i).Split("-")
                If Bandiere(0).IndexOf("(") > 0 Then Bandiere(0) = Bandiere(0).Remove(Bandiere(0).IndexOf("(") - 1, Bandiere(0).Length + 1 - Bandiere(0).IndexOf("("))

                If Bandiere.GetUpperBound(0) = 1 Then
                    If Bandiere(1).IndexOf("(") > 0 Then Bandiere(1) = Bandiere(1).Remove(Bandiere(1).IndexOf("(") - 1, Bandiere(1).Length + 1 - Bandiere(1).IndexOf("("))
                    Pagina = Pagina & "<img src='flags\" + Bandiere(0) + ".gif' height='18' width='27' align='middle'> - <img src='flags\" & Bandiere(1) + ".gif' height='18' width='27' align='middle'> <b>" & Dizionari(i) & "<br>" & System.Environment.NewLine & "Similar words: </b>" & Soundex & " <hr> " & System.Environment.NewLine
                    FoundSoundex = True
                Else
                    Pagina = Pagina & "<img src='flags\" + Bandiere(0) + ".gif' height='18' width='27' align='middle'>" & "<b>" & Dizionari(i) & "<br>" & System.Environment.NewLine & "Similar words: </b>" & Soundex & "<hr>" & System.Environment.NewLine
                    FoundSoundex = True
                End If
            End If
        Next
        Pagina = Pagina & "<a href='http://www.dict.org/bin/Dict?Form=Dict1&Query=" & SearchTextBox.Text & "&Strategy=*&Database=trans'>More Results (dict.org)</a><br><br><center><font size=2><a href='http://www.lexicon-home.example' target='miosito'>Provided by Luca Bianchi</a></font></center><br><br>"

        ' Overwrites Result.htm, replacing the page that held the link.
        Dim w As New IO.StreamWriter("Result.htm", False, New System.Text.UTF8Encoding)
        w.Write(Pagina)
        w.Close()
        ResultBrowser.Navigate("file://" + Application.StartupPath + "\Result.htm")
    End Sub

    Private Sub ResultBrowser_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles ResultBrowser.Navigating
        Dim Url As String = Convert.ToString(e.Url)
        ' When the URL contains two consecutive Chr(1) characters, only the text before the first
        ' Chr(1) is kept.
        If Url.IndexOf(Chr(1) + Chr(1)) <> -1 Then Url = Url.Split(Chr(1))(0)

        ' Result links arrive with the '?' encoded as %3F. MultipleSoundex links also contain that
        ' text, so they are excluded here and handled by the last branch.
        If (Url.IndexOf("Result.htm%3F") <> -1 And Url.IndexOf("MultipleSoundex") = -1) Then

            ' Cancelled so the browser does not load the link itself. The word after the last %3F
            ' becomes the new search: "…Result.htm%3Fdimora" gives "dimora". Only %20 is decoded;
            ' any other escape stays as is.
            e.Cancel = True
            Url = Url.Replace("%20", " ")
            Url = Url.Remove(0, Url.LastIndexOf("%3F") + 3)
            Url = Url.Trim
            SearchTextBox.Text = Url
            AvviaTraduzione()

        ElseIf (Url.IndexOf("dict.org") <> -1) Then
            e.Cancel = True
            ' Appends rather than overwrites, so the external results appear under the current
            ' page.
            Dim w As New IO.StreamWriter("Result.htm", True, New System.Text.UTF8Encoding)
            w.Write(DictOrg(Url).Replace("/bin/Dict", "http://www.dict.org/bin/Dict"))
            w.Close()
            ' The "#fine" fragment targets an anchor of that name. Refresh forces the browser to
            ' reread the changed file.
            ResultBrowser.Navigate("file://" + Application.StartupPath + "\Result.htm" + "#fine")
            ResultBrowser.Refresh()

        ElseIf (Url.IndexOf("MultipleSoundex") <> -1) Then
            ' Stops the browser before MultipleSoundex rewrites Result.htm and navigates again.
            e.Cancel = True
            ResultBrowser.Stop()
            Call MultipleSoundex()
        End If
    End Sub

    Private Sub SelectFavouritesMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectFavouritesMenuItem.Click
        Dim o As New Opzioni
        o.Show()
    End Sub

    Private Sub ExitMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click
        Me.Close()

    End Sub



End Class
