Option Explicit On
Imports MySql.Data.MySqlClient
''' <summary>
''' Lookup dialog that lists the non-cancelled documents of one type for the current branch, narrows
''' them by remark text as the user types, and passes the chosen document number back through
''' sHelpSele and sHelpText when it closes; the caller supplies sHelpCapt and sHelpCurrValu
''' beforehand.
''' </summary>
Public Class FindVoch
    Dim mQuery As String
    Dim dtHelpData As DataTable
    Dim helpacti, colwidth As Integer
    ''' <summary>
    ''' Table name picked in Load from the document type and concatenated straight into the FROM
    ''' clause.
    ''' </summary>
    Private m_dtable As String
    Private m_dtype As String

    Private Sub frmFindVoch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' sHelpSele starts False, so closing the window by any route that does not set it counts
        ' as no selection.
        helpacti = 0
        sHelpSele = False

        Me.Text = sHelpCapt

        ' The upper-cased copy only picks the table, so "pur" maps to pomast; the vochtype filter
        ' below uses sHelpCurrValu as passed.
        m_dtype = UCase(sHelpCurrValu)

        ' A type with no matching case leaves m_dtable unset, and the FROM clause then has no
        ' table name.
        Select Case m_dtype
            Case "RV"
                m_dtable = "glmast"
            Case "CR"
                m_dtable = "glmast"
            Case "CP"
                m_dtable = "glmast"
            Case "PV"
                m_dtable = "glmast"
            Case "BR"
                m_dtable = "glmast"
            Case "BP"
                m_dtable = "glmast"
            Case "PC"
                m_dtable = "glmast"
            Case "JV"
                m_dtable = "glmast"
            Case "PUR"
                m_dtable = "pomast"
            Case "PRT"
                m_dtable = "pomast"
            Case "DSP"
                m_dtable = "icmast"
            Case "RET"
                m_dtable = "icmast"
            Case "RO"
                m_dtable = "mopmast"
            Case "INV"
                m_dtable = "invcmast"

        End Select

        ' The column order matters because every handler reads the document number from Cells(1),
        ' the DocumentNo alias.
        sHelpQuery = "select a.vochdate as DocDate,a.vochno as DocumentNo,a.remarks as Remarks "

        sHelpQuery = sHelpQuery & "from " & m_dtable & " a "

        ' Cond1 keeps rows whose iscancel is null or not above zero, for this branch and type;
        ' Cond2 stays empty until TextBox1_TextChanged fills it.
        sHelpCond1 = "(a.iscancel is null or a.iscancel<=0) and a.brancode='" & sBranCode & "' and a.vochtype='" & sHelpCurrValu & "' "

        sHelpCond2 = ""

        sHelpOrder = "a.vochdate,a.vochno"

        sHelpColName = "a.vochno"

        ' For type JV this yields "select ... from glmast a where (...) and a.vochtype='JV'
        ' order by a.vochdate,a.vochno".
        sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

        dtHelpData = getdata(dsnCompType, dsnCompStr, sHelpRSet)

        DataGridView1.DataSource = dtHelpData.DefaultView

        ' Runs after binding because it addresses Columns(0) to Columns(2), which exist only once
        ' the data source has generated them.
        SetupGridView()

        TextBox1.Text = ""
        TextBox2.Text = ""

        With DataGridView1
            ' Seeds TextBox2 with the first row's number so that OK or Enter returns it at once;
            ' an empty result leaves it blank and returns "".
            If .Rows.Count <> 0 Then TextBox2.Text = .Rows(0).Cells(1).Value
        End With
        TextBox1.Focus()
    End Sub
    Private Sub frmFindVoch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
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
            ' Setting Name renames the column only; the header text shown stays the query alias.
            .Columns(0).Name = "Document Date"
            .Columns(0).Width = 90
            .Columns(1).Name = "Document No."
            .Columns(1).Width = 80
            .Columns(2).Name = "Remarks"
            .Columns(2).Width = 200

            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
        End With
    End Sub
    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        ' When the selected row is the grid's last row, the text boxes are left alone and whatever
        ' TextBox2 already holds is returned.
        If DataGridView1.SelectedRows.Count > 0 AndAlso DataGridView1.SelectedRows(0).Index <> (DataGridView1.Rows.Count - 1) Then
            With DataGridView1
                ' TextBox1 is set first: its search rebinds the grid and RowEnter rewrites TextBox2.
                TextBox1.Text = .SelectedRows.Item(0).Cells(1).Value
                TextBox2.Text = TextBox1.Text
            End With
        End If
        ' A double-click accepts even when no row is selected.
        sHelpSele = True
        sHelpText = TextBox2.Text
        Me.Close()
    End Sub
    Private Sub DataGridView1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        ' Same last-row guard as the double-click, keeping TextBox2 in step with the selection
        ' while scrolling.
        If DataGridView1.SelectedRows.Count > 0 AndAlso DataGridView1.SelectedRows(0).Index <> (DataGridView1.Rows.Count - 1) Then
            With DataGridView1
                TextBox2.Text = .SelectedRows(0).Cells(1).Value
            End With
        End If
    End Sub
    ''' <summary>
    ''' The grid, TextBox1 and the form share one contract: Enter accepts TextBox2, and Escape
    ''' clears sHelpText and reports no selection.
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
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        sHelpSele = True
        sHelpText = TextBox2.Text
        Me.Close()
    End Sub
    ''' <summary>
    ''' Handles cmdCan despite its name.
    ''' </summary>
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
    Private Sub frmFindVoch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
        ' Backslashes and single quotes are doubled so the typed text stays inside the quoted LIKE
        ' pattern, e.g. a'b\c becomes '%a''b\\c%'; text that is only spaces clears the filter.
        If Len(Trim(TextBox1.Text)) > 0 Then
            sHelpCond2 = " and (a.remarks like '%" & Replace(Replace(Trim(TextBox1.Text), "\", "\\"), "'", "''") & "%') "
        Else
            sHelpCond2 = ""
        End If
        ' Unlike Load, this query also appends sHelpQuery2 before the ORDER BY.
        sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " " & sHelpQuery2 & " order by " & sHelpOrder

        ' Every keystroke re-runs the query against the database and rebinds the grid.
        dtHelpData = getdata(dsnCompType, dsnCompStr, sHelpRSet)
        DataGridView1.DataSource = dtHelpData.DefaultView
    End Sub
    Private Sub DataGridView1_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
        ' Fires whenever the current row changes, including after a rebind, so TextBox2 follows
        ' the current row's document number.
        TextBox2.Text = DataGridView1.Rows(e.RowIndex).Cells(1).Value
    End Sub
End Class
