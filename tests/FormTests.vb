' Each test drives Form1 as a person would: a file chosen in the dialog, SQL typed, a button
' clicked. The form is shown, since a button's PerformClick does nothing on a hidden form.
Public Class FormTests

    ''' <summary>
    ''' Each call makes its own random folder under the temp path, so tests never share a file. The
    ''' name's extension is kept as given, and Form1 uses it to choose its branch.
    ''' </summary>
    Private Shared Function MakeDatabase(ByVal name As String) As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        Dim path As String = IO.Path.Combine(folder, name)
        ' SQLite writes its own format whatever the extension, so a "shop.mdb" made here is a
        ' SQLite file that the OLE DB stub can later open.
        Using conn As New SQLiteConnection("Data Source=" & path)
            conn.Open()
            ' One command runs all three statements. The inserts get ids 1 and 2 in order, so the
            ' view holds only the "pen" row. The view exists so the tables test can show that
            ' views are left out.
            Dim cmd As New SQLiteCommand("CREATE TABLE items (id INTEGER PRIMARY KEY, name TEXT); " &
                "INSERT INTO items (name) VALUES (@first), (@second); " &
                "CREATE VIEW first_item AS SELECT * FROM items WHERE id = 1", conn)
            cmd.Parameters.AddWithValue("@first", "pen")
            cmd.Parameters.AddWithValue("@second", "book")
            cmd.ExecuteNonQuery()
        End Using
        Return path
    End Function

    ' Opens the window and accepts the path in its file dialog, as the dialog's Open button does.
    Private Shared Function OpenForm(ByVal path As String) As Form1
        Dim form As New Form1()
        form.Show()
        form.OpenFileDialog1.FileName = path
        ' OnFileOk is protected, so reflection raises FileOk as the dialog's Open button would.
        ' Form1's handler then runs without a modal dialog. The new CancelEventArgs has Cancel
        ' False, so the choice counts as accepted.
        GetType(FileDialog).GetMethod("OnFileOk", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(form.OpenFileDialog1, New Object() {New CancelEventArgs()})
        Return form
    End Function

    ''' <summary>
    ''' The cast assumes the grid is bound to a DataTable. It gives one string per row, in the row
    ''' order of that table.
    ''' </summary>
    Private Shared Function Column(ByVal form As Form1, ByVal name As String) As String()
        Return CType(form.GridView_results.DataSource, DataTable).Rows.Cast(Of DataRow)() _
            .Select(Function(row) CStr(row(name))).ToArray()
    End Function

    ' Clicks the button and closes the message box that the click shows; tells whether one showed.
    Private Shared Function ClickClosingBox(ByVal form As Form1, ByVal button As Button) As Boolean
        Dim shown As Boolean = False
        ' The Tick handler runs on the UI thread. The message box's modal loop keeps pumping
        ' messages, so Tick still fires while PerformClick is blocked. Closing the box lets the
        ' click return, and Using then stops the timer.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       ' Any open form other than the test's own form is taken to
                                       ' be the message box.
                                       Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot form)
                                       If box IsNot Nothing Then shown = True : box.Close()
                                   End Sub
            timer.Start()
            button.PerformClick()
        End Using
        Return shown
    End Function

    <Fact>
    Public Sub StartOpensTheWindow()
        ' OnCreateMainForm is called by reflection so MainForm gets set without starting the
        ' application's message loop. MainForm is then read the same way, since it is not public.
        Dim app As New My.MyApplication()
        GetType(My.MyApplication).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Dim main As Form = CType(GetType(My.MyApplication).GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app), Form)
        Assert.IsType(Of Form1)(main)
        Assert.Equal("Read Database File", main.Text)
        main.Dispose()
    End Sub

    <Fact>
    Public Sub ChoosingAFileKeepsThePathShowsTheNameAndTheButtons()
        ' The path need not exist, because OpenForm only raises FileOk and opens nothing.
        Using form As Form1 = OpenForm("C:\data\shop.mdb")
            Assert.Equal("C:\data\shop.mdb", form.lbl_database.Text)
            Assert.Equal("shop.mdb", form.txt_database.Text)
            Assert.True(form.btn_select.Visible AndAlso form.btn_update.Visible AndAlso form.btn_tables.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TablesListsTheTablesAndNotTheViews()
        Using form As Form1 = OpenForm(MakeDatabase("shop.db"))
            form.btn_tables.PerformClick()
            Assert.Equal({"items"}, Column(form, "TABLE_NAME"))
        End Using
        ' A file that is not a database shows a message box.
        Dim path As String = MakeDatabase("notes.db")
        ' Overwriting the file with plain text leaves no SQLite header, so opening it fails.
        IO.File.WriteAllText(path, "Only text, no tables.")
        Using form As Form1 = OpenForm(path)
            Assert.True(ClickClosingBox(form, form.btn_tables))
        End Using
    End Sub

    <Fact>
    Public Sub SelectFillsTheGridWithTheRows()
        Using form As Form1 = OpenForm(MakeDatabase("shop.db"))
            form.txt_sql.Text = "SELECT name FROM items ORDER BY id"
            form.btn_select.PerformClick()
            Assert.Equal({"pen", "book"}, Column(form, "name"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateChangesTheFileAndClearsTheGrid()
        Dim path As String = MakeDatabase("shop.db")
        Using form As Form1 = OpenForm(path)
            ' Listing the tables first binds the grid, so the later Null check proves that the
            ' update cleared it.
            form.btn_tables.PerformClick()
            form.txt_sql.Text = "DELETE FROM items WHERE name = 'pen'"
            form.btn_update.PerformClick()
            Assert.Null(form.GridView_results.DataSource)
        End Using
        Using conn As New SQLiteConnection("Data Source=" & path)
            conn.Open()
            ' SQLite returns COUNT(*) as a 64-bit integer, hence 1L: the two rows less the deleted
            ' "pen".
            Assert.Equal(1L, New SQLiteCommand("SELECT COUNT(*) FROM items", conn).ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub AnSqlErrorShowsAMessageBoxAndKeepsTheGrid()
        Using form As Form1 = OpenForm(MakeDatabase("shop.db"))
            form.btn_tables.PerformClick()
            form.txt_sql.Text = "SELECT * FROM missing"
            Assert.True(ClickClosingBox(form, form.btn_select))
            form.txt_sql.Text = "DELETE FROM missing"
            Assert.True(ClickClosingBox(form, form.btn_update))
            ' The grid still holds the tables list from before the two failed statements.
            Assert.Equal({"items"}, Column(form, "TABLE_NAME"))
        End Using
    End Sub

    ' Access files go through Form1's OLE DB branch: .mdb by the Jet string, .accdb by the ACE one.
    <Fact>
    Public Sub AccessFilesTakeUpdatesSelectsAndListTables()
        ' The .mdb extension sends the work through the OLE DB stub to the same SQLite file. The
        ' update turns row 1's "pen" into "pencil".
        Using form As Form1 = OpenForm(MakeDatabase("shop.mdb"))
            form.txt_sql.Text = "UPDATE items SET name = 'pencil' WHERE id = 1"
            form.btn_update.PerformClick()
            form.txt_sql.Text = "SELECT name FROM items ORDER BY id"
            form.btn_select.PerformClick()
            Assert.Equal({"pencil", "book"}, Column(form, "name"))
        End Using
        Using form As Form1 = OpenForm(MakeDatabase("shop.accdb"))
            form.btn_tables.PerformClick()
            Assert.Equal({"items"}, Column(form, "TABLE_NAME"))
        End Using
    End Sub
End Class
