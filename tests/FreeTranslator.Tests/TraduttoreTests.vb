''' <summary>
''' Checks that Traduttore loads a dictionary and then translates words, finds them by binary search
''' and lists words that sound alike. The Maiuscole dictionary shows that words are lowered on
''' loading, so "HOUSE" still finds "casa".
''' </summary>
Public Class TraduttoreTests

    <Fact>
    Public Sub LoadingPairsEachWordWithItsTranslationAndLowersTheWords()
        Dim Dizionario As New Traduttore
        Dizionario.CaricaDizionario("Maiuscole")
        Assert.Equal("tubo", Dizionario.Traduci("hose"))
        Assert.Equal("casa", Dizionario.Traduci("HOUSE"))
        Assert.Equal("hose, house", Dizionario.Soundex("hause"))
    End Sub

    <Fact>
    Public Sub FastBinarySearchFindsFirstAndLastAndMissesAbsentWords()
        Dim Parole() As String = {"apple", "book", "bread", "cat", "dog"}
        Dim Dizionario As New Traduttore
        Assert.Equal(0L, Dizionario.FastBinarySearch(Parole, "apple"))
        ' The search ignores case, and it returns -1 both for a word that falls between entries
        ' and for one past the end.
        Assert.Equal(4L, Dizionario.FastBinarySearch(Parole, "DOG"))
        Assert.Equal(-1L, Dizionario.FastBinarySearch(Parole, "bead"))
        Assert.Equal(-1L, Dizionario.FastBinarySearch(Parole, "zebra"))
    End Sub

    <Fact>
    Public Sub SoundexListsWordsSharingTheCodeUpToTheLastAndNoneForShortWords()
        Dim Dizionario As New Traduttore
        Dizionario.CaricaDizionario("dizionari\English-Italian")
        Assert.Equal("world", Dizionario.Soundex("wurld"))
        Assert.Null(Dizionario.Soundex("zzzz"))
        ' A two-letter word gets Nothing, not a list.
        Assert.Null(Dizionario.Soundex("so"))
    End Sub

End Class
