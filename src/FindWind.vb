' Shows a lookup window that runs the query held in shared variables, lists the rows in a grid,
' and narrows them as the user types in TextBox1 by rebuilding the SQL and querying again.
' TextBox2 holds the value to return from the current row. That value comes from the first column
' when its name matches sHelpRetuCol, and otherwise from the second. OK, Enter or a double-click
' set sHelpSele True and sHelpText to TextBox2's text before closing, while Cancel or Escape set
' sHelpSele False and sHelpText empty. The caller reads those two shared values once the window
' has closed.
Imports MySql.Data.MySqlClient

Public Class FindWind
    Dim mQuery As String
    ''' <summary>
    ''' Holds the table from the latest query. It is replaced on load and on every change of the
    ''' search text, and its DefaultView is what the grid shows.
    ''' </summary>
    Dim dtFindHelpData As New DataTable
    Dim helpacti, colwidth As Integer

    Private Sub frmFindWind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' sHelpSele starts False so that closing the window by a route that does not set it
        ' reports no selection.
        helpacti = 0
        sHelpSele = False

        Me.Text = sHelpCapt

        ' sHelpRSet must already hold a complete query when the window opens, because the first
        ' list comes from it unchanged; later searches rebuild it from sHelpQuery and the
        ' conditions.
        dtFindHelpData = getdata(dsnCompType, dsnCompStr, sHelpRSet)

        Me.DataGridView1.DataSource = dtFindHelpData.DefaultView

        ' Runs after binding, since the column widths apply to the columns that the bound table
        ' creates.
        SetupGridView()

        TextBox1.Text = ""
        TextBox2.Text = ""

        ' Fills TextBox2 from the first row so that pressing Enter or OK at once returns that
        ' row's value; with no rows TextBox2 stays empty. A null cell gives a single space here,
        ' while the double-click and scroll handlers give empty text.
        With DataGridView1
            If .Rows.Count <> 0 Then
                If UCase(.Columns(0).Name) = UCase(sHelpRetuCol) Then
                    If IsDBNull(.Rows(0).Cells(0).Value) Then
                        TextBox2.Text = " "
                    Else
                        TextBox2.Text = .Rows(0).Cells(0).Value
                    End If
                Else
                    If IsDBNull(.Rows(0).Cells(1).Value) Then
                        TextBox2.Text = " "
                    Else
                        TextBox2.Text = .Rows(0).Cells(1).Value
                    End If
                End If
            End If
        End With
        TextBox1.Focus()

    End Sub
    ''' <summary>
    ''' Puts the cursor back in the search box each time the window becomes active, so typing
    ''' filters straight away.
    ''' </summary>
    Private Sub frmFindWind_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        TextBox1.Focus()
    End Sub
    ' Styles the grid's header and cells and sets the widths of the first two columns.
    Private Sub SetupGridView()

        Dim s As DataGridViewCellStyle = DataGridView1.ColumnHeadersDefaultCellStyle
        s.BackColor = Color.Navy
        s.ForeColor = Color.White
        s.Font = New Font(DataGridView1.Font, FontStyle.Bold)
        s.Alignment = DataGridViewContentAlignment.MiddleCenter

        With Me.DataGridView1
            .ReadOnly = True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowHeadersVisible = False

            ' Needs the query to return at least two columns, as does the return-column choice
            ' elsewhere, which reads Cells(1).
            .Columns(0).Width = 150
            .Columns(1).Width = 350

            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
        End With


    End Sub

    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick

        ' When the selected row is the grid's last row it is not read, so TextBox2 keeps what
        ' RowEnter put there, and the window still closes with that text below.
        If DataGridView1.SelectedRows.Count > 0 AndAlso _
            DataGridView1.SelectedRows(0).Index <> DataGridView1.Rows.Count - 1 Then

            With Me.DataGridView1
                If UCase(.Columns(0).Name) = UCase(sHelpRetuCol) Then
                    If IsDBNull(.SelectedRows(0).Cells(0).Value) Then
                        TextBox2.Text = ""
                    Else
                        TextBox2.Text = .SelectedRows(0).Cells(0).Value
                    End If
                Else
                    If IsDBNull(.SelectedRows(0).Cells(1).Value) Then
                        TextBox2.Text = ""
                    Else
                        TextBox2.Text = .SelectedRows(0).Cells(1).Value
                    End If
                End If

                ' Setting TextBox1 searches again and rebinds the grid, and RowEnter then rewrites
                ' TextBox2, so the chosen value is put back after it.
                Dim mSele As String = TextBox2.Text
                ' The search text is set from the second column, so with columns code and name the
                ' filter becomes that row's name.
                If IsDBNull(.SelectedRows(0).Cells(1).Value) Then
                    TextBox1.Text = ""
                Else
                    TextBox1.Text = .SelectedRows(0).Cells(1).Value
                End If
                TextBox2.Text = mSele

            End With
        End If

        ' Reached whether or not a row qualified above, so a double-click always closes with
        ' sHelpSele True and whatever TextBox2 holds.
        sHelpSele = True
        sHelpText = TextBox2.Text
        Me.Close()
    End Sub

    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        ' Re-reads the selected row's return value on each scroll, with the same last-row
        ' exclusion and empty-on-null rule as the double-click handler.
        If DataGridView1.SelectedRows.Count > 0 AndAlso _
            DataGridView1.SelectedRows(0).Index <> DataGridView1.Rows.Count - 1 Then

            With Me.DataGridView1
                If UCase(.Columns(0).Name) = UCase(sHelpRetuCol) Then
                    If IsDBNull(.SelectedRows(0).Cells(0).Value) Then
                        TextBox2.Text = ""
                    Else
                        TextBox2.Text = .SelectedRows(0).Cells(0).Value
                    End If
                Else
                    If IsDBNull(.SelectedRows(0).Cells(1).Value) Then
                        TextBox2.Text = ""
                    Else
                        TextBox2.Text = .SelectedRows(0).Cells(1).Value
                    End If
                End If
            End With
        End If

    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        ' The same Enter and Escape handling appears in the TextBox1 and form key handlers.
        If e.KeyCode = Keys.Enter Then
            sHelpSele = True
            sHelpText = TextBox2.Text
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            sHelpSele = False
            sHelpText = ""
            Me.Close()
        End If

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        sHelpSele = True
        sHelpText = TextBox2.Text
        Me.Close()

    End Sub

    Private Sub cmdext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCan.Click
        sHelpSele = False
        sHelpText = ""
        Me.Close()
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown

        If e.KeyCode = Keys.Enter Then
            sHelpSele = True
            sHelpText = TextBox2.Text
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            sHelpSele = False
            sHelpText = ""
            Me.Close()
        End If

    End Sub
    Private Sub frmFindWind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            sHelpSele = True
            sHelpText = TextBox2.Text
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            sHelpSele = False
            sHelpText = ""
            Me.Close()
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' A blank or all-space search gives no search condition, so the query falls back to
        ' sHelpCond1 alone or to no where clause at all.
        If Len(Trim(TextBox1.Text)) <= 0 Then
            sHelpCond2 = ""
        Else
            ' Backslashes and single quotes are doubled to match MySQL string-literal escaping,
            ' while sHelpColName is inserted as it stands. For the input O'B the pattern becomes
            ' '%O''B%'.
            sHelpCond2 = " and (" & sHelpColName & " like '%" & Trim(TextBox1.Text).Replace("\", "\\").Replace("'", "''") & "%') "
        End If
        sHelpRSet = sHelpQuery
        If Len(Trim(sHelpCond1)) <> 0 Or Len(Trim(sHelpCond2)) <> 0 Then
            ' With sHelpQuery "select code,name from t", sHelpCond1 "active=1" and the search
            ' "ab", the text becomes "select code,name from t where active=1  and (name like
            ' '%ab%') ".
            ' A blank sHelpCond1 gives "where true  and (...)".
            sHelpRSet = sHelpRSet & " where " & IIf(Len(Trim(sHelpCond1)) = 0, "true", sHelpCond1) & " " & sHelpCond2
        End If
        ' sHelpQuery2 and the order-by are added even when no where clause was built, so
        ' sHelpOrder has to be non-empty. With sHelpQuery2 empty and sHelpOrder "name", the query
        ' ends in "from t  order by name".
        sHelpRSet = sHelpRSet & " " & sHelpQuery2 & " order by " & sHelpOrder

        ' Each keystroke runs a new query, and nothing is cached between searches.
        dtFindHelpData = getdata(dsnCompType, dsnCompStr, sHelpRSet)

        Me.DataGridView1.DataSource = dtFindHelpData.DefaultView

    End Sub

    ''' <summary>
    ''' Runs for the row being entered, given by e.RowIndex, and keeps TextBox2 on that row's return
    ''' value using the same column choice and single-space-on-null rule as the load handler.
    ''' </summary>
    Private Sub DataGridView1_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
        With Me.DataGridView1
            If UCase(.Columns(0).Name) = UCase(sHelpRetuCol) Then
                If IsDBNull(.Rows(e.RowIndex).Cells(0).Value) Then
                    TextBox2.Text = " "
                Else
                    TextBox2.Text = .Rows(e.RowIndex).Cells(0).Value
                End If
            Else
                If IsDBNull(.Rows(e.RowIndex).Cells(1).Value) Then
                    TextBox2.Text = " "
                Else
                    TextBox2.Text = .Rows(e.RowIndex).Cells(1).Value
                End If
            End If
        End With

    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
