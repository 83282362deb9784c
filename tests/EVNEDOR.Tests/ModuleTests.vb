''' <summary>
''' The value functions of GLModule and ICModule.
''' </summary>
Public Class ModuleTests
    <Test> Sub ChckGLVno_NumbersWithinTheMonthAndType()
        Reset("insert into glmast (brancode,vochtype,vochno) values (1,'JV','26120005'),(1,'JV','26120012'),(1,'RV','26120099'),(1,'JV','26110050');")
        ' A number is yyMM of the date plus a four-digit serial one past the highest of the same
        ' type and month. JV 26120012 gives 26120013, while RV 26120099 and November's 26110050
        ' are ignored. A type or month with no vouchers starts at 0001.
        Assert.AreEqual("26120013", ChckGLVno(#12/5/2026#, "JV"))
        Assert.AreEqual("26120001", ChckGLVno(#12/5/2026#, "PV"))
        Assert.AreEqual("27010001", ChckGLVno(#1/3/2027#, "JV"))
    End Sub

    Private Shared Function Rows(ByVal t As DataTable, ByVal col As String) As String
        Return String.Join(",", t.Rows.Cast(Of DataRow).Select(Function(r) r(col)))
    End Function

    <Test> Sub GetFunctionsReturnTheirRowsInOrder()
        Reset("insert into glacctgroup values ('Liabilities'),('Assets');insert into glAcctType values ('CASH'),('BANK');" &
              "insert into glaccts (acctcode,acctdesc,ctrldetl,iscancel) values ('02','Payables',1,0),('01','Receivables',1,null),('03','Cash',2,0),('04','Old',1,1);" &
              "insert into icitems values ('A1','Steel'),('B1','Cement');insert into icitemgroup values ('Metal'),('Bulk');" &
              "insert into icitemType values ('Stock'),('Service');insert into icitemctrl values ('Store'),('Goods');")
        Assert.AreEqual("Assets,Liabilities", Rows(GetAcctGroup(), "acctgroup"))
        Assert.AreEqual("BANK,CASH", Rows(GetAcctType(Nothing), "AcctType"))
        ' Control accounts are those with ctrldetl 1, ordered by description, and the cancelled
        ' Old is among them. Account codes leave out the cancelled 04 but keep 01, whose iscancel
        ' is null.
        Assert.AreEqual("Old,Payables,Receivables", Rows(GetCtrlAccounts(), "acctdesc"))
        Assert.AreEqual("01,02,03", Rows(GetAccountCode(), "acctcode"))
        ' Item codes come ordered by description, so Cement's B1 comes before Steel's A1.
        Assert.AreEqual("B1,A1", Rows(GetItemCode(), "itemcode"))
        Assert.AreEqual("Bulk,Metal", Rows(GetItemGroup(), "itemgroup"))
        Assert.AreEqual("Service,Stock", Rows(GetItemType(), "itemType"))
        Assert.AreEqual("Goods,Store", Rows(GetCtrlItems(), "ctrldesc"))
    End Sub
End Class
