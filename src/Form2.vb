''' <summary>
''' Shows table T_ID from an Access database in a grid and lets the user insert a row or change the
''' name of an existing row, using two text boxes. Load sets the connection string, then FillData
''' fills the grid. Each button calls Valid first, runs a parameterized command on the shared
''' connection, and then calls FillData again so the grid shows the change.
''' </summary>
Public Class Form2
    Dim conn As New OleDb.OleDbConnection
    Dim ds As DataSet
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        conn.ConnectionString = "Provider = Microsoft.jet.oledb.4.0;Data Source=|DataDirectory|Test.mdb"
        FillData()

    End Sub

    Private Sub FillData()
        Dim SqlString As String
        Dim cmd As OleDb.OleDbCommand
        Dim da As OleDb.OleDbDataAdapter

        SqlString = "Select * from T_ID"
        cmd = New OleDb.OleDbCommand(SqlString, conn)
        da = New OleDb.OleDbDataAdapter(cmd)
        ds = New DataSet
        ' Fill opens and closes the connection itself. Each call swaps in a new DataSet, so the
        ' grid drops edits that were not saved.
        da.Fill(ds)
        DataGridView1.DataSource = ds
        DataGridView1.DataMember = ds.Tables(0).TableName

    End Sub

    ''' <summary>
    ''' Checks the ID box first. If it is empty, Valid focuses it and returns False without checking
    ''' the name. Text made only of spaces counts as filled.
    ''' </summary>
    Private Function Valid() As Boolean
        Dim v As Boolean = True
        If txtID.Text = "" Then
            MessageBox.Show("لم يتم ادخال بيانات هنا ")
            txtID.Focus()
            v = False
        ElseIf txtName.Text = "" Then
            MessageBox.Show("لم يتم ادخال بيانات هنا ")
            txtName.Focus()
            v = False
        End If
        Return v
    End Function

    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        If Valid() = True Then
            Dim SqlStrInsert As String
            Dim cmd As OleDb.OleDbCommand
            ' OleDb matches parameters to the ? marks by position, not by name, so they must be
            ' added in this order.
            SqlStrInsert = "  Insert Into T_ID  ( ID_ID , ID_Name )  Values  ( ? , ? ) "
            cmd = New OleDb.OleDbCommand(SqlStrInsert, conn)
            cmd.Parameters.AddWithValue("ID_ID", txtID.Text)
            cmd.Parameters.AddWithValue("ID_Name", txtName.Text)
            conn.Open()
            Try
                cmd.ExecuteNonQuery()
            Catch Ex As OleDb.OleDbException
                MessageBox.Show(Ex.Message)
            End Try
            conn.Close()
            FillData()

        End If

    End Sub


    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        If Valid() = True Then
            Dim SqlStrUpdate As String
            Dim cmd As OleDb.OleDbCommand
            ' Name is added before ID to match the order of the ? marks. An ID with no matching
            ' row updates nothing and raises no error.
            SqlStrUpdate = "Update T_ID Set  ID_Name = ? Where  ID_ID = ?  "
            cmd = New OleDb.OleDbCommand(SqlStrUpdate, conn)
            cmd.Parameters.AddWithValue("ID_Name", txtName.Text)
            cmd.Parameters.AddWithValue("ID_ID", txtID.Text)

            conn.Open()

            Try
                cmd.ExecuteNonQuery()
            Catch Ex As OleDb.OleDbException
                MessageBox.Show(Ex.Message)
            End Try

            conn.Close()
            FillData()
        End If

    End Sub
End Class
