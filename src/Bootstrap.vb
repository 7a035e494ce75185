''' <summary>
''' Starts the program with visual styles and one shared main window, which other forms reach
''' through the public field; it also offers an in-place bubble sort for string arrays that repeats
''' passes until one makes no swap.
''' </summary>
Module Bootstrap
    Public MainWindow As New Form1

    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(MainWindow)
    End Sub

    Public Sub SortStrings(ByVal anArray() As String)
        SortRange(anArray, 0, anArray.Length - 1)
    End Sub

    Public Sub SortRange(ByVal anArray() As String, ByVal lowIndex As Integer, ByVal highIndex As Integer)
        Dim i As Integer
        Dim swapped As Boolean
        Dim count As Integer
        Dim done As Integer

        swapped = True
        count = (highIndex - lowIndex) + 1
        done = 1

        While swapped
            swapped = False
            For i = lowIndex To lowIndex + count - done - 1
                If anArray(i) > anArray(i + 1) Then
                    ' SwapStrings always returns True, so any swap forces another pass; e.g.
                    ' {"b","a"} is swapped in pass one and found sorted in pass two.
                    swapped = SwapStrings(anArray(i), anArray(i + 1))
                End If
            Next
        End While


    End Sub


    Public Function SwapStrings(ByRef Val1 As String, ByRef Val2 As String) As Boolean
        Dim temp As String
        temp = Val1
        Val1 = Val2
        Val2 = temp
        Return True
    End Function

End Module
