''' <summary>
''' Starts the application by running the main form with visual styles, and provides an in-place
''' bubble sort for string arrays. bubbleSort sorts a whole array through bubbleSortTot, which
''' repeats passes over a range until a pass makes no exchange. Each exchange goes through swap,
''' which trades two array elements by reference.
''' </summary>
Module Inizio
    ' Creiamo l'oggetto da utilizzare per accedere alla
    ' form principale
    Public frmMain As New Form1
    Public PathDiv As Char

    Sub Main()
        ' Carichiamo la form principale
        Application.EnableVisualStyles()
        Application.Run(frmMain)

    End Sub

    Sub bubbleSort(ByVal a() As String)
        bubbleSortTot(a, 0, a.Length - 1)
    End Sub

    Sub bubbleSortTot(ByVal a() As String, ByVal intLoIndex As Integer, ByVal intHiIndex As Integer)
        Dim intOuterIndex As Integer
        Dim intInnerIndex As Integer

        Dim intCountItems As Integer
        Dim blnSwaps As Boolean = True

        intCountItems = intHiIndex - intLoIndex + 1

        intOuterIndex = 1
        ' Passes repeat until one makes no exchange; e.g. {"c","a","b"} becomes {"a","c","b"},
        ' then {"a","b","c"}, and a second pass with no swap ends the loop.
        While blnSwaps
            blnSwaps = False
            For intInnerIndex = intLoIndex To intLoIndex + intCountItems - intOuterIndex - 1
                If a(intInnerIndex) > a(intInnerIndex + 1) Then
                    blnSwaps = swap(a(intInnerIndex), a(intInnerIndex + 1))
                End If

            Next

        End While
    End Sub

    Function swap(ByRef strOne As String, ByRef strTwo As String) As Boolean
        Dim strTemp As String
        strTemp = strOne
        strOne = strTwo
        strTwo = strTemp
        swap = True

    End Function

End Module
