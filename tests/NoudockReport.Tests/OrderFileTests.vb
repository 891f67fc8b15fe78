''' <summary>The order file named in ParamDocRoot.dat pre-fills the patient at start.</summary>
Public Class OrderFileTests
    Inherits ProgramRun

    Protected Overrides Sub BeforeStart()
        Dim lines As New List(Of String) From {"011234", "02ヤマダ ハナコ", "03山田 花子", "0419800316", "05女性", "06佐藤 花子"}
        ' Pads with "01" lines numbered by position, "016" to "0124", to 25 lines; the twentieth
        ' is "0119".
        Do While lines.Count < 25
            lines.Add("01" & lines.Count)
        Loop
        File.WriteAllLines(Local("C:\NoudockDB\PatZoku.csv"), lines)
    End Sub

    <Test>
    Public Sub ALongOrderFileFillsThePatientFromItsFirst20Lines()
        Assert.AreEqual({"19", "ヤマダ ハナコ", "山田 花子", "19800316", "女性", "佐藤 花子"},
                        {Main.TextBox1.Text, Main.TextBox2.Text, Main.TextBox3.Text, Main.TextBox4.Text, Main.ComboBox1.Text, Main.ComboBox3.Text})
    End Sub
End Class
