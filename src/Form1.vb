Imports System.Data.SqlClient
Imports System
Imports System.io
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SQLite


Public Class Form1


    ''' <summary>
    ''' Only shows the dialog; the chosen path is picked up in OpenFileDialog1_FileOk, which fires
    ''' when the user confirms a file.
    ''' </summary>
    Private Sub btn_database_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_database.Click
        OpenFileDialog1.ShowDialog()
    End Sub

    Private Sub btn_select_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_select.Click
        fill_dataview()
    End Sub

    ''' <summary>
    ''' Lists the tables of the selected database file in the grid, choosing the provider from the
    ''' path's ending the same way the update and select code does.
    ''' </summary>
    Private Sub btn_tables_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_tables.Click

        ' Any path not matched by the checks below, such as an .accdb file, keeps this ACE OLE DB
        ' connection string.
        Dim ConnectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & lbl_database.Text & ";Persist Security Info=False;"

        Dim Connection_type As String = "ole"
        ' Mid from Len-2 for three characters yields the last three characters, e.g. "C:\x\a.mdb"
        ' (10 characters) gives start 8 and "mdb"; this test is case-sensitive, so "A.MDB" keeps
        ' the ACE string. A path under three characters gives Mid a start below 1, which raises an
        ' error here, outside the Try.
        If Mid(lbl_database.Text, Len(lbl_database.Text) - 2, 3) = "mdb" Then

            ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & lbl_database.Text
            Connection_type = "ole"
        End If

        ' Lowercased, so "a.DB" also selects SQLite; Connection_type is the only thing that later
        ' decides between the OLE DB and SQLite branches.
        If LCase(Mid(lbl_database.Text, Len(lbl_database.Text) - 2, 3)) = ".db" Then

            ConnectionString = "Data Source=" & lbl_database.Text
            Connection_type = "SQLite"
        End If



        ''''User SQLite

        Try
            If Connection_type = "ole" Then


                Dim dbConn As OleDbConnection
                Dim dt As DataTable
                ' The four restrictions map in order to catalog, schema, table name and table
                ' type; Nothing leaves that restriction unfiltered.
                Dim restrictions(3) As String


                dbConn = New OleDbConnection(ConnectionString)
                Using dbConn
                    dbConn.Open()

                    ' Only Get Tables
                    restrictions(0) = Nothing
                    restrictions(1) = Nothing
                    restrictions(2) = Nothing
                    restrictions(3) = "TABLE" ' use VIEW for Views.

                    ' The DataTable returned here stays usable after the Using block disposes the
                    ' connection, which is why the grid is bound after End Using.
                    dt = dbConn.GetSchema("Tables", restrictions)


                    dbConn.Close()
                End Using

                GridView_results.DataSource = dt


            Else


                Dim dbconn As SQLiteConnection
                Dim dt As DataTable
                Dim restrictions(3) As String


                dbconn = New SQLiteConnection(ConnectionString)
                Using dbconn
                    dbconn.Open()

                    ' Only Get Tables
                    restrictions(0) = Nothing
                    restrictions(1) = Nothing
                    restrictions(2) = Nothing
                    restrictions(3) = "TABLE" ' use VIEW for Views.

                    ' Same restriction layout as the OLE DB branch, passed to the SQLite
                    ' provider's own Tables schema collection.
                    dt = dbconn.GetSchema("Tables", restrictions)


                    dbconn.Close()
                End Using

                GridView_results.DataSource = dt

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the text box statement with ExecuteNonQuery, so it suits statements that return no
    ''' rows; only the affected-row count comes back, and it is discarded.
    ''' </summary>
    Private Sub btn_update_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_update.Click

        Dim ConnectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & lbl_database.Text & ";Persist Security Info=False;"

        Dim Connection_type As String = "ole"
        If Mid(lbl_database.Text, Len(lbl_database.Text) - 2, 3) = "mdb" Then

            ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & lbl_database.Text
            Connection_type = "ole"
        End If

        If LCase(Mid(lbl_database.Text, Len(lbl_database.Text) - 2, 3)) = ".db" Then

            ConnectionString = "Data Source=" & lbl_database.Text
            Connection_type = "SQLite"
        End If

        ' The statement text is executed exactly as typed, with no parameters.
        Dim SQL As String = txt_sql.Text

        If Connection_type = "ole" Then

            Try

                Using dbConn As OleDbConnection = New OleDbConnection(ConnectionString)
                    Dim cmd As New OleDbCommand(SQL, dbConn)
                    cmd.Connection.Open()
                    cmd.ExecuteNonQuery()
                    cmd.Connection.Close()
                End Using
                ' Reached only when the statement succeeded; an exception jumps to the message box
                ' and leaves the previous results in the grid.
                GridView_results.DataSource = Nothing

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Else

            Try

                Using dbConn As SQLiteConnection = New SQLiteConnection(ConnectionString)
                    Dim cmd As New SQLiteCommand(SQL, dbConn)
                    cmd.Connection.Open()
                    cmd.ExecuteNonQuery()
                    cmd.Connection.Close()
                End Using
                GridView_results.DataSource = Nothing
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If
    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        lbl_database.Text = OpenFileDialog1.FileName
        ' Keeps everything after the last backslash, up to 200 characters; with no backslash
        ' InStrRev returns 0, so Mid starts at 1 and the whole name is kept.
        txt_database.Text = Mid(OpenFileDialog1.FileName, InStrRev(OpenFileDialog1.FileName, "\") + 1, 200)
        ' The query buttons appear only once a file has been chosen, so their handlers normally
        ' find a path in lbl_database.
        btn_select.Visible = True
        btn_tables.Visible = True
        btn_update.Visible = True
    End Sub


    ''' <summary>
    ''' Runs the text box SQL as a query and binds the returned rows to the grid; the Select button
    ''' calls it.
    ''' </summary>
    Public Sub fill_dataview()

        Dim SQL As String = txt_sql.Text
        Dim ConnectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & lbl_database.Text & ";Persist Security Info=False;"

        Dim Connection_type As String = "ole"
        If Mid(lbl_database.Text, Len(lbl_database.Text) - 2, 3) = "mdb" Then

            ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & lbl_database.Text
            Connection_type = "ole"
        End If

        If LCase(Mid(lbl_database.Text, Len(lbl_database.Text) - 2, 3)) = ".db" Then

            ConnectionString = "Data Source=" & lbl_database.Text
            Connection_type = "SQLite"
        End If

        If Connection_type = "ole" Then

            Try

                Dim objConn As New System.Data.OleDb.OleDbConnection(ConnectionString)
                Dim objAdapter As New System.Data.OleDb.OleDbDataAdapter(SQL, objConn)
                Dim objSet As New DataSet
                ' Fill opens and closes the connection itself when it is closed, so no explicit
                ' Open is needed; rows go into a DataSet table named "table_1", which the next
                ' line reads back by that name.
                objAdapter.Fill(objSet, "table_1")
                GridView_results.DataSource = objSet.Tables("table_1")

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Else


            Try

                Dim objConn As New System.Data.SQLite.SQLiteConnection(ConnectionString)
                Dim objAdapter As New System.Data.SQLite.SQLiteDataAdapter(SQL, objConn)
                Dim objSet As New DataSet
                ' Same pattern as the OLE DB branch, using the SQLite adapter against the ".db"
                ' file.
                objAdapter.Fill(objSet, "table_1")
                GridView_results.DataSource = objSet.Tables("table_1")

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If
    End Sub
End Class
