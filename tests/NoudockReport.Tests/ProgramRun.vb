Imports System.Data.Common
Imports System.Linq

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

    ''' <summary>Writes a small one-colour bitmap in the format its extension names.</summary>
    Protected Sub MakeImage(ByVal file As String, ByVal width As Integer, ByVal height As Integer, ByVal colour As Drawing.Color)
        Using picture As New Drawing.Bitmap(width, height)
            Using g As Drawing.Graphics = Drawing.Graphics.FromImage(picture)
                g.Clear(colour)
            End Using
            Dim format = If(file.EndsWith(".jpg"), Drawing.Imaging.ImageFormat.Jpeg, If(file.EndsWith(".bmp"), Drawing.Imaging.ImageFormat.Bmp, Drawing.Imaging.ImageFormat.Png))
            picture.Save(file, format)
        End Using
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

    ''' <summary>Runs SQL on one of the run's databases; values bind to its "?" markers in order.</summary>
    Protected Sub Execute(ByVal db As String, ByVal sql As String, ByVal ParamArray values() As Object)
        Using connection As DbConnection = Open(db), command As DbCommand = Prepare(connection, sql, values)
            command.ExecuteNonQuery()
        End Using
    End Sub

    Protected Function Query(ByVal db As String, ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Using connection As DbConnection = Open(db), command As DbCommand = Prepare(connection, sql, values)
            Dim table As New DataTable
            table.Load(command.ExecuteReader())
            Return table
        End Using
    End Function

    Private Function Prepare(ByVal connection As DbConnection, ByVal sql As String, ByVal values() As Object) As DbCommand
        Dim command As DbCommand = connection.CreateCommand()
        command.CommandText = sql
        For Each value As Object In values
            Dim parameter As DbParameter = command.CreateParameter()
            parameter.Value = value
            command.Parameters.Add(parameter)
        Next
        Return command
    End Function

    ''' <summary>A left press, release or click at a point, as the mouse gives it.</summary>
    Protected Sub Mouse(ByVal target As Control, ByVal handler As String, Optional ByVal x As Integer = 0, Optional ByVal y As Integer = 0)
        Dim args As EventArgs = If(handler = "OnClick", EventArgs.Empty, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {args})
    End Sub

    ''' <summary>Runs a press that opens a modal dialog, and hands the dialog to answer once it shows.</summary>
    Protected Sub WhileDialogOpens(ByVal press As Action, ByVal answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                If dialog Is Nothing Then Return
                timer.Stop()
                answer(dialog)
            End Sub
        timer.Start()
        press()
        timer.Dispose()
    End Sub

    ''' <summary>
    ''' Answers the dialog a press opens: a message box is closed; an input box or file dialog gets the
    ''' answer typed and OK. Returns what it said (a message box's text, or the input box's labels).
    ''' </summary>
    Protected Function AnswerDialog(ByVal press As Action, Optional ByVal answer As String = "") As String
        Dim shown As String = Nothing
        WhileDialogOpens(press,
            Sub(dialog)
                Dim text = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                If text IsNot Nothing Then
                    shown = CStr(text.GetValue(dialog))
                    dialog.Close()
                    Return
                End If
                Dim controls As List(Of Control) = AllControls(dialog)
                shown = String.Join(" ", controls.OfType(Of Label)().Select(Function(l) l.Text))
                controls.First(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)).Text = answer
                If dialog.AcceptButton IsNot Nothing Then
                    dialog.AcceptButton.PerformClick()
                Else
                    controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                End If
            End Sub)
        Return shown
    End Function

    Private Function AllControls(ByVal parent As Control) As List(Of Control)
        Dim found As New List(Of Control)
        For Each child As Control In parent.Controls
            found.Add(child)
            found.AddRange(AllControls(child))
        Next
        Return found
    End Function
End Class
