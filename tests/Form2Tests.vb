' Each test runs Form2 as the program does, on its own copy of Test.mdb: Show (Load fills the
' grid), type into the boxes, click, then read the grid and the data file.
Public Class Form2Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own randomly named temp folder, so tests never share a data
    ''' file; Dispose deletes it.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private ReadOnly Form As New Form2

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        ' The test output's Test.mdb is copied into that folder, so the inserts, updates and
        ' triggers the tests make leave the shipped file untouched.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Test.mdb"), IO.Path.Combine(Folder, "Test.mdb"))
        ' The folder is stored under the AppDomain's DataDirectory key with a trailing separator,
        ' so a file name appended to it names a file inside the folder.
        AppDomain.CurrentDomain.SetData("DataDirectory", Folder & IO.Path.DirectorySeparatorChar)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        ' The delete is recursive, so it removes the copy and anything else left in the folder.
        IO.Directory.Delete(Folder, True)
    End Sub

    ' Runs SQL on the data file and returns its rows as "ID|Name" lines.
    Private Function Query(ByVal sql As String) As String
        ' This opens the copy with SQLite directly rather than through Form2, so tests can seed
        ' and check the file on their own. Statements that return no rows, such as Insert or
        ' Create Trigger, give an empty string because the loop below never runs.
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(Folder, "Test.mdb"))
            connection.Open()
            Dim rows As New List(Of String)
            Using reader = New Mono.Data.Sqlite.SqliteCommand(sql, connection).ExecuteReader()
                While reader.Read()
                    ' Only the first two columns are read. For rows (7, 'Ahmad') and (8, 'Omar')
                    ' the result is "7|Ahmad" and "8|Omar" joined by a line feed.
                    rows.Add(reader(0) & "|" & reader(1))
                End While
            End Using
            Return String.Join(vbLf, rows)
        End Using
    End Function

    Private Function Rows() As String
        Return Query("Select * from T_ID")
    End Function

    Private Function GridRows() As String
        Dim grid = CType(Form.Controls("DataGridView1"), DataGridView)
        ' The grid's blank new-row placeholder is skipped, so the result can be compared with
        ' Rows().
        Return String.Join(vbLf, From row As DataGridViewRow In grid.Rows Where Not row.IsNewRow
                                 Select row.Cells(0).Value & "|" & row.Cells(1).Value)
    End Function

    Private Sub Type(ByVal id As String, ByVal name As String)
        Form.Controls("txtID").Text = id
        Form.Controls("txtName").Text = name
    End Sub

    ' Clicks the button and returns the text of the message box that it shows, closing the box,
    ' or Nothing when none shows.
    Private Function Click(ByVal button As String) As String
        Dim text As String = Nothing
        ' PerformClick does not return while a modal box is open, so the timer ticks inside that
        ' box's message loop. Any open form other than the one under test is taken as the box. Its
        ' private msgbox_text field is read, and the box is closed so the click can return.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms
                                           If box IsNot Form Then
                                               text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(box)
                                               box.Close()
                                               Exit For
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            CType(Form.Controls(button), Button).PerformClick()
        End Using
        Return text
    End Function

    <Fact>
    Public Sub LoadListsTheRowsOfTheDataFile()
        ' The rows are seeded before Show because Load fills the grid.
        Query("Insert Into T_ID Values (1, 'Ahmad'), (2, 'Sara')")
        Form.Show()
        Assert.Equal("1|Ahmad" & vbLf & "2|Sara", GridRows())
    End Sub

    <Fact>
    Public Sub InsertAddsTheRow()
        Form.Show()
        Type("7", "Ahmad")
        ' Nothing means no message box showed, so there was neither a warning nor an error.
        Assert.Null(Click("btnInsert"))
        Assert.Equal("7|Ahmad", Rows())
        Assert.Equal("7|Ahmad", GridRows())
    End Sub

    <Fact>
    Public Sub UpdateChangesTheNameOfTheID()
        Query("Insert Into T_ID Values (7, 'Ahmad'), (8, 'Omar')")
        Form.Show()
        Type("7", "Sara")
        Assert.Null(Click("btnUpdate"))
        Assert.Equal("7|Sara" & vbLf & "8|Omar", Rows())
        Assert.Equal("7|Sara" & vbLf & "8|Omar", GridRows())
    End Sub

    <Fact>
    Public Sub AnEmptyFieldWarnsAndWritesNothing()
        Query("Insert Into T_ID Values (7, 'Ahmad')")
        Form.Show()
        Type("", "Sara")
        Assert.Equal("لم يتم ادخال بيانات هنا ", Click("btnInsert"))
        Type("7", "")
        Assert.Equal("لم يتم ادخال بيانات هنا ", Click("btnUpdate"))
        Assert.Equal("7|Ahmad", Rows())
    End Sub

    <Fact>
    Public Sub AnUpdateTheDatabaseRefusesShowsItsMessageAndTheFormGoesOn()
        Query("Insert Into T_ID Values (7, 'Ahmad')")
        ' The trigger makes SQLite abort any update of T_ID with this message. The stub passes
        ' that message on in an OleDbException.
        Query("Create Trigger Locked Before Update On T_ID Begin Select Raise(Abort, 'T_ID is locked'); End")
        Form.Show()
        Type("7", "Sara")
        ' Contains is used because the form's message may surround the database's text.
        Assert.Contains("T_ID is locked", Click("btnUpdate"))
        Assert.Equal("7|Ahmad", Rows())
        Assert.Equal("7|Ahmad", GridRows())
    End Sub

    <Fact>
    Public Sub InsertOfAnIDThatIsThereShowsTheMessageAddsNothingAndTheFormGoesOn()
        Query("Insert Into T_ID Values (7, 'Ahmad')")
        Form.Show()
        Type("7", "Sara")
        ' SQLite names the failed UNIQUE constraint because ID 7 exists. The second insert then
        ' shows that the form still writes.
        Assert.Contains("UNIQUE", Click("btnInsert"))
        Assert.Equal("7|Ahmad", Rows())
        Type("8", "Omar")
        Assert.Null(Click("btnInsert"))
        Assert.Equal("7|Ahmad" & vbLf & "8|Omar", Rows())
    End Sub

End Class
