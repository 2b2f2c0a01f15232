' A stand-in for OLE DB and the Access engine, which are not to be had here: Mono's OleDb throws
' NotImplementedException, and the Jet and ACE providers are Windows DLLs. It hands the work on to
' System.Data.SQLite, on the file that the connection string's Data Source names, so an .mdb or
' .accdb file is kept in SQLite's format. It holds only the members that Form1 calls.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable
        Friend ReadOnly Inner As SQLite.SQLiteConnection

        Public Sub New(ByVal connectionString As String)
            Inner = New SQLite.SQLiteConnection(connectionString)
        End Sub

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

        Public Function GetSchema(ByVal collectionName As String, ByVal restrictionValues As String()) As DataTable
            Return Inner.GetSchema(collectionName, restrictionValues)
        End Function
    End Class

    Public Class OleDbCommand
        Private ReadOnly Inner As SQLite.SQLiteCommand
        Public ReadOnly Property Connection As OleDbConnection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Me.Connection = connection
            Inner = New SQLite.SQLiteCommand(cmdText, connection.Inner)
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly Inner As SQLite.SQLiteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Inner = New SQLite.SQLiteDataAdapter(selectCommandText, selectConnection.Inner)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner.Fill(dataSet, srcTable)
        End Function
    End Class
End Namespace
