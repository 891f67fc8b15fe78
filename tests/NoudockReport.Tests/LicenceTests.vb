''' <summary>The licence boxes: they stay in force, and no key is made, written or entered.</summary>
Public Class LicenceTests
    Inherits ProgramRun

    <Test>
    Public Sub AWrongCodeIsRefusedAndWritesNoFile()
        ' A wrong code must bring the refusal message, leave no ParamNouDocRoot.ini in the test
        ' folder and keep 試用版 in the title.
        Main.TextBox20.Text = "WRONG"
        Assert.AreEqual("ライセンスコードが違います。", AnswerDialog(Sub() Main.Button21.PerformClick()))
        FileAssert.DoesNotExist(Path.Combine(TestContext.CurrentContext.TestDirectory, "ParamNouDocRoot.ini"))
        StringAssert.Contains("試用版", Main.Text)
    End Sub

    <Test>
    Public Sub MacIsCopiedAndThePasswordShown()
        ' Button20 copies TextBox19's text to the clipboard, and Button23 then shows TextBox21.
        Main.Button20.PerformClick()
        Assert.AreEqual(Main.TextBox19.Text, Clipboard.GetText())
        Main.Button23.PerformClick()
        Assert.IsTrue(Main.TextBox21.Visible)
    End Sub

    <Test>
    Public Sub MaintenanceAsksForAPassPhraseAndAWrongOneGivesNothing()
        Main.TextBox22.Text = "02FC00000001"
        ' The prompt is answered with a wrong pass phrase, and TextBox23 must stay empty.
        Assert.AreEqual("今日の体調は", AnswerDialog(Sub() Main.Button22.PerformClick(), "wrong"))
        Assert.AreEqual("", Main.TextBox23.Text)
    End Sub
End Class
