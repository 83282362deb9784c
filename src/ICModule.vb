' Reads inventory reference data from the company database through getdata for item, group, type
' and control lists.
Imports MySql.Data.MySqlClient
Module ICModule
#Region "FUNCTIONS GET VALUES"
    Public Function GetItemCode() As DataTable
        ' Returns every column of every item, sorted by description.
        Return getdata(dsnCompType, dsnCompStr, "select * from icitems order by itemdesc")
    End Function

    Public Function GetItemGroup() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select itemgroup from icitemgroup order by itemgroup")
    End Function

    Public Function GetItemType() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select itemType from icitemType order by itemtype")
    End Function

    Public Function GetCtrlItems() As DataTable
        ' Returns every column of the item control table, sorted by description.
        Return getdata(dsnCompType, dsnCompStr, "select * from icitemctrl order by ctrldesc")
    End Function
#End Region

End Module
