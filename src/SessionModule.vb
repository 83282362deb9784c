''' <summary>
''' The session that the forms read: who is signed in, for which company and branch, with which
''' rights, and the date formats. LoadSession fills it when the program starts.
''' </summary>
Module SessionModule
    Public sUserId, sCompName, sBranCode, sAccess As String
    Public sMenudesc As String = "Cost of Goods Sold"
    Public sFormpara As String = ""
    Public sStartupPath, sComponentPath As String
    ' sDTDefaultFMT is the pickers' format. sDtQuery is one that MySQL reads and CDate reads back.
    Public sDTDefaultFMT As String = "dd/MMM/yyyy"
    Public sDtQuery As String = "yyyy-MM-dd"
    Public mdatefm, mdateto As Date
    Public dtbranches As DataTable
    Public sbranlist As String = ""
    ' "" names the current year's tables. MySQL has no TOP, so no number is put in the lookups.
    Public sYearTag As String = ""
    Public stopfindnumbers As String = ""
    Public sFindAutoRefr As Boolean

    ''' <summary>
    ''' Fills the session from the application settings and reads the company's branches.
    ''' </summary>
    Public Sub LoadSession()
        dsnCompStr = My.Settings.MyConnStr
        sUserId = My.Settings.UserId
        sCompName = My.Settings.CompName
        sBranCode = My.Settings.BranCode
        sAccess = My.Settings.Access
        sStartupPath = Application.StartupPath
        sComponentPath = sStartupPath
        mdatefm = Today
        mdateto = Today
        dtbranches = getdata(dsnCompType, dsnCompStr, "select brancode,brandesc from adbranches order by brancode")
    End Sub
End Module
