''' <summary>
''' Small draggable window, placed near the top-right of the screen, that hands work to the shared
''' main window: pressing Enter in its text box copies the text into the main window's search box,
''' starts a translation there and closes itself. Right-clicking opens a context menu whose items
''' either restore the main window or, after confirmation, close both windows. Mouse-down records
''' the grab point that mouse-move uses to drag the form.
''' </summary>
Public Class Form2
    ''' <summary>
    ''' Cursor position, in form coordinates, at the last mouse-down; subtracted on each move so the
    ''' grabbed point stays under the pointer.
    ''' </summary>
    Private X As Long
    Private Y As Long

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub InputTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles InputTextBox.KeyPress
        ' Empty input is ignored, so the form stays open until a non-empty word is submitted.
        If e.KeyChar = vbCr And InputTextBox.Text.Length > 0 Then
            MainWindow.Visible = True
            MainWindow.WindowState = FormWindowState.Normal
            MainWindow.SearchTextBox.Text = Me.InputTextBox.Text
            MainWindow.AvviaTraduzione()
            Me.Close()
        End If
    End Sub

    Private Sub Form2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Top = Me.Top + e.Y - Y
            Me.Left = Me.Left + e.X - X
        End If
    End Sub

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 100
        ' Aligns the right edge of the form with the right edge of the primary screen's working
        ' area.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
        Me.Visible = True
    End Sub

    Private Sub Form2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim xy As New Point(e.X, e.Y)
            TrayContextMenu.Show(Me, xy)
        End If
    End Sub

    Private Sub OpenMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenMenuItem.Click
        MainWindow.Visible = True
        MainWindow.WindowState = FormWindowState.Normal
        Me.Close()
    End Sub

    Private Sub QuitMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitMenuItem.Click
        Dim Risposta As DialogResult = MessageBox.Show("Really Quit?", "Quitting FreeTranslator", MessageBoxButtons.YesNo)
        If Risposta = Windows.Forms.DialogResult.Yes Then
            ' Closing the form passed to Application.Run ends the application's message loop.
            MainWindow.Close()
            Me.Close()
        End If
    End Sub

    Private Sub Form2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        X = e.X
        Y = e.Y
    End Sub

    Private Sub TrayContextMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrayContextMenu.Popup

    End Sub
End Class
