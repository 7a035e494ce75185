Partial Class Form1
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
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DictionaryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FavouriteCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents UpdateLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents TranslateButton As System.Windows.Forms.Button
    Friend WithEvents PatentPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ResultBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents AppMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectFavouritesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.SearchTextBox = New System.Windows.Forms.TextBox
        Me.DictionaryComboBox = New System.Windows.Forms.ComboBox
        Me.FavouriteCheckBox = New System.Windows.Forms.CheckBox
        Me.UpdateLinkLabel = New System.Windows.Forms.LinkLabel
        Me.TranslateButton = New System.Windows.Forms.Button
        Me.PatentPictureBox = New System.Windows.Forms.PictureBox
        Me.ResultBrowser = New System.Windows.Forms.WebBrowser
        Me.AppMenuStrip = New System.Windows.Forms.MenuStrip
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectFavouritesMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FileMenuSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.PatentPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AppMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchTextBox.Location = New System.Drawing.Point(8, 78)
        Me.SearchTextBox.Name = "SearchTextBox"
        Me.SearchTextBox.Size = New System.Drawing.Size(352, 21)
        Me.SearchTextBox.TabIndex = 0
        '
        'DictionaryComboBox
        '
        Me.DictionaryComboBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DictionaryComboBox.Enabled = False
        Me.DictionaryComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DictionaryComboBox.Location = New System.Drawing.Point(8, 46)
        Me.DictionaryComboBox.Name = "DictionaryComboBox"
        Me.DictionaryComboBox.Size = New System.Drawing.Size(248, 24)
        Me.DictionaryComboBox.TabIndex = 2
        Me.DictionaryComboBox.Text = "Select Dictionary"
        '
        'FavouriteCheckBox
        '
        Me.FavouriteCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FavouriteCheckBox.Checked = True
        Me.FavouriteCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FavouriteCheckBox.Location = New System.Drawing.Point(264, 46)
        Me.FavouriteCheckBox.Name = "FavouriteCheckBox"
        Me.FavouriteCheckBox.Size = New System.Drawing.Size(168, 24)
        Me.FavouriteCheckBox.TabIndex = 3
        Me.FavouriteCheckBox.Text = "Search on favourite dict."
        '
        'UpdateLinkLabel
        '
        Me.UpdateLinkLabel.AutoSize = True
        Me.UpdateLinkLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UpdateLinkLabel.Location = New System.Drawing.Point(85, 24)
        Me.UpdateLinkLabel.Name = "UpdateLinkLabel"
        Me.UpdateLinkLabel.Size = New System.Drawing.Size(171, 13)
        Me.UpdateLinkLabel.TabIndex = 15
        Me.UpdateLinkLabel.TabStop = True
        Me.UpdateLinkLabel.Text = "FreeTranslator by Luca Bianchi"
        Me.UpdateLinkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TranslateButton
        '
        Me.TranslateButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TranslateButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.TranslateButton.Location = New System.Drawing.Point(368, 78)
        Me.TranslateButton.Name = "TranslateButton"
        Me.TranslateButton.Size = New System.Drawing.Size(64, 21)
        Me.TranslateButton.TabIndex = 1
        Me.TranslateButton.Text = "Translate"
        '
        'PatentPictureBox
        '
        Me.PatentPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PatentPictureBox.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PatentPictureBox.Location = New System.Drawing.Point(352, 24)
        Me.PatentPictureBox.Name = "PatentPictureBox"
        Me.PatentPictureBox.Size = New System.Drawing.Size(80, 16)
        Me.PatentPictureBox.TabIndex = 17
        Me.PatentPictureBox.TabStop = False
        '
        'ResultBrowser
        '
        Me.ResultBrowser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultBrowser.Location = New System.Drawing.Point(8, 105)
        Me.ResultBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.ResultBrowser.Name = "ResultBrowser"
        Me.ResultBrowser.Size = New System.Drawing.Size(424, 353)
        Me.ResultBrowser.TabIndex = 18
        '
        'AppMenuStrip
        '
        Me.AppMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem})
        Me.AppMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.AppMenuStrip.Name = "AppMenuStrip"
        Me.AppMenuStrip.Size = New System.Drawing.Size(440, 24)
        Me.AppMenuStrip.TabIndex = 19
        Me.AppMenuStrip.Text = "MenuStrip1"
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectFavouritesMenuItem, Me.FileMenuSeparator, Me.ExitMenuItem})
        Me.FileMenuItem.Name = "FileMenuItem"
        Me.FileMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileMenuItem.Text = "File"
        '
        'SelectFavouritesMenuItem
        '
        Me.SelectFavouritesMenuItem.Name = "SelectFavouritesMenuItem"
        Me.SelectFavouritesMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.SelectFavouritesMenuItem.Text = "Select Favourite Dictionaries"
        '
        'FileMenuSeparator
        '
        Me.FileMenuSeparator.Name = "FileMenuSeparator"
        Me.FileMenuSeparator.Size = New System.Drawing.Size(207, 6)
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = "ExitMenuItem"
        Me.ExitMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.ExitMenuItem.Text = "Exit"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(440, 470)
        Me.Controls.Add(Me.ResultBrowser)
        Me.Controls.Add(Me.PatentPictureBox)
        Me.Controls.Add(Me.TranslateButton)
        Me.Controls.Add(Me.UpdateLinkLabel)
        Me.Controls.Add(Me.FavouriteCheckBox)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.DictionaryComboBox)
        Me.Controls.Add(Me.AppMenuStrip)
        Me.MainMenuStrip = Me.AppMenuStrip
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FreeTranslator by Luca Bianchi"
        CType(Me.PatentPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AppMenuStrip.ResumeLayout(False)
        Me.AppMenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
