''' <summary>
''' Wraps SQLite access around a settable connection string, opening a new connection on each call
''' and closing it before returning. ExecuteQuery hands back a data adapter for reading, and
''' ExecuteNonQuery runs a statement with no result. Both report failures in a message box instead
''' of raising them.
''' </summary>
Public Class clsDati

    Private ConnString As String
    Private Cn As New System.Data.SQLite.SQLiteConnection

    Public Function App_Path() As String
        Return System.AppDomain.CurrentDomain.BaseDirectory
    End Function

    Public Property ConnectionString() As String
        Get
            Return ConnString
        End Get
        Set(ByVal Value As String)
            ConnString = Value
        End Set
    End Property

    Public Function ExecuteQuery(ByVal StringaSQL As String) As Data.SQLite.SQLiteDataAdapter

        ' The Finally closes the connection before the caller uses the adapter, and a later Fill
        ' reopens and closes it itself. On error the caller gets Nothing.
        Try
            Cn = New Data.SQLite.SQLiteConnection(ConnString)
            Cn.Open()
            Dim da As New Data.SQLite.SQLiteDataAdapter(StringaSQL, Cn)
            Return da
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Errore di accesso ai dati")
            Return Nothing
        Finally
            Cn.Close()
        End Try

    End Function

    Public Sub ExecuteNonQuery(ByVal StringaSQL As String)
        Try
            Cn = New Data.SQLite.SQLiteConnection(ConnString)
            Cn.Open()
            Dim sqlitecmd As Data.SQLite.SQLiteCommand = Cn.CreateCommand
            sqlitecmd.CommandText = StringaSQL
            sqlitecmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Errore di accesso ai dati")
        Finally
            Cn.Close()
        End Try

    End Sub

End Class
