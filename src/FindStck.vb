Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System
Imports System.Data
Public Class FindStck
    Private mQuery As String
    Dim dtHelpData As DataTable
    Dim helpacti As Integer
    Dim colwidth As Integer
    ''' <summary>
    ''' Text taken from the shared stopfindnumbers value. Find_Now inserts it straight after "select
    ''' " in the query, and only when it is not blank or whitespace.
    ''' </summary>
    Dim mTopFindNumbers As String = stopfindnumbers 'Find Numbers Start
    ''' <summary>
    ''' Starts at 0, so the first Find_Now call adds the prefix to the query. That call then sets it
    ''' to 1, so every later search runs without the prefix.
    ''' </summary>
    Dim mTopFindSw As Integer = 0

    Private Sub frmFindStck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Resetting sHelpSele means that closing the window without choosing leaves the shared
        ' result marked as not selected.
        helpacti = 0
        sHelpSele = False
        Me.Text = sHelpCapt
        AutoRefresh.Checked = sFindAutoRefr
        ' With auto refresh on, the list is filled as soon as the form opens, before anything has
        ' been typed.
        If AutoRefresh.Checked = True Then Find_Now()
        TextBox1.Focus()
    End Sub
    Private Sub Find_Now()
        'Display Data
        '************
        sHelpQuery = "select distinct a.vochdate as RefDate,a.vochno as RefNo,a.prtyname as PartyName "
        ' sYearTag is added to the table name, so the year in use picks which glmast table is
        ' read.
        sHelpQuery = sHelpQuery & "from glmast" & sYearTag & " a "
        ' Val turns the branch text into a number, so text that is not numeric gives branch 0. The
        ' voucher type comes from the shared sHelpCurrValu.
        sHelpCond1 = "a.brancode=" & Val(brancode.Text) & " and a.vochtype='" & sHelpCurrValu & "' "

        'Additional Conditions
        '*********************
        sHelpCond2 = ""

        'Ordering Data
        '*************
        sHelpOrder = "a.vochdate,a.vochno"

        'Column Name for search text box
        '*******************************
        sHelpColName = "a.vochno"

        With TextBox1
            If Len(Trim(.Text)) <> 0 Then
                ' Each backslash is doubled and each single quote becomes two, so typed text stays
                ' inside the quoted like pattern. For example, O'Neil becomes O''Neil.
                Dim mSrchText As String = Replace(Replace(Trim(.Text), "\", "\\"), "'", "''")
                ' A single search term is matched anywhere in either the party name or the voucher
                ' number.
                sHelpCond2 = sHelpCond2 & " and ((a.prtyname like '%" & mSrchText & "%') "
                sHelpCond2 = sHelpCond2 & " or (a.vochno like '%" & mSrchText & "%')) "
            End If
        End With

        'Final Query
        '***********
        sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " " & sHelpQuery2 & " order by " & sHelpOrder

        ' A new query never holds the prefix yet, so this removal only matters if the prefix text
        ' already appears in the built string.
        If Len(Trim(mTopFindNumbers)) > 0 Then 'Find Number Start
            'Remove Top "N" In The Query
            sHelpRSet = Trim(Replace(sHelpRSet, mTopFindNumbers, ""))
        End If
        'Add Top "N" In The Query
        If mTopFindSw <= 0 Then
            mTopFindSw = 1
            sHelpRSet = Trim(Replace(sHelpRSet, "select ", "select " & mTopFindNumbers))
        End If

        ' The DataTable is kept in dtHelpData and shown through its DefaultView.
        dtHelpData = getdata(dsnCompType, dsnCompStr, sHelpRSet)

        DataGridView1.DataSource = dtHelpData.DefaultView
        ' The grid settings are applied again after each rebind.
        SetupGrid()
        TextBox2.Text = "" 'Temp Textbox For Holding Current DataGrid Row No. RefNo Value
        TextBox3.Text = ""
        With DataGridView1
            ' TextBox2 is preset to the first row's RefNo. Pressing Enter or OK without moving
            ' then returns that row. "RefNo" is the alias given in the select.
            If .Rows.Count <> 0 Then TextBox2.Text = .Rows(0).Cells.Item("RefNo").Value
        End With
    End Sub
    Private Sub frmFindStck_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        TextBox1.Focus()
    End Sub

    Private Sub SetupGrid()
        With DataGridView1.ColumnHeadersDefaultCellStyle
            .BackColor = Color.Navy
            .ForeColor = Color.White
            .Font = New Font(DataGridView1.Font, FontStyle.Bold)
            .Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        With DataGridView1
            .ReadOnly = True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowHeadersVisible = False

            ' Columns are set by position, so they must keep the select order: date, number, party
            ' name.
            .Columns.Item(0).HeaderText = "Ref Date"
            .Columns.Item(0).Width = 90

            .Columns.Item(1).HeaderText = "Ref No."
            .Columns.Item(1).Width = 80

            .Columns.Item(2).HeaderText = "Party Name"
            .Columns.Item(2).Width = 170

            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = False
        End With
    End Sub

    ''' <summary>
    ''' Double-clicking the header row or an empty grid jumps past the row read. The form still
    ''' closes with whatever TextBox2 already holds.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If DataGridView1.Rows.Count <= 0 OrElse e.RowIndex < 0 Then GoTo ReturnSelection
        With DataGridView1
            TextBox2.Text = .Rows(e.RowIndex).Cells.Item("RefNo").Value
        End With
ReturnSelection:
        ' sHelpSele and sHelpText are shared values that hold the form's result once it closes.
        ' Every accept path sets True and the value in TextBox2, and every cancel path sets False
        ' and an empty string.
        sHelpSele = True
        sHelpText = TextBox2.Text
        Me.Close()
    End Sub

    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        If DataGridView1.SelectedRows.Count > 0 Then
            If DataGridView1.SelectedRows(0).Index <> DataGridView1.Rows.Count - 1 Then
                With DataGridView1
                    TextBox2.Text = .Rows(0).Cells.Item("RefNo").Value
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter and Escape act the same way in the grid, both text boxes and the form itself, so
    ''' either key accepts or cancels wherever focus is.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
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

    ''' <summary>
    ''' Despite its name, this handler is wired to cmdCan and cancels the selection.
    ''' </summary>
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

    Private Sub TextBox3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyDown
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

    Private Sub frmFindStck_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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

    ''' <summary>
    ''' This keeps TextBox2 in step with the current row, so the Enter and OK paths return the row
    ''' the user moved to.
    ''' </summary>
    Private Sub DataGridView1_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
        TextBox2.Text = DataGridView1.Rows(e.RowIndex).Cells.Item("RefNo").Value
    End Sub

    ''' <summary>
    ''' When auto refresh is on, each edit to the search text runs the database query again.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If AutoRefresh.Checked = True Then Find_Now()
    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        If AutoRefresh.Checked = True Then Find_Now()
    End Sub

    ''' <summary>
    ''' This is the manual search, used when auto refresh is off.
    ''' </summary>
    Private Sub FindNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNow.Click
        Find_Now()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
