''' <summary>
''' The shared lookup windows, opened as the suite's entry forms open them.
''' </summary>
Public Class LookupTests
    ''' <summary>
    ''' For branch 1, only C1 and B1 are active cash or bank detail accounts; a null iscancel or
    ''' inactive counts as active. S1 is income, C2 cancelled, C3 inactive, C4 in branch 2 and C5
    ''' has ctrldetl 1, and all of these stay out of the cash list.
    ''' </summary>
    Const Accounts As String = "insert into glaccts (brancode,acctcode,acctdesc,accttype,ctrldetl,iscancel,inactive) values " &
        "(1,'C1','Cash in hand','CASH',2,0,0),(1,'B1','Bank Main','BANK',2,null,null),(1,'S1','Sales','INCOME',2,0,0)," &
        "(1,'C2','Old cash','CASH',2,1,0),(1,'C3','Idle cash','CASH',2,0,1),(2,'C4','North cash','CASH',2,0,0),(1,'C5','Cash control','CASH',1,0,0);"

    ''' <summary>
    ''' Skips the grid's blank new-row placeholder so that only data rows are joined.
    ''' </summary>
    Private Shared Function Column(ByVal grid As DataGridView, ByVal col As Integer) As String
        Return String.Join(",", grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(col).Value))
    End Function

    <Test> Sub HelpShow_ListsTheBranchActiveCashAndBankAccounts_OkReturnsTheChosenCode()
        Reset(Accounts)
        Dim listed As String = ""
        ' The timer is armed before HelpShow because HelpShow does not return until the window
        ' closes. The list reads B1, C1 by code, so row 1 picks C1.
        WhenShown(Of FindWind)(Sub(w)
                                   listed = w.Text & ":" & Column(w.DataGridView1, 0)
                                   w.DataGridView1.CurrentCell = w.DataGridView1.Rows(1).Cells(0)
                                   w.cmdOK.PerformClick()
                               End Sub)
        ' The lookup name is accepted in lower case here and in upper case in the other tests.
        Assert.AreEqual("C1", HelpShow("cashcode", "", "OLD", "acctcode"))
        Assert.AreEqual("Find : Cash Accounts:B1,C1", listed)
    End Sub

    ''' <summary>
    ''' Raises the grid's DoubleClick through the protected OnDoubleClick, as a mouse double-click
    ''' would, after moving the current cell to the row.
    ''' </summary>
    Private Shared Sub DoubleClick(ByVal grid As DataGridView, ByVal row As Integer)
        grid.CurrentCell = grid.Rows(row).Cells(0)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {EventArgs.Empty})
    End Sub

    <Test> Sub FindWind_DoubleClickReturnsTheChosenRow_AnOpenerWithoutABaseConditionSearches()
        Reset(Accounts & "insert into glaccts (brancode,acctcode,acctdesc,accttype,ctrldetl) values (1,'M1','Main','BANK',2);")
        ' With M1 added, the sorted list is B1, C1, M1, so row 2 is M1.
        WhenShown(Of FindWind)(Sub(w) DoubleClick(w.DataGridView1, 2))
        Assert.AreEqual("M1", HelpShow("CASHCODE", "", "OLD", "acctcode"))
        ' Sets the shared lookup state by hand with an empty base condition and reuses the order
        ' left by the previous HelpShow. Typing main must then match both descriptions that
        ' contain Main.
        sHelpQuery = "select acctcode,acctdesc from glaccts "
        sHelpCond1 = ""
        sHelpRSet = sHelpQuery & " order by " & sHelpOrder
        Using f As New FindWind
            f.Show()
            f.TextBox1.Text = "main"
            Assert.AreEqual("B1,M1", Column(f.DataGridView1, 0))
        End Using
    End Sub

    <Test> Sub HelpShow_TypingFilters_EnterReturnsTheCode_CancelOrAnUnknownCodeReturnsTheCurrentValue()
        Reset(Accounts)
        ' Typing hand leaves only Cash in hand, and Enter returns C1.
        Answer("hand", "{ENTER}")
        Assert.AreEqual("C1", HelpShow("CASHCODE", "", "OLD", "acctcode"))
        WhenShown(Of FindWind)(Sub(w) w.cmdCan.PerformClick())
        ' Cancel gives back the current value and clears sHelpSele.
        Assert.AreEqual("OLD", HelpShow("CASHCODE", "", "OLD", "acctcode"))
        Assert.IsFalse(sHelpSele)
        ' No window is armed here, so an unknown lookup name must return the current value without
        ' opening one.
        Assert.AreEqual("X", HelpShow("NOSUCHCODE", "", "X", "acctcode"))
    End Sub

    ''' <summary>
    ''' Branch 1 DSP vouchers are 26120001 to 26120003; the branch 2 voucher and the RV voucher stay
    ''' out.
    ''' </summary>
    Const Vouchers As String = "insert into glmast (brancode,vochtype,vochno,vochdate,prtyname) values " &
        "(1,'DSP','26120001','2026-12-01','Alpha'),(1,'DSP','26120002','2026-12-02','Beta'),(1,'DSP','26120003','2026-12-03','Gamma')," &
        "(2,'DSP','26120004','2026-12-03','Gamma'),(1,'RV','26120005','2026-12-03','Gamma');"

    ''' <summary>
    ''' Puts the voucher type in sHelpCurrValu and the branch on the form before ShowDialog, runs
    ''' act, confirms the current row with OK, and returns sHelpText.
    ''' </summary>
    Private Shared Function FindStck(ByVal act As Action(Of FindStck)) As String
        sHelpCurrValu = "DSP"
        WhenShown(Of FindStck)(Sub(w)
                                   act(w)
                                   w.cmdOK.PerformClick()
                               End Sub)
        Using f As New FindStck
            f.brancode.Text = sBranCode
            f.ShowDialog()
        End Using
        Return sHelpText
    End Function

    <Test> Sub FindStck_ListsTheTypeOfTheBranch_AutoRefreshSearchKeepsTheTypedText()
        Reset(Vouchers)
        sFindAutoRefr = True
        Dim listed, found, search As String
        ' With auto-refresh on, typing Gamma filters at once to its voucher and the typed text
        ' stays in the box. Typing 0002 later finds a voucher by its number.
        Assert.AreEqual("26120003", FindStck(Sub(w)
                                                 listed = Column(w.DataGridView1, 1)
                                                 w.TextBox1.Text = "Gamma"
                                                 found = Column(w.DataGridView1, 1)
                                                 search = w.TextBox1.Text
                                             End Sub))
        Assert.AreEqual("26120001,26120002,26120003", listed)
        Assert.AreEqual("26120003", found)
        Assert.AreEqual("Gamma", search)
        Assert.AreEqual("26120002", FindStck(Sub(w) w.TextBox1.Text = "0002"))
    End Sub

    <Test> Sub FindStck_WithoutAutoRefresh_SearchesOnFindNow()
        Reset(Vouchers)
        Dim before As String = Nothing
        Assert.AreEqual("26120002", FindStck(Sub(w)
                                                 w.TextBox1.Text = "Beta"
                                                 before = Column(w.DataGridView1, 1)
                                                 w.FindNow.PerformClick()
                                             End Sub))
        ' Without auto-refresh, the grid shows no rows after typing until FindNow runs the search.
        Assert.AreEqual("", before)
    End Sub

    Private Shared Function FindVoch(ByVal type As String, ByVal act As Action(Of FindVoch)) As String
        sHelpCurrValu = type
        WhenShown(Of FindVoch)(Sub(w)
                                   act(w)
                                   w.cmdOK.PerformClick()
                               End Sub)
        Using f As New FindVoch
            f.ShowDialog()
        End Using
        Return sHelpText
    End Function

    <Test> Sub FindVoch_ReturnsTheSelectedDocumentAfterAScroll()
        ' Forty PUR documents, P01 to P40, come from the MariaDB sequence table seq_1_to_40, so
        ' row 5 is P06.
        Reset("insert into pomast (brancode,vochtype,vochno,vochdate,remarks,iscancel) select 1,'PUR',concat('P',lpad(seq,2,'0')),'2026-12-01',concat('doc ',seq),0 from seq_1_to_40;")
        Assert.AreEqual("P06", FindVoch("PUR", Sub(w)
                                                 w.DataGridView1.CurrentCell = w.DataGridView1.Rows(5).Cells(0)
                                                 ' Ten notches of the mouse wheel, as the grid receives them.
                                                 For i = 1 To 10
                                                     ' Each call scrolls one notch down (delta -120). OK
                                                     ' must still return the row chosen before the
                                                     ' scroll.
                                                     GetType(Control).GetMethod("OnMouseWheel", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                                         Invoke(w.DataGridView1, {New MouseEventArgs(MouseButtons.None, 0, 10, 10, -120)})
                                                 Next
                                             End Sub))
    End Sub

    <Test> Sub FindVoch_ListsTheTypeFromItsMasterTable_SearchesByRemarks()
        Reset("insert into glmast (brancode,vochtype,vochno,vochdate,remarks) values (1,'JV','G1','2026-12-01','rent'),(1,'RV','G2','2026-12-01','rent');" &
              "insert into pomast values (1,'PUR','P1','2026-12-01','steel bars for P2',0),(1,'PUR','P2','2026-12-02','cement bags',null),(1,'PUR','P3','2026-12-02','cement',1),(2,'PUR','P4','2026-12-02','cement',0);" &
              "insert into icmast values (1,'DSP','I1','2026-12-01','issue',0);insert into mopmast values (1,'RO','M1','2026-12-01','order',0);" &
              "insert into invcmast values (1,'INV','V1','2026-12-01','invoice',0);")
        Dim listed As New List(Of String)
        ' Each type is read from its own master table: JV from glmast, PUR from pomast, DSP from
        ' icmast, RO from mopmast and INV from invcmast. The RV voucher, the cancelled P3 and
        ' branch 2's P4 stay out, while P2, with a null iscancel, is listed.
        For Each type In {"JV", "PUR", "DSP", "RO", "INV"}
            FindVoch(type, Sub(w) listed.Add(Column(w.DataGridView1, 1)))
        Next
        CollectionAssert.AreEqual({"G1", "P1,P2", "I1", "M1", "V1"}, listed)
        ' Searching by remarks, cement matches P2; P1 only names P2 in its text and does not
        ' contain cement.
        Assert.AreEqual("P2", FindVoch("PUR", Sub(w) w.TextBox1.Text = "cement"))
        Assert.AreEqual("P2", FindVoch("PUR", Sub(w) DoubleClick(w.DataGridView1, 1)))
    End Sub

    <Test> Sub FindVoucher_ListsGLLinesWithNamesAndSplitsDebitCredit_SearchesByNumber()
        ' The branch 1 JV lines that count are J1's two lines, J2 with a null iscancel, and J12.
        ' J3 is cancelled, R1 is RV and J4 is in branch 2.
        Reset(Accounts & "insert into gltran (brancode,vochtype,vochno,vochdate,acctcode,drcrtype,amount,iscancel) values " &
              "(1,'JV','J1','2026-12-01','C1','D',100,0),(1,'JV','J1','2026-12-01','S1','C',100,0),(1,'JV','J2','2026-12-02','B1','D',50,null)," &
              "(1,'JV','J3','2026-12-02','B1','D',70,1),(1,'RV','R1','2026-12-02','B1','D',70,0),(2,'JV','J4','2026-12-02','C4','D',70,0),(1,'JV','J12','2026-11-30','S1','C',5,0);")
        sHelpCurrValu = "JV"
        Dim listed As String = Nothing
        WhenShown(Of FindVoucher)(Sub(w)
                                      listed = String.Join(";", Enumerable.Range(1, 5).Select(Function(c) Column(w.DataGridView1, c)))
                                      ' J12 does not contain J2, so J2 is the row that OK returns.
                                      w.TextBox1.Text = "J2"
                                      w.cmdOK.PerformClick()
                                  End Sub)
        Using f As New FindVoucher
            f.ShowDialog()
        End Using
        Assert.AreEqual("J2", sHelpText)
        ' Columns 1 to 5 are number, account code, account name, debit and credit. A D amount
        ' fills the debit column and a C amount the credit column, both with two decimals and 0.00
        ' in the other. J12 is dated before the rest and lists first.
        Assert.AreEqual("J12,J1,J1,J2;S1,C1,S1,B1;Sales,Cash in hand,Sales,Bank Main;0.00,100.00,0.00,50.00;5.00,0.00,100.00,0.00", listed)
        ' Row 1 is J1's first line, so double-clicking it returns J1.
        WhenShown(Of FindVoucher)(Sub(w) DoubleClick(w.DataGridView1, 1))
        Using f As New FindVoucher
            f.ShowDialog()
        End Using
        Assert.AreEqual("J1", sHelpText)
    End Sub
End Class
