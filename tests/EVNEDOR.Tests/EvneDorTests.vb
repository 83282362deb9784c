''' <summary>
''' Drives the cost of goods sold statement form against the seeded company database: each test
''' calls Reset, with the Rows data where it needs stock movements, then works a form through its
''' controls. Shown sets both pickers, clicks Show and reads the form's private dtTable through
''' Field, and Cells flattens that table into one string that can be compared. Modal windows are
''' answered by timers from WhenShown and Answer, and those timers must be armed before the click
''' that opens the window.
''' </summary>
Public Class EvneDorTests
    ''' <summary>
    ''' Branch 1 lines in the tested range are A100 on V1 and V2, B200 on V2, and C300, which its
    ''' RET line nets to zero. D400 belongs to branch 2, and the last three A100 lines are outside
    ''' the range, cancelled, or not stock movements. A null iscancel still counts. glmast ties V1
    ''' to project 10, and V2 and V3 to project 20.
    ''' </summary>
    Const Rows As String = "insert into icitems values ('A100','Cement'),('B200','Steel'),('C300','Sand'),('D400','Rock');" &
        "insert into glmast (brancode,vochtype,vochno,projcode) values (1,'DSP','V1',10),(1,'DSP','V2',20),(2,'DSP','V3',20);" &
        "insert into ictran (brancode,vochtype,vochno,vochdate,itemcode,qty,drcrsign,costamnt,stcktran,iscancel) values " &
        "(1,'DSP','V1','2026-12-01','A100',10,-1,-250,1,0),(1,'DSP','V2','2026-12-31','A100',-2,-1,-50,1,null)," &
        "(1,'DSP','V2','2026-12-05','B200',3,-1,-100,1,0)," &
        "(1,'DSP','V1','2026-12-05','C300',5,-1,-50,1,0),(1,'RET','V9','2026-12-06','C300',5,1,50,1,0)," &
        "(2,'DSP','V3','2026-12-05','D400',4,-1,-40,1,0)," &
        "(1,'DSP','V1','2026-11-30','A100',1,-1,-9,1,0),(1,'DSP','V1','2026-12-02','A100',1,-1,-9,1,1),(1,'DSP','V1','2026-12-02','A100',1,-1,-9,0,0)"

    ''' <summary>
    ''' Reads the table rather than the grid, so numeric cells keep their types for Cells.
    ''' </summary>
    Private Function Shown(ByVal f As EvneDor, ByVal fm As Date, ByVal upto As Date) As DataTable
        f.datefm.Value = fm
        f.dateto.Value = upto
        f.cmdShow.PerformClick()
        Return CType(Field(f, "dtTable"), DataTable)
    End Function

    ''' <summary>
    ''' Numbers print with at most two decimals, so 100/3 gives 33.33 and 12.0 gives 12.
    ''' </summary>
    Private Shared Function Cells(ByVal t As DataTable) As String
        Return String.Join(";", t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray.Select(Function(v) If(IsNumeric(v), CDbl(v).ToString("0.##"), v)))))
    End Function

    ''' <summary>
    ''' Dates saved as yyyy-MM-dd in the parameter files must reach both pickers. Projects list by
    ''' description, Bridge before Tower, with none chosen.
    ''' </summary>
    <Test> Sub Start_ShowsSessionBranchesProjectsSavedDatesAndPrint()
        Reset()
        File.WriteAllText(ParamFile("datefm"), "2026-11-01")
        File.WriteAllText(ParamFile("dateto"), "2026-11-30")
        Using f As New EvneDor
            f.Show()
            Assert.AreEqual("Cost of Goods Sold @ Company (admin) Rel. ", f.Text)
            CollectionAssert.AreEqual({"1 - Main", "2 - North"}, f.BranchList.Items)
            CollectionAssert.AreEqual({"1 - Main"}, f.BranchList.CheckedItems)
            CollectionAssert.AreEqual({"Bridge", "Tower"}, f.projdesc.Items.Cast(Of DataRowView).Select(Function(r) r("projdesc")))
            Assert.AreEqual("", f.projdesc.Text)
            Assert.AreEqual(#11/1/2026#, f.datefm.Value)
            Assert.AreEqual(#11/30/2026#, f.dateto.Value)
            Assert.IsTrue(f.cmdPrvw.Visible And f.cmdPrnt.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' With a 0 in the fourth place of the access string, the preview and print buttons are hidden.
    ''' Without parameter files, both pickers take today.
    ''' </summary>
    <Test> Sub Start_WithoutPrintRightOrSavedDates_HidesPrintAndTakesDefaults()
        Reset()
        sAccess = "1110111"
        Using f As New EvneDor
            f.Show()
            Assert.IsFalse(f.cmdPrvw.Visible Or f.cmdPrnt.Visible)
            Assert.AreEqual(Today, f.datefm.Value)
            Assert.AreEqual(Today, f.dateto.Value)
        End Using
    End Sub

    <Test> Sub Show_ListsNetIssuedItemsOfTheRangeAndBranchWithTotalsAndSavesDates()
        Reset(Rows)
        Using f As New EvneDor
            f.Show()
            Dim t = Shown(f, #12/1/2026#, #12/31/2026#)
            ' Branch 1 only: A100's lines sum to 12 units and 300 of cost, so 300/12 = 25, and
            ' B200 gives 100/3 = 33.33. C300 drops out at zero. The totals are 12+3 = 15 and
            ' 300+100 = 400.
            Assert.AreEqual("1,A100,Cement,12,25,300;2,B200,Steel,3,33.33,100", Cells(t))
            Assert.AreEqual(15, CDbl(f.tbalqty.Text))
            Assert.AreEqual(400, CDbl(f.tbalamnt.Text))
            Assert.AreEqual("2026-12-01", File.ReadAllText(ParamFile("datefm")))
            Assert.AreEqual("2026-12-31", File.ReadAllText(ParamFile("dateto")))
        End Using
        ' A new form must reopen with the range that Show saved.
        Using f As New EvneDor
            f.Show()
            Assert.AreEqual(#12/1/2026#, f.datefm.Value)
            Assert.AreEqual(#12/31/2026#, f.dateto.Value)
        End Using
    End Sub

    <Test> Sub Show_TakesTheCheckedBranchesAndTheChosenProject_ABlankRangeBlanksTheTotals()
        Reset(Rows)
        Using f As New EvneDor
            f.Show()
            f.BranAll.PerformClick()
            ' Checking both branches adds D400 at 40/4 = 10.
            Assert.AreEqual("1,A100,Cement,12,25,300;2,B200,Steel,3,33.33,100;3,D400,Rock,4,10,40", Cells(Shown(f, #12/1/2026#, #12/31/2026#)))
            f.projdesc.SelectedValue = 20
            ' Project 20 keeps only V2 and V3, so A100 falls to its V2 line, 2 units for 50.
            Assert.AreEqual("1,A100,Cement,2,25,50;2,B200,Steel,3,33.33,100;3,D400,Rock,4,10,40", Cells(Shown(f, #12/1/2026#, #12/31/2026#)))
            f.BranchList.SetItemChecked(0, False)
            Assert.AreEqual("1,D400,Rock,4,10,40", Cells(Shown(f, #12/1/2026#, #12/31/2026#)))
            Shown(f, #1/1/2025#, #1/31/2025#)
            ' A range without rows leaves both total boxes empty rather than zero.
            Assert.AreEqual("", f.tbalqty.Text & f.tbalamnt.Text)
        End Using
    End Sub

    <Test> Sub SelectAllChecksEveryBranch_SelectDefaultOnlyTheSessionBranch()
        Reset()
        Using f As New EvneDor
            f.Show()
            f.BranAll.PerformClick()
            Assert.AreEqual(2, f.BranchList.CheckedItems.Count)
            f.BranDefault.PerformClick()
            CollectionAssert.AreEqual({"1 - Main"}, f.BranchList.CheckedItems)
        End Using
    End Sub

    <Test> Sub CloseFileExitAndExitCloseTheWindow()
        Reset()
        ' Closing a shown modeless form disposes it, so IsDisposed proves that each of the three
        ' items closed the window.
        For Each item In New Func(Of EvneDor, ToolStripItem)() {Function(x As EvneDor) x.cmdExt, Function(x As EvneDor) x.ExitToolStripMenuItem2, Function(x As EvneDor) x.ExitToolStripMenuItem}
            Dim f As New EvneDor
            f.Show()
            item(f).PerformClick()
            Assert.IsTrue(f.IsDisposed)
        Next
    End Sub
    <Test> Sub EnterMovesOnLikeTabInDatePickersAndCombos()
        Reset()
        Dim reached As New List(Of String)
        Using f As New EvneDor
            Dim steps As New Queue(Of Control)({f.datefm, f.projdesc, Nothing})
            Dim tm As New Timer With {.Interval = 200}
            ' ShowDialog blocks, so the dialog's message loop delivers these ticks. The first tick
            ' only focuses datefm and presses Enter. Each later tick first records where that
            ' Enter moved the focus, and the Nothing entry closes the form, which ends ShowDialog.
            AddHandler tm.Tick, Sub()
                                    If steps.Count < 3 Then reached.Add(f.ActiveControl.Name)
                                    Dim c = steps.Dequeue()
                                    If c Is Nothing Then tm.Dispose() : f.Close() : Return
                                    c.Focus()
                                    SendKeys.Send("{ENTER}")
                                End Sub
            tm.Start()
            f.ShowDialog()
        End Using
        CollectionAssert.AreEqual({"dateto", "WebBrowser1"}, reached)
    End Sub

    <Test> Sub ExportWritesTheShownStatementAsAnExcelSheet()
        Reset(Rows)
        Dim xls = Path.Combine(Path.GetTempPath(), "cogs.xls")
        File.Delete(xls)
        Using f As New EvneDor
            f.Show()
            f.BranAll.PerformClick()
            Dim t = Shown(f, #12/1/2026#, #12/31/2026#)
            Answer(xls, "{ENTER}")
            f.ExportToExcelToolStripMenuItem.PerformClick()
            Dim cells = Text.RegularExpressions.Regex.Matches(File.ReadAllText(xls), "<td[^>]*>(.*?)</td>").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value)
            ' The expected cells are the column names, then every row's cells, then a six-cell
            ' total row with the label in the third column and the totals in the fourth and sixth.
            Dim expected = t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).
                Concat(t.Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray.Select(Function(v) v.ToString()))).
                Concat({"", "", "Total : ", f.tbalqty.Text, "", f.tbalamnt.Text})
            CollectionAssert.AreEqual(expected, cells)
            Assert.AreEqual(3, t.Rows.Count)
        End Using
    End Sub

    <Test> Sub ExportWritesNothingBeforeShowOnCancelOrWithoutTheRight()
        Reset(Rows)
        Dim xls = Path.Combine(Path.GetTempPath(), "cogs.xls")
        File.Delete(xls)
        Dim opened = False
        Using f As New EvneDor
            f.Show()
            ' The Using disposes the watcher right after the click. Since no window opens, the
            ' timer would otherwise stay armed and could close the statement form itself, which is
            ' also a visible Form.
            Using WhenShown(Of Form)(Sub(d)
                                         opened = True
                                         d.Close()
                                     End Sub)
                f.ExportToExcelToolStripMenuItem.PerformClick()
            End Using
            Assert.IsFalse(opened)
            Shown(f, #12/1/2026#, #12/31/2026#)
            WhenShown(Of Form)(Sub(d) d.Close())
            f.ExportToExcelToolStripMenuItem.PerformClick()
            Assert.IsFalse(File.Exists(xls))
            Assert.IsTrue(f.ExportToExcelToolStripMenuItem.Available)
        End Using
        sAccess = "1111000"
        Using f As New EvneDor
            f.Show()
            Assert.IsFalse(f.ExportToExcelToolStripMenuItem.Available)
        End Using
    End Sub
End Class
