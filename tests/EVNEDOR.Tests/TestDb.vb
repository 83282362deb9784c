Imports System.Reflection
Imports MySql.Data.MySqlClient

''' <summary>
''' Puts the throwaway company database and the session in a known state, and answers the modal
''' windows that the program opens.
''' </summary>
Module TestDb
    Public ReadOnly Property ParamFile(ByVal name As String) As String
        Get
            Return Path.Combine(sStartupPath, "parameters", name & ".txt")
        End Get
    End Property

    ''' <summary>
    ''' Empties every table, adds branches 1 Main and 2 North and two projects, runs sql, then
    ''' fills the session as the program's start does, with no saved dates.
    ''' </summary>
    Sub Reset(Optional ByVal sql As String = "")
        Global.EVNEDOR.My.Settings("MyConnStr") = "Server=localhost;Port=33061;Database=enadb2000;User ID=evnedor;Password=evnedor"
        Using conn As New MySqlConnection(Global.EVNEDOR.My.Settings.MyConnStr)
            conn.Open()
            Dim emptyTables As String = ""
            Using rd = New MySqlCommand("show tables", conn).ExecuteReader()
                While rd.Read()
                    emptyTables &= "truncate table " & rd.GetString(0) & ";"
                End While
            End Using
            Call New MySqlCommand(emptyTables & "insert into adbranches values (1,'Main'),(2,'North');" &
                "insert into glprojects values (10,'Tower'),(20,'Bridge');" & sql, conn).ExecuteNonQuery()
        End Using
        LoadSession()
        Directory.CreateDirectory(Path.Combine(sStartupPath, "parameters"))
        File.Delete(ParamFile("datefm"))
        File.Delete(ParamFile("dateto"))
        sFindAutoRefr = False
    End Sub

    Function Field(ByVal obj As Object, ByVal name As String) As Object
        Return obj.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(obj)
    End Function

    ''' <summary>
    ''' Once a form of type T is shown, runs act on the last shown one from a timer, so that a test
    ''' can answer a window opened with ShowDialog.
    ''' </summary>
    Function WhenShown(Of T As Form)(ByVal act As Action(Of T)) As Timer
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.OfType(Of T).LastOrDefault(Function(x) x.Visible)
                                If f IsNot Nothing Then
                                    tm.Dispose()
                                    act(f)
                                End If
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>
    ''' Answers the window that is opened next with keys, one string a tick.
    ''' </summary>
    Sub Answer(ByVal ParamArray keys() As String)
        If keys.Length = 0 Then Return
        WhenShown(Of Form)(Sub(d)
                               SendKeys.Send(keys(0))
                               Answer(keys.Skip(1).ToArray())
                           End Sub)
    End Sub
End Module
