''' <summary>
''' Checks that a new Form1 on start lists the dictionaries sorted, writes the welcome page and
''' answers Exit by closing, and that the sort helpers order strings. The closing handler cancels
''' the close so the window can be hidden afterwards.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartListsDictionariesSortedWritesWelcomePageAndExitCloses()
        Dim Finestra As New Form1
        Finestra.Show()
        Assert.Equal(New Object() {"English-French (basic)", "English-Italian", "Italian-English"}, Finestra.DictionaryComboBox.Items.Cast(Of Object).ToArray())
        Assert.Contains("<h3>FreeTranslator</h3>", IO.File.ReadAllText("Result.htm"))
        Assert.Equal("FreeTranslator by Luca Bianchi", Finestra.UpdateLinkLabel.Text)
        Dim Chiusura As Boolean = False
        AddHandler Finestra.FormClosing, Sub(Mittente, Evento)
                                             Chiusura = True
                                             Evento.Cancel = True
                                         End Sub
        Finestra.ExitMenuItem.PerformClick()
        Assert.True(Chiusura)
        Finestra.Hide()
    End Sub

    <Fact>
    Public Sub SortStringsKeepsTheEmptyFirstSlotFirstAndSortRangeSortsOnlyItsRange()
        Dim Nomi() As String = {Nothing, "b", "c", "a"}
        ' A Nothing in the first slot stays first while the rest is sorted.
        Bootstrap.SortStrings(Nomi)
        Assert.Equal(New String() {Nothing, "a", "b", "c"}, Nomi)
        Dim Parte() As String = {"d", "c", "b", "a"}
        ' From {"d","c","b","a"}, sorting indices 1 to 3 gives {"d","a","b","c"}, and
        ' bubbleSortTot is held to the same result.
        Bootstrap.SortRange(Parte, 1, 3)
        Assert.Equal(New String() {"d", "a", "b", "c"}, Parte)
        Parte = New String() {"d", "c", "b", "a"}
        Inizio.bubbleSortTot(Parte, 1, 3)
        Assert.Equal(New String() {"d", "a", "b", "c"}, Parte)
    End Sub

End Class
