Partial Public Class Form2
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
    Friend WithEvents InputTextBox As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.InputTextBox = New System.Windows.Forms.TextBox
        Me.TrayContextMenu = New System.Windows.Forms.ContextMenu
        Me.OpenMenuItem = New System.Windows.Forms.MenuItem
        Me.QuitMenuItem = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'InputTextBox
        '
        Me.InputTextBox.Location = New System.Drawing.Point(6, 4)
        Me.InputTextBox.Name = "InputTextBox"
        Me.InputTextBox.Size = New System.Drawing.Size(136, 20)
        Me.InputTextBox.TabIndex = 0
        Me.InputTextBox.Text = ""
        '
        'TrayContextMenu
        '
        Me.TrayContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.OpenMenuItem, Me.QuitMenuItem})
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Index = 0
        Me.OpenMenuItem.Text = "Open FreeTranslator"
        '
        'QuitMenuItem
        '
        Me.QuitMenuItem.Index = 1
        Me.QuitMenuItem.Text = "Quit FreeTranslator"
        '
        'Form2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(152, 32)
        Me.Controls.Add(Me.InputTextBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(152, 32)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(152, 32)
        Me.Name = "Form2"
        Me.Opacity = 0.8
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OpenMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents QuitMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents TrayContextMenu As System.Windows.Forms.ContextMenu
End Class
