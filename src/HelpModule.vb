''' <summary>
''' Runs lookup dialogs through module-level fields shared with the FindWind form. HelpShow clears
''' the per-call fields, fills caption, column layout and a complete SQL statement for the requested
''' lookup key, then opens FindWind modally. After the dialog closes, sHelpSele and sHelpText decide
''' what the caller gets back. Because this state is global, only one lookup can be in progress at a
''' time, and each call overwrites the previous one's settings.
''' </summary>
Module HelpModule
    ''' <summary>
    ''' sHelpSele is read after the dialog closes; while it stays False, HelpShow hands back the
    ''' caller's current value.
    ''' </summary>
    Public sHelpSele As Boolean
    Public sHelpExst As Boolean
    Public sHelpText, sHelpCapt, sHelpRSet, sshelptext As Object
    ''' <summary>
    ''' Comma-separated column widths, one per selected column; every lookup here uses two columns,
    ''' code and description.
    ''' </summary>
    Public sHelpColWidth As String
    ''' <summary>
    ''' sHelpCol and sHelpDescCol index the select list: 0 is the code column, 1 the description
    ''' column.
    ''' </summary>
    Public sHelpCol As Integer
    Public sHelpDescCol As Integer
    Public sHelpQuery As String
    Public sHelpCond1, sHelpCond2, sHelpQuery2, sHelpOrder As String
    Public sHelpCurrValu As Object
    Public sHelpColName As String
    Public sHelpRetuCol As String

    ''' <summary>
    ''' memVar picks the lookup; currValu is both published to the dialog and the fallback result;
    ''' retuCol is passed through in sHelpRetuCol.
    ''' </summary>
    Public Function HelpShow(ByVal memVar As String, ByVal progName As String, ByVal currValu As String, ByVal retuCol As String) As String
        ' Upper-casing makes the key match the Select Case labels regardless of how the caller
        ' cased it.
        memVar = UCase(memVar)
        progName = UCase(progName)

        ' Only these fields are reset per call; sHelpColWidth, sHelpDescCol, sHelpQuery,
        ' sHelpOrder and sHelpColName are set only inside a matching Case and otherwise keep the
        ' values from the previous lookup.
        sHelpSele = False
        sHelpText = ""
        sHelpExst = False
        sHelpCapt = memVar
        sHelpRSet = ""
        sHelpCurrValu = currValu
        sHelpCol = 0
        sHelpRetuCol = retuCol
        sHelpCond1 = ""
        sHelpCond2 = ""
        sHelpQuery2 = ""

        ' A key with no Case leaves sHelpExst False, so no dialog opens and currValu is returned
        ' unchanged.
        Select Case memVar
            Case "PRTYCODE"
                sHelpCapt = "Find : Parties"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts "
                ' Parties are detail accounts (ctrldetl=2) that are neither cancelled nor inactive
                ' and whose account type is one of the three listed; NULL flags count as not set.
                sHelpCond1 = "(iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) and ctrldetl=2 and  accttype in('ACCOUNTS RECEIVABLE','CUSTOMERS','PARTIES') "
                ' Every lookup is restricted to the current branch held in sBranCode.
                sHelpCond1 = sHelpCond1 & "and brancode='" & sBranCode & "' "
                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                ' The full statement is assembled last from the parts above, so sHelpCond2,
                ' although empty here, still lands between the conditions and ORDER BY.
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "VTYPECODE"
                sHelpCapt = "Find : Visa Types"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select vtypecode,vtypedesc from opvisatype "
                sHelpCond1 = "(iscancel is null or iscancel<=0) "
                sHelpCond1 = sHelpCond1 & "and brancode='" & sBranCode & "' "
                sHelpCond2 = ""
                sHelpOrder = "vtypedesc"
                sHelpColName = "vtypedesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "CUSTCODE"
                sHelpCapt = "Find : Customers"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts "
                ' Customers are picked by an account code starting with 01, not by account type.
                sHelpCond1 = "(iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) and ctrldetl=2 and left(acctcode,2)='01' "
                sHelpCond1 = sHelpCond1 & "and brancode='" & sBranCode & "' "

                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "VENDCODE"
                sHelpCapt = "Find : Vendors"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts "
                ' Vendors differ from customers only in the 02 code prefix.
                sHelpCond1 = "(iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) and ctrldetl=2 and left(acctcode,2)='02' "
                sHelpCond1 = sHelpCond1 & "and brancode='" & sBranCode & "' "

                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            ' Builds the same query as CUSTCODE under a separate key.
            Case "MNG_CUSTCODE"
                sHelpCapt = "Find : Customers"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) and ctrldetl=2 and left(acctcode,2)='01' "
                sHelpCond1 = sHelpCond1 & "and brancode='" & sBranCode & "' "

                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "MNG_VENDCODE"
                ' Same filter as VENDCODE with a different caption.
                sHelpCapt = "Find : MNG Vendors"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) and ctrldetl=2 and left(acctcode,2)='02' "
                sHelpCond1 = sHelpCond1 & "and brancode='" & sBranCode & "' "

                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "ACCTCODE"
                sHelpCapt = "Find : Accounts"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts "
                ' All active, uncancelled detail accounts of the branch, with no type or prefix
                ' filter.
                sHelpCond1 = "(iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) and ctrldetl=2 "
                sHelpCond1 = sHelpCond1 & "and brancode='" & sBranCode & "' "

                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "CASHCODE"
                sHelpCapt = "Find : Cash Accounts"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) and ctrldetl=2 "
                sHelpCond1 = sHelpCond1 & "and brancode='" & sBranCode & "' "
                ' Matches any account type containing CASH or BANK, so bank accounts also appear
                ' in this list.
                sHelpCond1 = sHelpCond1 & "and (accttype like '%CASH%' or accttype like '%BANK%') "

                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "BANKCODE"
                ' BANKCODE and PETTYCASH use the identical CASH-or-BANK filter; only their
                ' captions differ.
                sHelpCapt = "Find : Bank Accounts"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) and ctrldetl=2 "
                sHelpCond1 = sHelpCond1 & "and brancode='" & sBranCode & "' "
                sHelpCond1 = sHelpCond1 & "and (accttype like '%CASH%' or accttype like '%BANK%') "

                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder


            Case "PETTYCASH"
                sHelpCapt = "Find : PETTYCASH Accounts"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) and ctrldetl=2 "
                sHelpCond1 = sHelpCond1 & "and brancode='" & sBranCode & "' "
                sHelpCond1 = sHelpCond1 & "and (accttype like '%CASH%' or accttype like '%BANK%') "

                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder


        End Select

        ' ShowDialog blocks until FindWind closes, so sHelpSele and sHelpText are read only after
        ' the dialog has finished with them.
        If sHelpExst = True Then
            Dim helpwind As New FindWind
            helpwind.ShowDialog()
        End If
        If sHelpSele = True Then
            HelpShow = sHelpText
        Else
            HelpShow = currValu
        End If

    End Function

End Module
