' Lets the user pick favourite dictionaries: on load it lists every file in the dizionari folder,
' sorted by name, and ticks those named in Preferiti.ini, whose names are separated by '#'. Any
' selection, key or mouse change rewrites that file from the currently checked items, so the file
' follows the list.
Imports System.IO

Public Class Opzioni

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Opzioni_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Lettore As StreamReader = File.OpenText("Preferiti.ini")

        Dim LettoreContenuto As String = Lettore.ReadToEnd
        Lettore.Close()

        Dim preferiti() As String = LettoreContenuto.Split("#"c)

        Dim DirDizionari As New DirectoryInfo("dizionari\")
        Dim FileDizionari() As FileInfo = DirDizionari.GetFiles()
        Dim I As Integer
        Dim Files() As String
        For I = 0 To FileDizionari.GetUpperBound(0)
            ' Names are stored from index 1, leaving index 0 unset; the loop below reads them back
            ' with the same I + 1 offset.
            ReDim Preserve Files(I + 1)
            Files(I + 1) = FileDizionari(I).Name
        Next

        SortStrings(Files)
        For I = 0 To FileDizionari.GetUpperBound(0)
            DictionaryList.Items.Add(Files(I + 1))
            Dim X As Integer
            For X = 0 To preferiti.GetUpperBound(0)
                If preferiti(X) = Files(I + 1) Then
                    DictionaryList.SetItemChecked(DictionaryList.Items.Count - 1, True)
                End If
            Next

        Next
    End Sub

    Private Sub DictionaryList_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles DictionaryList.SelectedIndexChanged, DictionaryList.KeyUp, DictionaryList.MouseUp
        Dim I As Integer
        Dim Preferiti As String
        For I = 0 To DictionaryList.Items.Count - 1
            If DictionaryList.GetItemCheckState(I) = CheckState.Checked Then
                Preferiti = Preferiti & DictionaryList.Items.Item(I) & "#"
            End If
        Next
        If IsNothing(Preferiti) = False Then

            ' Drops the trailing '#'; e.g. checked "a" and "b" build "a#b#", saved as "a#b". With
            ' nothing checked the string stays Nothing and the file is overwritten empty.
            Preferiti = Preferiti.Remove(Preferiti.Length - 1, 1)
        End If
        Dim Scrittore As New StreamWriter("Preferiti.ini", False)
        Scrittore.Write(Preferiti)
        Scrittore.Close()
    End Sub
End Class
