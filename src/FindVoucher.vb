''' <summary>
''' A lookup dialog that lists live vouchers of one type and branch from the ledger tables, narrows
''' them as the user types, and returns the chosen voucher number. It reads its caption, voucher
''' type and branch from shared globals, and writes its result back to shared globals: sHelpSele
''' says whether the user accepted, and sHelpText holds the voucher number taken from TextBox2. Load
''' runs the first query and styles the grid. TextBox1 changes re-query and rebind the grid, and row
''' entry, scrolling and double-click keep TextBox2 in step with the selected row. Enter, OK, Escape
''' and Cancel all close the form.
''' </summary>
Public Class FindVoucher
    Dim mQuery As String
    ''' <summary>
    ''' Holds the latest query result; the grid binds to its DefaultView and is rebound after each
    ''' search.
    ''' </summary>
    Dim dtHelpData As DataTable
    Dim helpacti As Integer
    Dim colwidth As Integer
    Private Sub frmFindVoucher_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        helpacti = 0
        ' Cleared first so that closing the form by any path that never sets it reports no
        ' selection.
        sHelpSele = False
        Me.Text = sHelpCapt
        sHelpQuery = "select a.vochdate as VoucherDate,a.vochno as VoucherNo,"
        sHelpQuery = sHelpQuery & "a.acctcode as AcctCode,b.acctdesc as Description,"
        ' Splits one signed amount into two columns: a row with drcrtype 'D' and amount 500 shows
        ' Debit 500 and Credit 0, while any other type shows Debit 0 and Credit 500.
        sHelpQuery = sHelpQuery & "case a.drcrtype when 'D' then a.amount else 0 end as Debit,"
        sHelpQuery = sHelpQuery & "case a.drcrtype when 'D' then 0 else a.amount end as Credit "
        sHelpQuery = sHelpQuery & "from gltran a "
        sHelpQuery = sHelpQuery & "left join glaccts b on b.acctcode=a.acctcode and b.brancode=a.brancode "
        ' Keeps rows whose iscancel is null or not positive, of the caller's voucher type and
        ' current branch; the search filter in TextChanged is added after this base condition.
        sHelpCond1 = "(a.iscancel is null or a.iscancel<=0) and a.vochtype='" & sHelpCurrValu & "' "
        sHelpCond1 = sHelpCond1 & "and a.brancode='" & sBranCode & "' "
        sHelpCond2 = ""
        sHelpOrder = "a.vochdate,a.vochno"
        ' The column the typed search text is matched against.
        sHelpColName = "a.vochno"
        sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder
        dtHelpData = getdata(dsnCompType, dsnCompStr, sHelpRSet)
        DataGridView1.DataSource = dtHelpData.DefaultView
        SetupGridView()
        TextBox1.Text = ""
        TextBox2.Text = ""
        With DataGridView1
            ' Preloads the first row's voucher number, so Enter pressed at once returns it.
            If Not .Rows.Count = 0 Then
                TextBox2.Text = .Rows(0).Cells(1).Value
            End If
        End With
        TextBox1.Focus()
    End Sub

    Private Sub frmFindVoucher_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        TextBox1.Focus()
    End Sub

    Private Sub SetupGridView()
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
            ' These set the grid column names used for display, replacing the SQL aliases; the
            ' column indexes must match the select list order.
            .Columns(0).Name = "Voucher Date"
            .Columns(0).Width = 90
            .Columns(1).Name = "Voucher No."
            .Columns(1).Width = 80
            .Columns(2).Name = "Accounts Code"
            .Columns(2).Width = 80
            .Columns(3).Name = "Description"
            .Columns(3).Width = 170
            .Columns(4).Name = "Debit"
            .Columns(4).Width = 75
            .Columns(5).Name = "Credit"
            .Columns(5).Width = 75
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
        End With
    End Sub

    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        With DataGridView1
            ' With 10 grid rows, only indexes 0 to 8 are copied; the last row is skipped.
            If .SelectedRows.Count > 0 AndAlso .SelectedRows(0).Index <> (DataGridView1.Rows.Count - 1) Then
                ' TextBox1 is set first: its search rebinds the grid and RowEnter rewrites TextBox2.
                TextBox1.Text = .SelectedRows(0).Cells(1).Value
                TextBox2.Text = TextBox1.Text
            End If
        End With
        ' Accepts even when no row was copied, returning whatever TextBox2 already holds.
        sHelpSele = True
        sHelpText = TextBox2.Text
        Me.Close()
    End Sub

    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        With DataGridView1
            If .SelectedRows.Count > 0 AndAlso .SelectedRows(0).Index <> (DataGridView1.Rows.Count - 1) Then
                ' Keeps TextBox2 on the selected row while scrolling, with the same last-row rule
                ' as double-click.
                TextBox2.Text = .SelectedRows(0).Cells(1).Value
            End If
        End With
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        ' Enter accepts TextBox2 and Escape cancels with an empty result; the text box and the
        ' form use the same keys.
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

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        sHelpSele = True
        sHelpText = TextBox2.Text
        Me.Close()
    End Sub

    Private Sub cmdext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCan.Click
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

    Private Sub frmFindVoucher_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If Len(Trim(TextBox1.Text)) > 0 Then
            ' Trims the typed text and doubles backslashes and single quotes; typing A'B gives a
            ' condition like '%A''B%' on the voucher number.
            sHelpCond2 = " and (" & sHelpColName & " like '%" & Replace(Replace(Trim(TextBox1.Text), "\", "\\"), "'", "''") & "%') "
        Else
            sHelpCond2 = ""
        End If
        ' sHelpQuery2 is placed between the conditions and the order clause, and clearing the box
        ' restores the unfiltered list.
        sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " " & sHelpQuery2 & " order by " & sHelpOrder
        dtHelpData = getdata(dsnCompType, dsnCompStr, sHelpRSet)
        DataGridView1.DataSource = dtHelpData.DefaultView
    End Sub

    Private Sub DataGridView1_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
        ' Fires when rows are entered, including after rebinding, so TextBox2 always follows the
        ' current row's voucher number.
        TextBox2.Text = DataGridView1.Rows(e.RowIndex).Cells(1).Value
    End Sub
End Class
