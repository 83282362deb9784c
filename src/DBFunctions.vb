Imports MySql.Data.MySqlClient
''' <summary>
''' Data access shared by the forms and modules. Every query goes to the company database named by
''' dsnCompStr through MySqlClient.
''' </summary>
Module DBFunctions
    Public dsnCompType As String = "MySql"
    Public dsnCompStr As String

    ''' <summary>
    ''' Returns the rows of mQuery. mType names the kind of database; only MySql is served.
    ''' </summary>
    Public Function getdata(ByVal mType As String, ByVal mConnStr As String, ByVal mQuery As String) As DataTable
        Return FillTable(New DataTable, mConnStr, mQuery)
    End Function

    ''' <summary>
    ''' Returns the rows of mQuery behind a leading serial number column, SNo: 1, 2, 3... in row
    ''' order. mParams are the query's @ parameters.
    ''' </summary>
    Public Function getdataseq(ByVal mType As String, ByVal mConnStr As String, ByVal mQuery As String, ByVal ParamArray mParams() As MySqlParameter) As DataTable
        Dim mTable As New DataTable
        With mTable.Columns.Add("SNo", GetType(Integer))
            .AutoIncrement = True
            .AutoIncrementSeed = 1
        End With
        Return FillTable(mTable, mConnStr, mQuery, mParams)
    End Function

    Private Function FillTable(ByVal mTable As DataTable, ByVal mConnStr As String, ByVal mQuery As String, ByVal ParamArray mParams() As MySqlParameter) As DataTable
        Using mConn As New MySqlConnection(mConnStr), mAdapter As New MySqlDataAdapter(mQuery, mConn)
            mAdapter.SelectCommand.Parameters.AddRange(mParams)
            mAdapter.Fill(mTable)
        End Using
        Return mTable
    End Function

    ''' <summary>
    ''' The projects for the Project combo: projcode and projdesc, ordered by projdesc.
    ''' </summary>
    Public Function getprojects() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select projcode,projdesc from glprojects order by projdesc")
    End Function

    ''' <summary>
    ''' a / b, and 0 when b is 0.
    ''' </summary>
    Public Function calcDiv(ByVal a As Double, ByVal b As Double) As Double
        If b = 0 Then Return 0
        Return a / b
    End Function
End Module
