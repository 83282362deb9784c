' Builds a cost-of-goods-sold statement for a date range, a set of checked branches and an
' optional project, and shows it as an HTML page in WebBrowser1. On load the form reads permission
' flags from sAccess, restores the last used dates from files under parameters, and fills the
' branch and project lists. Show then runs a grouped MySQL query, adds a per-item rate, totals
' quantity and amount into two text boxes, and renders the table. ConvertToHtmlFile reads those
' text boxes, so the totals must be computed before rendering. Print and preview act on the
' rendered page, while Excel export re-renders dtTable, which stays Nothing until Show has run
' once.
Imports System.Text
Imports System.IO
Public Class EvneDor
    Private misErrors As VariantType
    Private mQuery, mErrMessage As String
    ''' <summary>
    ''' Permission flags, each taken from one character of sAccess at load.
    ''' </summary>
    Dim AlowAdd, AlowEdt, AlowDel, AlowPrnt As Boolean
    ''' <summary>
    ''' Holds the last statement from Show, with Rate as a Double column; export reads it, and it
    ''' stays Nothing until Show has run.
    ''' </summary>
    Dim dtTable As DataTable
    Dim AlowExport, AlowEmail As Boolean

    ''' <summary>
    ''' Makes Enter act like Tab on text boxes, combo boxes and date pickers, so the user can move
    ''' through the filters with Enter.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        Select Case msg.WParam.ToInt32()
            Case Keys.Enter
                ' Type names are compared in upper case, so only these exact type names turn Enter
                ' into Tab; every other control, buttons included, keeps Enter's normal handling.
                Select Case Me.ActiveControl.GetType().Name.ToUpper
                    Case "TextBox".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "ComboBox".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "DateTimePicker".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case Else
                        Return MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    Private Sub EvneDor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mStr As String
        Dim AssemblyName As System.Reflection.AssemblyName = Me.GetType().Assembly.GetName()
        Dim strApplicationName As String = AssemblyName.Name
        Dim strFileName As String = strApplicationName + ".dll"
        Dim i As Integer
        Dim mtable As DataTable

        mStr = ""
        ' When the component file is missing, the caption ends in "Rel. " with no version.
        If File.Exists(sComponentPath & "\" & strFileName) Then
            mStr = FileVersionInfo.GetVersionInfo(sComponentPath & "\" & strFileName).FileVersion.ToString()
        End If
        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") Rel. " & mStr

        ' A flag is True only where its character is "1": positions 1 to 4 are add, edit, delete
        ' and print, and 6 and 7 are export and email, so "1101011" allows all but delete. Mid
        ' returns an empty string past the end, so a short sAccess leaves those flags False.
        AlowAdd = IIf(Mid(sAccess, 1, 1) = "1", True, False)
        AlowEdt = IIf(Mid(sAccess, 2, 1) = "1", True, False)
        AlowDel = IIf(Mid(sAccess, 3, 1) = "1", True, False)
        AlowPrnt = IIf(Mid(sAccess, 4, 1) = "1", True, False)
        AlowExport = IIf(Mid(sAccess, 6, 1) = "1", True, False)
        AlowEmail = IIf(Mid(sAccess, 7, 1) = "1", True, False)

        ' Preview and print share the print flag and are enabled here whenever they are shown.
        cmdPrvw.Visible = AlowPrnt
        cmdPrnt.Visible = cmdPrvw.Visible
        cmdPrvw.Enabled = True
        cmdPrnt.Enabled = cmdPrvw.Enabled
        ExportToExcelToolStripMenuItem.Visible = AlowExport

        ' A missing date file, a failed read, or text CDate can't parse leaves mdatefm or mdateto
        ' unchanged, since errors are skipped until On Error GoTo 0.
        On Error Resume Next
        If File.Exists(sStartupPath & "\parameters\datefm.txt") Then
            mdatefm = CDate(File.ReadAllText(sStartupPath & "\parameters\datefm.txt"))
        End If
        If File.Exists(sStartupPath & "\parameters\dateto.txt") Then
            mdateto = CDate(File.ReadAllText(sStartupPath & "\parameters\dateto.txt"))
        End If
        On Error GoTo 0

        With datefm
            .Format = DateTimePickerFormat.Custom
            .CustomFormat = sDTDefaultFMT
        End With
        With dateto
            .Format = DateTimePickerFormat.Custom
            .CustomFormat = sDTDefaultFMT
        End With

        ' Formatting with sDTDefaultFMT and parsing back drops any part of the date that the
        ' format does not show.
        datefm.Value = CDate(Format(mdatefm, sDTDefaultFMT))
        dateto.Value = CDate(Format(mdateto, sDTDefaultFMT))

        Me.Tag = sFormpara

        'Company Branches
        BranchList.Enabled = True
        ' Clearing first keeps item index i equal to row i of dtbranches, which SetItemCheckState
        ' relies on; only the user's own branch sBranCode starts checked.
        BranchList.Items.Clear()
        mtable = dtbranches
        For i = 0 To mtable.Rows.Count - 1 Step 1
            BranchList.Items.Add(mtable.Rows(i).Item("brancode") & " - " & mtable.Rows(i).Item("brandesc"))
            If mtable.Rows(i).Item("brancode") = sBranCode Then
                BranchList.SetItemCheckState(i, CheckState.Checked)
            End If
        Next

        bindProjects()
    End Sub
    ''' <summary>
    ''' Clears the selection and the text after binding, so no project filter applies until the user
    ''' picks one; Show tests this text to decide.
    ''' </summary>
    Private Sub bindProjects()
        Dim dt As DataTable = getprojects()
        projdesc.DisplayMember = "projdesc"
        projdesc.ValueMember = "projcode"
        projdesc.DataSource = dt.DefaultView
        projdesc.SelectedIndex = -1
        projdesc.Text = ""
    End Sub

    ''' <summary>
    ''' Reads the checked branches and the dates, saves the dates for the next Load, queries, adds
    ''' rates and totals, then renders the HTML into WebBrowser1.
    ''' </summary>
    Private Sub cmdShowReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow.Click
        Dim dtReader As DataTable
        Dim mRecCount As Double = 0

        mQuery = "select count(*) as cnt from aduseraccts where (alowview is not null and alowview>=1) and userid='" & Replace(sUserId, "'", "''") & "' "
        dtReader = getdata(dsnCompType, DBFunctions.dsnCompStr, mQuery)
        If dtReader.Rows.Count >= 1 Then
            mRecCount = IIf(IsDBNull(dtReader.Rows(0).Item("cnt")), 0, dtReader.Rows(0).Item("cnt"))
        End If
        sbranlist = ""
        ' Takes just the first character of each checked item's text, which starts with its branch
        ' code; with nothing checked, sbranlist stays empty and find_in_set matches no row.
        For Each chkBran As Object In BranchList.CheckedItems
            If Len(Trim(sbranlist)) <> 0 Then
                sbranlist = sbranlist & ","
            End If
            sbranlist = sbranlist & Strings.Left(UCase(chkBran.ToString), 1)
        Next

        mdatefm = CDate(Format(datefm.Value, sDTDefaultFMT))
        mdateto = CDate(Format(dateto.Value, sDTDefaultFMT))

        On Error Resume Next
        ' Saved in sDtQuery format for the next Load to parse; a failed write is ignored.
        IO.File.WriteAllText(sStartupPath & "\parameters\datefm.txt", Format(mdatefm, sDtQuery))
        IO.File.WriteAllText(sStartupPath & "\parameters\dateto.txt", Format(mdateto, sDtQuery))
        On Error GoTo 0

        misErrors = Nothing
        If misErrors > 0 Then
            Exit Sub
        End If
        ' Groups ictran lines by item: Qty sums absolute quantities and Amount sums costamnt with
        ' its sign flipped, so a line with costamnt -200 adds 200.
        mQuery = "select a.ItemCode,c.ItemDesc,sum(abs(a.qty)) as Qty,0 as Rate,"
        mQuery = mQuery & "sum(a.costamnt*-1) as Amount "
        mQuery = mQuery & "from (((ictran a "
        mQuery = mQuery & "left join icloca b on b.brancode=a.brancode and b.locacode=a.locacode) "
        mQuery = mQuery & "left join icitems c on c.itemcode=a.itemcode) "
        mQuery = mQuery & "left join glmast d on d.brancode=a.brancode and d.vochtype=a.vochtype and d.vochno=a.vochno) "
        ' Cancelled lines and non-stock transactions are left out, and BETWEEN includes both end
        ' dates.
        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) "
        mQuery = mQuery & "and (a.stcktran is not null and a.stcktran>=1) "
        mQuery = mQuery & "and a.vochdate between '" & Format(mdatefm, sDtQuery) & "' and '" & Format(mdateto, sDtQuery) & "' "
        ' Only the checked branches, whose codes sbranlist holds as "1,2".
        mQuery = mQuery & "and find_in_set(a.brancode, @branlist) "
        ' The project filter goes through the glmast voucher join, and Val puts the selected
        ' projcode into the SQL text as a number.
        If Len(Trim(projdesc.Text)) > 0 Then
            mQuery = mQuery & "and d.projcode=" & Val(projdesc.SelectedValue) & " "
        End If
        mQuery = mQuery & "group by a.itemcode,c.itemdesc "
        ' Drops items whose signed quantity nets to zero, such as 5 units with drcrsign 1 and 5
        ' with -1, even though their Qty shows 10.
        mQuery = mQuery & "having sum(abs(a.qty)*a.drcrsign)<>0 "
        mQuery = mQuery & "order by a.itemcode "

        ' sbranlist is bound as a parameter instead of being pasted into the SQL text.
        dtTable = getdataseq(dsnCompType, DBFunctions.dsnCompStr, mQuery, New MySql.Data.MySqlClient.MySqlParameter("@branlist", sbranlist))
        ' "0 as Rate" arrives as a whole-number column, so Rate is made a Double column before it is
        ' filled.
        Dim mRptTable As DataTable = dtTable.Clone()
        ' A column's DataType can only be changed while the table has no rows, hence the empty
        ' Clone, the type change, and then Load to copy the rows across.
        mRptTable.Columns("Rate").DataType = GetType(Double)
        mRptTable.Load(dtTable.CreateDataReader())
        dtTable = mRptTable

        For Each mRow As DataRow In dtTable.Rows
            ' Each row's Rate is set from calcDiv given that row's Amount and Qty.
            mRow.Item("rate") = calcDiv(Val(mRow.Item("amount")), Val(mRow.Item("qty")))
        Next
        ' These totals must be set before ConvertToHtmlFile, which copies tbalqty and tbalamnt
        ' into its Total row.
        On Error Resume Next
        ' With no rows the sums are null, and the totals are left blank.
        tbalqty.Text = dtTable.Compute("sum(qty)", "").ToString()
        tbalamnt.Text = dtTable.Compute("sum(amount)", "").ToString()
        On Error GoTo 0

        Dim mainContents As String = ""

        mainContents = ConvertToHtmlFile(dtTable)

        Me.Cursor = Cursors.Default
        ' Setting DocumentText replaces the page that preview and print later act on.
        WebBrowser1.DocumentText = mainContents

    End Sub
    ''' <summary>
    ''' Previews whatever page WebBrowser1 currently holds, which is the last one Show rendered.
    ''' </summary>
    Private Sub cmdPrvw_Click(sender As Object, e As EventArgs) Handles cmdPrvw.Click
        WebBrowser1.ShowPrintPreviewDialog()
    End Sub

    Private Sub cmdPrnt_Click(sender As Object, e As EventArgs) Handles cmdPrnt.Click
        WebBrowser1.ShowPrintDialog()
    End Sub
    Private Sub cmdXLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToExcelToolStripMenuItem.Click
        ' The statement is written as its HTML table, which Excel opens as a sheet. Before Show
        ' there is nothing to write.
        If dtTable Is Nothing Then Exit Sub
        ' Cancelling the dialog writes nothing. ConvertToHtmlFile takes the heading dates from the
        ' pickers as they are now, not from when Show ran.
        Using mDialog As New SaveFileDialog With {.Filter = "Excel (*.xls)|*.xls", .DefaultExt = "xls"}
            If mDialog.ShowDialog(Me) = DialogResult.OK Then File.WriteAllText(mDialog.FileName, ConvertToHtmlFile(dtTable))
        End Using
    End Sub
    Private Sub cmdPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefrPrnt(4)
    End Sub
    Private Sub cmdeMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefrPrnt(5)
    End Sub
    Private Sub RefrPrnt(ByVal destout As Integer)
        misErrors = Nothing
        If misErrors > 0 Then
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Restores the default cursor when the form is disposed.
    ''' </summary>
    Private Sub EvneDor_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shares the export menu item's Click with cmdXLS_Click, which does the export.
    ''' </summary>
    Private Sub ExportToExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToExcelToolStripMenuItem.Click

    End Sub

    Private Sub ExitToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem2.Click
        Me.Close()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    ''' <summary>
    ''' ClearSelected removes only the highlight. Show reads check states, and here every item ends
    ''' up checked.
    ''' </summary>
    Private Sub BranAll_Click(sender As Object, e As EventArgs) Handles BranAll.Click
        Dim i As Integer
        BranchList.ClearSelected()
        For i = 0 To BranchList.Items.Count - 1 Step 1
            BranchList.SetItemCheckState(i, CheckState.Checked)
        Next
    End Sub

    ''' <summary>
    ''' Checks only the items whose leading character, taken as a number, equals sBranCode and
    ''' unchecks the rest, much as Load does but matching on the item text instead of brancode.
    ''' </summary>
    Private Sub BranDefault_Click(sender As Object, e As EventArgs) Handles BranDefault.Click
        Dim i As Integer
        BranchList.ClearSelected()
        For i = 0 To BranchList.Items.Count - 1 Step 1
            BranchList.SelectedItem = i
            If Val(Strings.Left(UCase(BranchList.Items(i).ToString), 1)) = sBranCode Then
                BranchList.SetItemCheckState(i, CheckState.Checked)
            Else
                BranchList.SetItemCheckState(i, CheckState.Unchecked)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds one HTML page: company and title headings, the date range from the pickers, a header
    ''' row of column names, one row per DataRow, and a Total row.
    ''' </summary>
    Private Function ConvertToHtmlFile(ByVal myTable As DataTable) As String
        Dim myHtml As New StringBuilder()

        ' Export checks dtTable for Nothing before calling, so this fires only for a caller that
        ' passes Nothing.
        If myTable Is Nothing Then
            Throw New ArgumentNullException("myTable")
        End If

        myHtml.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
        myHtml.Append("<head>")
        myHtml.Append("<title>")
        myHtml.Append("</title>")

        myHtml.Append("<style>")
        myHtml.Append("p.ex1 {")
        myHtml.Append("padding-bottom: 25px;")
        myHtml.Append("}")
        myHtml.Append("</style>")
        myHtml.Append("</head>")

        myHtml.Append("<body>")
        myHtml.Append("<br />")
        myHtml.Append("<center><h1>" & sCompName & "</center></h1>")
        myHtml.Append("<center><h3>Cost of Goods Sold - Statement</center></h3>")
        myHtml.Append("<center><h5>Date Range " & Format(datefm.Value, sDTDefaultFMT) & " - " & Format(dateto.Value, sDTDefaultFMT) & "</center></h5>")
        myHtml.Append("<p class='ex1'>")
        myHtml.Append("<table width='100%' align='center' border='1px' cellpadding='5' cellspacing='0' ")
        myHtml.Append("style='border: solid 1px Silver; font-size: x-small;'>")

        Dim rightAlignColumns As String = ""

        ' Right alignment comes from a substring test on this upper-cased list, so QTY, RATE and
        ' AMOUNT match, and so would any name contained in that text.
        rightAlignColumns = UCase("Qty,Rate,Amount")

        myHtml.Append("<tr align='center' valign='top'>")
        For Each myColumn As DataColumn In myTable.Columns
            If rightAlignColumns.Contains(UCase(myColumn.ColumnName)) Then
                myHtml.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
            Else
                myHtml.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
            End If
            myHtml.Append(myColumn.ColumnName)
            myHtml.Append("</td>")
        Next
        myHtml.Append("</tr>")

        myHtml.Append("<tr align='left' valign='top'>")
        For Each myRow As DataRow In myTable.Rows
            myHtml.Append("<tr align='left' valign='top'>")
            For Each myColumn As DataColumn In myTable.Columns
                If rightAlignColumns.Contains(UCase(myColumn.ColumnName)) Then
                    myHtml.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                Else
                    myHtml.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                End If
                ' DBNull values and blank text are both written as &nbsp;.
                If IsDBNull(myRow(myColumn.ColumnName)) Then
                    myHtml.Append("&nbsp;")
                ElseIf Len(Trim(myRow(myColumn.ColumnName).ToString())) <= 0 Then
                    myHtml.Append("&nbsp;")
                Else
                    ' Values are written through ToString, so numbers appear unrounded in the
                    ' current culture's default format.
                    myHtml.Append(myRow(myColumn.ColumnName).ToString())
                End If
                myHtml.Append("</td>")
            Next
        Next
        myHtml.Append("</tr>")

        ' The Total row takes its numbers from the text boxes, not from myTable, so it shows what
        ' Show last computed.
        myHtml.Append("<tr align='center' valign='top'>")
        myHtml.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        myHtml.Append("</td>")
        myHtml.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        myHtml.Append("</td>")
        myHtml.Append("<td align='center' valign='top' style='border: solid 1px black;'>")
        myHtml.Append("Total : ")
        myHtml.Append("</td>")
        myHtml.Append("<td align='right' valign='top' style='border: solid 1px black;'>")
        myHtml.Append(tbalqty.Text)
        myHtml.Append("</td>")
        myHtml.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        myHtml.Append("</td>")
        myHtml.Append("<td align='right' valign='top' style='border: solid 1px black;'>")
        myHtml.Append(tbalamnt.Text)
        myHtml.Append("</td>")
        myHtml.Append("</tr>")

        myHtml.Append("</table>")

        myHtml.Append("</p>")
        myHtml.Append("</body>")
        myHtml.Append("</html>")

        Return myHtml.ToString()
    End Function

End Class
