Partial Public Class Opzioni
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents DictionaryList As System.Windows.Forms.CheckedListBox
    Friend WithEvents FavouritesLabel As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.DictionaryList = New System.Windows.Forms.CheckedListBox
        Me.FavouritesLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'DictionaryList
        '
        Me.DictionaryList.CheckOnClick = True
        Me.DictionaryList.Location = New System.Drawing.Point(8, 24)
        Me.DictionaryList.Name = "DictionaryList"
        Me.DictionaryList.Size = New System.Drawing.Size(328, 139)
        Me.DictionaryList.TabIndex = 0
        '
        'FavouritesLabel
        '
        Me.FavouritesLabel.Location = New System.Drawing.Point(8, 8)
        Me.FavouritesLabel.Name = "FavouritesLabel"
        Me.FavouritesLabel.Size = New System.Drawing.Size(328, 16)
        Me.FavouritesLabel.TabIndex = 1
        Me.FavouritesLabel.Text = "Favourite Dictionaries List:"
        '
        'Opzioni
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(344, 173)
        Me.Controls.Add(Me.FavouritesLabel)
        Me.Controls.Add(Me.DictionaryList)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(352, 200)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(352, 200)
        Me.Name = "Opzioni"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.ResumeLayout(False)

    End Sub
End Class
