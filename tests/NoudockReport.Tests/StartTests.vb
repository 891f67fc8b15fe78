''' <summary>
''' Checks how Form1 opens: the title contains 試用版, Button9 is hidden, Button20 is shown, and
''' ComboBox3 lists exactly two names in order.
''' </summary>
Public Class StartTests
    Inherits ProgramRun

    <Test>
    Public Sub OpensInTrialModeWithTheReadersOfKaCode88()
        StringAssert.Contains("試用版", Main.Text)
        Assert.IsFalse(Main.Button9.Visible)
        Assert.IsTrue(Main.Button20.Visible)
        CollectionAssert.AreEqual({"山田 太郎", "佐藤 花子"}, Main.ComboBox3.Items)
    End Sub
End Class
