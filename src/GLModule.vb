' Looks up general-ledger data in the company database through getdata with dsnCompType and
' dsnCompStr. It issues the next voucher number for a voucher type and month, and returns
' DataTables of account groups, types, control accounts and active account codes for pick lists.
Imports MySql.Data.MySqlClient
Module GLModule
    ''' <summary>
    ''' Voucher numbers are eight digits whose first four are the voucher date formatted yyMM. The
    ''' highest number of this type with that prefix is incremented, so a maximum of 12340007 gives
    ''' 12340008.
    ''' </summary>
    Public Function ChckGLVno(ByVal mvochdate, ByVal mvochtype) As String
        Dim mtable As DataTable
        Dim mSQuery As String

        mSQuery = "select max(vochno) as MaxVochno "
        mSQuery = mSQuery & "from glmast "
        mSQuery = mSQuery & "where vochtype='" & Replace(mvochtype, "'", "''") & "' "
        mSQuery = mSQuery & "and left(vochno,4)='" & Format(mvochdate, "yyMM") & "' "

        mtable = getdata(dsnCompType, dsnCompStr, mSQuery)

        If mtable.Rows.Count >= 1 Then
            ' With no voucher yet under this prefix, MAX returns NULL and numbering starts at the
            ' prefix followed by 0001.
            If IsDBNull(mtable.Rows(0)("MaxVochno")) = True Then
                ChckGLVno = Format(mvochdate, "yyMM") & "0001"
            Else
                ChckGLVno = Format(Val(mtable.Rows(0)("maxvochno")) + 1, "00000000")
            End If
        Else
            ' With no row at all, an all-zero number is returned rather than a prefixed one.
            ChckGLVno = "00000000"
        End If
    End Function

#Region "FUNCTIONS GET VALUES"
    
    Public Function GetAcctGroup() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select acctgroup from glacctgroup order by acctgroup")
    End Function
    Public Function GetAcctType(ByVal code) As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select AcctType from glAcctType order by accttype")
    End Function
    Public Function GetCtrlAccounts() As DataTable
        ' ctrldetl=1 limits the list to control accounts; the help lookups use ctrldetl=2 instead.
        Return getdata(dsnCompType, dsnCompStr, "select acctdesc,acctcode from glaccts where ctrldetl=1 order by acctdesc")
    End Function
    
    Public Function GetAccountCode() As DataTable
        ' Cancelled accounts are excluded; a NULL iscancel counts as not cancelled.
        Return getdata(dsnCompType, dsnCompStr, "select acctcode from glaccts where (iscancel is null or iscancel<=0) order by acctcode")
    End Function
#End Region

End Module
