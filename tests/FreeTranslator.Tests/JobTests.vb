Imports System.Reflection

' The jobs of the main window as Bootstrap starts it. A click on a result page's link is raised
' as ResultBrowser's Navigating event with the URL that a browser gives for it.
Public Class JobTests
    ''' <summary>
    ''' Taken from Bootstrap.MainWindow rather than made with New, so these tests act on the window
    ''' the program starts with, while tests that need a window of their own make a new Form1.
    ''' </summary>
    Private ReadOnly Finestra As Form1 = Bootstrap.MainWindow

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts with the window shown and the
    ''' favourites mode ticked; the tests that untick it tick it again in Finally.
    ''' </summary>
    Public Sub New()
        Finestra.Show()
        Finestra.FavouriteCheckBox.Checked = True
    End Sub

    ''' <summary>
    ''' The On... methods that raise a control's events are protected, so they are found by name
    ''' among the instance's non-public methods and invoked with the one EventArgs; the handlers
    ''' then run at once on this thread, as they would on real input.
    ''' </summary>
    Friend Shared Sub Solleva(ByVal Controllo As Object, ByVal Metodo As String, ByVal Argomenti As EventArgs)
        Controllo.GetType().GetMethod(Metodo, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Controllo, New Object() {Argomenti})
    End Sub

    ''' <summary>
    ''' An empty target frame and the URL stand for a plain click on a link inside the page.
    ''' </summary>
    Friend Shared Sub Clicca(ByVal Finestra As Form1, ByVal Url As String)
        Solleva(Finestra.ResultBrowser, "OnNavigating", New WebBrowserNavigatingEventArgs(New Uri(Url), ""))
    End Sub

    ''' <summary>
    ''' Each search writes its page to Result.htm in the working directory, so this file shows what
    ''' the last action produced.
    ''' </summary>
    Friend Shared Function Risultato() As String
        Return IO.File.ReadAllText("Result.htm")
    End Function

    ''' <summary>
    ''' For "world" this gives the file URL of Result.htm followed by "%3Fworld", with the question
    ''' mark escaped.
    ''' </summary>
    Private Shared Function Collegamento(ByVal Parola As String) As String
        Return New Uri(IO.Path.GetFullPath("Result.htm")).AbsoluteUri & "%3F" & Parola
    End Function

    <Fact>
    Public Sub EnterTranslatesInEveryFavouriteDictionary()
        Finestra.SearchTextBox.Text = "house"
        ' Chr(13) is Enter; with favourites ticked, the word is looked up in each favourite
        ' dictionary, which here are English-French (basic) and English-Italian.
        Solleva(Finestra.SearchTextBox, "OnKeyPress", New KeyPressEventArgs(Chr(13)))
        Dim Pagina As String = Risultato()
        Assert.Contains("<img src='flags\English.gif' height='18' width='27' align='middle'> - <img src='flags\Italian.gif' height='18' width='27' align='middle'> <b>English-Italian<br>", Pagina)
        Assert.Contains("house: </b><font color=blue> <a href='Result.htm?casa'>casa</a>, <a href='Result.htm?abitazione'>abitazione</a>", Pagina)
        Assert.Contains("<img src='flags\French.gif' height='18' width='27' align='middle'> <b>English-French (basic)<br>", Pagina)
        ' The Soundex link is a page link whose word is the MultipleSoundex keyword.
        Assert.Contains("<a href='Result.htm?MultipleSoundex'>Soundex</a>", Pagina)
        ' The dict.org link carries the searched word as its Query parameter.
        Assert.Contains("<a href='http://www.dict.org/bin/Dict?Form=Dict1&Query=house&Strategy=*&Database=trans'>", Pagina)

        Finestra.SearchTextBox.Text = "casa"
        Finestra.TranslateButton.PerformClick()
        ' Neither favourite dictionary has "casa" as a source word, so the page reports that no
        ' words were found.
        Assert.Contains("background='world.jpg'>No words found.<br><br>", Risultato())
    End Sub

    <Fact>
    Public Sub OneDictionaryGivesTranslationOrNoneWithSimilarWords()
        ' Unticking favourites enables the combo box for one dictionary; Finally ticks it again
        ' for the later tests.
        Finestra.FavouriteCheckBox.Checked = False
        Try
            Assert.True(Finestra.DictionaryComboBox.Enabled)
            Finestra.DictionaryComboBox.SelectedItem = "Italian-English"
            Finestra.SearchTextBox.Text = "casa"
            Finestra.TranslateButton.PerformClick()
            ' The similar words for "casa" include "casa" itself and "cosa".
            Assert.Contains("casa: </b><font color=blue> <a href='Result.htm?house'>house</a>, <a href='Result.htm?home'>home</a></font><br><br>" & Environment.NewLine &
                            "Similar words: <a href='Result.htm?casa'>casa</a>, <a href='Result.htm?cosa'>cosa</a><hr>", Risultato())

            Finestra.SearchTextBox.Text = "cesa"
            Finestra.TranslateButton.PerformClick()
            ' A word missing from the dictionary still gets a list of similar words.
            Assert.Contains("No words found.<br><br>Similar words: <a href='Result.htm?casa'>casa</a>", Risultato())

            Finestra.FavouriteCheckBox.Checked = True
            Finestra.TranslateButton.PerformClick()
            Finestra.FavouriteCheckBox.Checked = False
            Finestra.SearchTextBox.Text = "casa"
            Finestra.TranslateButton.PerformClick()
            ' A search in favourites mode between two single-dictionary searches leaves
            ' Italian-English as the chosen dictionary.
            Assert.Contains("<b>Italian-English<br>" & Environment.NewLine & "casa: </b><font color=blue> <a href='Result.htm?house'>house</a>", Risultato())
        Finally
            Finestra.FavouriteCheckBox.Checked = True
        End Try
    End Sub

    <Fact>
    Public Sub ResultLinkLooksTheWordUp()
        Finestra.SearchTextBox.Text = "casa"
        ' The word in the link replaces "casa" in the search box, and the page translates that
        ' word.
        Clicca(Finestra, Collegamento("world"))
        Assert.Equal("world", Finestra.SearchTextBox.Text)
        Assert.Contains("world: </b><font color=blue> <a href='Result.htm?mondo'>mondo</a>", Risultato())
    End Sub

    <Fact>
    Public Sub SoundexLinkListsSimilarWordsOfEachFavourite()
        Finestra.SearchTextBox.Text = "hause"
        ' "hause" has no translation; the MultipleSoundex link takes the search box text and lists
        ' similar words from each favourite dictionary.
        Clicca(Finestra, Collegamento("MultipleSoundex"))
        Dim Pagina As String = Risultato()
        Assert.Contains("<b>English-Italian<br>" & Environment.NewLine & "Similar words: </b><a href='Result.htm?hose'>hose</a>, <a href='Result.htm?house'>house</a>", Pagina)
        Assert.Contains("<b>English-French (basic)<br>" & Environment.NewLine & "Similar words: </b><a href='Result.htm?hose'>hose</a>", Pagina)
    End Sub

    <Fact>
    Public Sub FavouritesWindowTicksFavouritesAndRewritesPreferiti()
        ' Preferiti.ini is saved here and written back in Finally, so the ticks changed below
        ' don't carry into other tests.
        Dim Salvati As String = IO.File.ReadAllText("Preferiti.ini")
        Finestra.SelectFavouritesMenuItem.PerformClick()
        ' Last() takes the options window that the menu item just opened.
        Dim Scelta As Opzioni = Application.OpenForms.OfType(Of Opzioni).Last()
        Try
            Assert.Equal(New String() {"English-French (basic)", "English-Italian", "Italian-English"}, Scelta.DictionaryList.Items.Cast(Of String).ToArray())
            ' The ticked items match the favourites that Preferiti.ini holds, with the names
            ' joined by '#'.
            Assert.Equal(New String() {"English-French (basic)", "English-Italian"}, Scelta.DictionaryList.CheckedItems.Cast(Of String).ToArray())
            Scelta.DictionaryList.SetItemChecked(2, True)
            ' The file is checked after a tick followed by a selection of that item, as one mouse
            ' click does both.
            Scelta.DictionaryList.SelectedIndex = 2
            Assert.Equal("English-French (basic)#English-Italian#Italian-English", IO.File.ReadAllText("Preferiti.ini"))
            Scelta.DictionaryList.SetItemChecked(0, False)
            Scelta.DictionaryList.SelectedIndex = 0
            Assert.Equal("English-Italian#Italian-English", IO.File.ReadAllText("Preferiti.ini"))
            ' Down, press and up of the space key on the selected first item tick it again, and
            ' the file lists all three dictionaries once more.
            Solleva(Scelta.DictionaryList, "OnKeyDown", New KeyEventArgs(Keys.Space))
            Solleva(Scelta.DictionaryList, "OnKeyPress", New KeyPressEventArgs(" "c))
            Solleva(Scelta.DictionaryList, "OnKeyUp", New KeyEventArgs(Keys.Space))
            Assert.Equal("English-French (basic)#English-Italian#Italian-English", IO.File.ReadAllText("Preferiti.ini"))
        Finally
            Scelta.Close()
            IO.File.WriteAllText("Preferiti.ini", Salvati)
        End Try
    End Sub

    <Fact>
    Public Sub MinimisingShowsQuickSearchWhoseEnterOrMenuBringsTheMainWindowBack()
        ' Mono keeps a window minimised from code minimised once shown again: a window of its own.
        Dim Minimizzata As New Form1
        Minimizzata.Show()
        Minimizzata.WindowState = FormWindowState.Minimized
        ' Minimising hides the window through messages, so they are pumped for at most five
        ' seconds before checking that it was hidden.
        Dim Fine As DateTime = DateTime.Now.AddSeconds(5)
        While Minimizzata.Visible AndAlso DateTime.Now < Fine
            Application.DoEvents()
        End While
        Assert.False(Minimizzata.Visible)
        ' ToArray copies the list first, because closing a form changes Application.OpenForms
        ' while it is being walked.
        For Each Rapida As Form2 In Application.OpenForms.OfType(Of Form2).ToArray()
            Rapida.Close()
        Next

        ' The main window is hidden so that the quick search can be seen bringing it back.
        Finestra.Visible = False
        Dim Parola As New Form2
        Parola.Show()
        Parola.InputTextBox.Text = "world"
        Solleva(Parola.InputTextBox, "OnKeyPress", New KeyPressEventArgs(vbCr))
        Assert.True(Finestra.Visible)
        Assert.Contains("world: </b><font color=blue> <a href='Result.htm?mondo'>mondo</a>", Risultato())
        ' After bringing the main window back, the quick search window is closed and disposed.
        Assert.True(Parola.IsDisposed)

        Finestra.Visible = False
        Dim Menu As New Form2
        Menu.Show()
        Menu.OpenMenuItem.PerformClick()
        Assert.True(Finestra.Visible)
        Assert.True(Menu.IsDisposed)
    End Sub

    <Fact>
    Public Sub DataClassRunsCommandsAndItsAdapterFillsTheRows()
        Dim Dati As New clsDati
        ' A file named by a new GUID in the temp folder gives each run an empty database.
        Dati.ConnectionString = "Data Source=" & IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".db")
        Dati.ExecuteNonQuery("CREATE TABLE Parole (Numero INTEGER PRIMARY KEY)")
        Dati.ExecuteNonQuery("INSERT INTO Parole DEFAULT VALUES")
        Dati.ExecuteNonQuery("INSERT INTO Parole DEFAULT VALUES")
        Dim Tabella As New Data.DataTable
        Dati.ExecuteQuery("SELECT Numero FROM Parole").Fill(Tabella)
        ' The assertion expects the two rows added with DEFAULT VALUES to get keys 1 and 2; each
        ' value is read as an Object, so CLng turns it into a Long.
        Assert.Equal(New Long() {1, 2}, Tabella.Rows.Cast(Of Data.DataRow).Select(Function(Riga) CLng(Riga(0))).ToArray())
    End Sub

End Class
