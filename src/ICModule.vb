Imports MySql.Data.MySqlClient
Module ICModule
#Region "FUNCTIONS GET VALUES"
    Public Function GetItemCode() As DataTable
        Dim mtable As DataTable
        ' Returns every column of icitems, sorted by description rather than code.
        mtable = getdata(dsnCompType, dsnCompStr, "select * from icitems order by itemdesc")
        Return mtable
    End Function

    Public Function GetItemGroup() As DataTable
        Dim mtable As DataTable
        mtable = getdata(dsnCompType, dsnCompStr, "select itemgroup from icitemgroup order by itemgroup")
        Return mtable
    End Function

    Public Function GetItemType() As DataTable
        Dim mtable As DataTable
        mtable = getdata(dsnCompType, dsnCompStr, "select itemType from icitemType order by itemtype")
        Return mtable
    End Function

    Public Function GetCtrlItems() As DataTable
        Dim mTable As DataTable
        ' Returns all control-item columns, sorted by ctrldesc.
        mTable = getdata(dsnCompType, dsnCompStr, "select * from icitemctrl order by ctrldesc")
        Return mTable
    End Function
#End Region

End Module
