Imports System.Data.Common

''' <summary>
''' Each test runs the program in a folder of its own: a "C:" folder standing for drive C, with the
''' working folders and fresh databases made from the shipped SQL, as the start command makes them.
''' Form1 is the program's default instance, shown as the program shows it.
''' </summary>
Public MustInherit Class ProgramRun
    Protected RunFolder As String

    Protected ReadOnly Property Main As Form1
        Get
            Return Global.NoudockReport.My.MyProject.Forms.Form1
        End Get
    End Property

    <SetUp>
    Public Sub StartProgram()
        RunFolder = Path.Combine(TestContext.CurrentContext.TestDirectory, "run", TestContext.CurrentContext.Test.Name & Date.Now.Ticks)
        For Each folder As String In {"meldaria/keyimage", "NIA2", "NoudockImage", "NoudockDB"}
            Directory.CreateDirectory(Path.Combine(RunFolder, "C:", folder))
        Next
        Environment.CurrentDirectory = RunFolder
        For Each db As String In {"DOCMASTER", "DOCTRANS", "CapImageDoc", "KANJA"}
            Execute(db, File.ReadAllText(Path.Combine(TestContext.CurrentContext.TestDirectory, "Database", db & ".sql")))
        Next
        BeforeStart()
        Main.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>What a test puts in place before the program starts.</summary>
    Protected Overridable Sub BeforeStart()
    End Sub

    <TearDown>
    Public Sub CloseProgram()
        For Each form As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            form.Close()
        Next
        Global.NoudockReport.My.MyProject.Forms.Form1 = Nothing
        Environment.CurrentDirectory = TestContext.CurrentContext.WorkDirectory
    End Sub

    ''' <summary>A path under the run folder, given as the program names it (C:\...).</summary>
    Protected Function Local(ByVal windowsPath As String) As String
        Return Path.Combine(RunFolder, windowsPath.Replace("\"c, "/"c))
    End Function

    Private Function Open(ByVal db As String) As DbConnection
        Dim connection As DbConnection = DbProviderFactories.GetFactory("Mono.Data.Sqlite").CreateConnection()
        connection.ConnectionString = "Data Source=" & Local("C:\NoudockDB\" & db & ".mdb")
        connection.Open()
        Return connection
    End Function

    Protected Sub Execute(ByVal db As String, ByVal sql As String)
        Using connection As DbConnection = Open(db), command As DbCommand = connection.CreateCommand()
            command.CommandText = sql
            command.ExecuteNonQuery()
        End Using
    End Sub

    Protected Function Query(ByVal db As String, ByVal sql As String) As DataTable
        Using connection As DbConnection = Open(db), command As DbCommand = connection.CreateCommand()
            command.CommandText = sql
            Dim table As New DataTable
            table.Load(command.ExecuteReader())
            Return table
        End Using
    End Function
End Class
