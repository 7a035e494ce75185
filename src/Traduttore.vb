' Loads a DES-encrypted dictionary into two parallel arrays of words and translations, then
' answers lookups by binary search and suggests similar words by comparing four-character phonetic
' codes. CaricaDizionario must run before Traduci or Soundex, since both read the arrays it fills;
' the search relies on the words already being in ascending order in the file, as nothing here
' sorts them.
Imports System.Security.Cryptography
Imports System.IO

Public Class Traduttore
    Structure CercaTrova
        Dim ParolaDaCercare As String
        Dim Traduzione As String
    End Structure

    ''' <summary>
    ''' Decrypts the whole file into text; DES needs an 8-byte key and IV, so the password must be
    ''' eight ASCII characters, and it serves as both.
    ''' </summary>
    Private Function Decripta(ByVal NomeFile As String, ByVal Password As String) As String
        Dim Codifica As New DESCryptoServiceProvider
        Codifica.Key = Text.Encoding.ASCII.GetBytes(Password)
        Codifica.IV = Text.Encoding.ASCII.GetBytes(Password)

        Dim CampoLettura As New FileStream(NomeFile, FileMode.Open, FileAccess.Read)
        Dim Decrittatore As ICryptoTransform = Codifica.CreateDecryptor
        Dim FlussoCr As CryptoStream = New CryptoStream(CampoLettura, Decrittatore, CryptoStreamMode.Read)
        Dim Lettore As New StreamReader(FlussoCr)
        Dim TestoDec As String = Lettore.ReadToEnd
        CampoLettura.Close()
        Lettore.Close()
        Return TestoDec
    End Function

    Private Dicciona As CercaTrova
    Public Sub CaricaDizionario(ByVal NomeDizionario As String)
        Dim TestoDecriptato As String = Decripta(NomeDizionario, "Dizionar") 'Testo Decriptato come Stringa
        ' After tabs become line feeds, each word and its translation sit on alternate lines, so
        ' even indexes hold words and odd indexes translations.
        TestoDecriptato = TestoDecriptato.Replace(vbTab, vbLf) 'Sostituisce tutti i Vbtab con i VbLf(Newline)
        Dim LineeSplit() As String = TestoDecriptato.Split(vbLf) 'Crea una lista con tutte le linee dentro
        ReDim DizioCercaParola(CInt(LineeSplit.Length / 2 - 1)) 'Questa inizializza l'array dizioCercaparola 
        ReDim DizioTraduz(CInt(LineeSplit.Length / 2 - 1)) 'Questa ridimensiona con lo stesso N° di campi dell'array precedente 'VBTab= Chr(9) = vbTab 
        Dim Conta As Integer = 0
        Dim C As Integer
        ' Pairs element C with C + 1; an unpaired last element, such as the empty one after a
        ' final line feed, is not stored. E.g. "cane", tab, "dog", line feed, "gatto", tab, "cat"
        ' splits into four lines and fills two entries.
        For C = 0 To LineeSplit.GetUpperBound(0) - 1 Step 2
            DizioCercaParola(Conta) = LineeSplit(C).ToLower
            DizioTraduz(Conta) = LineeSplit(C + 1)
            Conta = Conta + 1
        Next
    End Sub

    Private DizioCercaParola() As String
    Private DizioTraduz() As String
    Public Function Traduci(ByVal ParolaDaCercare As String) As String
        ParolaDaCercare = ParolaDaCercare.ToLower
        Dim Indice As Long = FastBinarySearch(DizioCercaParola, ParolaDaCercare)
        If Indice = -1 Then
            Return "No words found."
        End If
        Return (DizioTraduz(Indice))
    End Function

    ''' <summary>
    ''' Needs arr sorted ascending; String.Compare ignoring case halves the range each step. E.g.
    ''' {"cane","gatto","topo"} searching "topo": center 1 is smaller, so lower becomes 2; center 2
    ''' matches and 2 is returned.
    ''' </summary>
    Public Function FastBinarySearch(ByVal arr As String(), ByVal search As String) As Long
        ' Return the index of the Name in Arr
        ' Return -1 if not found.
        Dim lower As Integer
        Dim upper As Integer
        Dim center As Integer
        Dim compare As Integer

        lower = arr.GetLowerBound(0)
        upper = arr.GetUpperBound(0)

        Do
            center = (lower + upper) \ 2
            compare = String.Compare(arr(center), search, True)
            If compare > 0 Then
                upper = center - 1
            ElseIf compare < 0 Then
                lower = center + 1
            Else
                upper = lower
                Return (center)
            End If
        Loop While lower <= upper
        Return (-1)

    End Function

    ''' <summary>
    ''' Scans every dictionary word and joins with ", " those whose Sound code equals the query's,
    ''' then strips the leading separator; words of two characters or fewer, or no match, give
    ''' Nothing. E.g. "robert" and "rupert" both code to R163.
    ''' </summary>
    Public Function Soundex(ByVal Word As String) As String
        If Word.Length > 2 Then
            Dim WordSoundex As String
            Dim CompSoundex As String
            Dim I As Integer
            WordSoundex = Sound(Word, 4)
            For I = 0 To DizioCercaParola.GetUpperBound(0)

                CompSoundex = Sound(DizioCercaParola(I), 4)
                If CompSoundex = WordSoundex Then
                    Soundex &= ", " & DizioCercaParola(I)
                End If

            Next
            If Soundex <> Nothing Then Soundex = Soundex.Remove(0, 2)
        Else
            Soundex = Nothing
        End If
    End Function

    ''' <summary>
    ''' Keeps the uppercased first letter, then maps each later letter to a digit, appending it only
    ''' when nonzero and different from the previous letter's code; vowels, H, W and Y give 0 yet
    ''' reset that code, so a digit repeated after them is appended again. Characters outside the
    ''' table keep the prior code and add nothing.
    ''' </summary>
    Private Function Sound(ByVal Word As String, ByVal Length As Integer) As String
        Dim Codice As String = ""
        Dim Size As Integer = Word.Length
        If Size > 1 Then
            Word = Word.ToUpper
            Dim SoundP As System.Text.StringBuilder
            Dim TheNext As Integer
            Dim CurrCode As Integer
            Dim LastCode As Integer
            Dim Massimo As Integer
            Dim wordArray() As Char = Word.ToCharArray
            ' SoundP contains the soundex value of word.
            LastCode = 0
            CurrCode = 0
            SoundP = New System.Text.StringBuilder
            SoundP.Length = 0

            ' store the first letter of word in SoundP
            SoundP.Append(wordArray(0))
            Massimo = Size - 1
            For TheNext = 1 To Massimo
                Select Case wordArray(TheNext)
                    Case "A", "E", "H", "I", "O", "U", "W", "Y"
                        CurrCode = 0
                    Case "B", "F", "P", "V"
                        CurrCode = 1
                    Case "C", "G", "J", "K", "Q", "S", "X", "Z"
                        CurrCode = 2
                    Case "D", "T"
                        CurrCode = 3
                    Case "L"
                        CurrCode = 4
                    Case "M", "N"
                        CurrCode = 5
                    Case "R"
                        CurrCode = 6
                End Select

                If CurrCode <> LastCode Then
                    If CurrCode <> 0 Then
                        SoundP.Append(CurrCode)
                    End If
                End If
                LastCode = CurrCode

                If SoundP.Length = Length Then Exit For
            Next

            Size = SoundP.Length

            ' Short codes are padded with zeros; e.g. "lee" yields only "L" and becomes "L000".
            If Size < Length Then SoundP.Append("0"c, (Length - Size))
            Codice = SoundP.ToString
        End If
        Return Codice
    End Function
End Class
