Imports System.Linq

''' <summary>Form4 lists the finding phrases and appends a clicked one to Form1.</summary>
Public Class PhraseTests
    Inherits ProgramRun

    ''' <summary>Opens the list's tab and clicks a row, as a user does.</summary>
    Private Sub ClickRow(ByVal list As ListView, ByVal row As Integer)
        ' A list sits on a TabPage inside a TabControl. Its tab is brought up and pending events
        ' run before the row is selected and clicked.
        CType(list.Parent.Parent, TabControl).SelectedTab = CType(list.Parent, TabPage)
        Application.DoEvents()
        list.SelectedItems.Clear()
        list.Items(row).Selected = True
        Mouse(list, "OnClick")
    End Sub

    <Test>
    Public Sub EachCategoryHasItsListInDispOrderAndAClickAppendsOnANewLine()
        Main.Button19.PerformClick()
        Dim picker As Form4 = Global.NoudockReport.My.MyProject.Forms.Form4
        ' Each row's phrase text is its SubItems(3).
        Dim phrases As Func(Of ListView, String()) = Function(list) list.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(3).Text).ToArray()
        CollectionAssert.AreEqual({"明らかな異常所見を認めません。", "陳旧性ラクナ梗塞を認めます。", "軽度の慢性虚血性変化を認めます。"}, phrases(picker.ListView1))
        Assert.AreEqual({2, 2, 3}, {picker.ListView2.Items.Count, picker.ListView3.Items.Count, picker.ListView4.Items.Count})

        ' Two clicks in ListView1 join their phrases in TextBox8 with CR LF. ListView2, 3 and 4
        ' feed TextBox9, TextBox18 and TextBox10.
        ClickRow(picker.ListView1, 0)
        ClickRow(picker.ListView1, 1)
        Assert.AreEqual("明らかな異常所見を認めません。" & vbCrLf & "陳旧性ラクナ梗塞を認めます。", Main.TextBox8.Text)
        ClickRow(picker.ListView2, 0)
        ClickRow(picker.ListView3, 0)
        ClickRow(picker.ListView4, 2)
        Assert.AreEqual({"主幹動脈に有意な狭窄を認めません。", "頸動脈に有意なプラークを認めません。", "要精密検査"},
                        {Main.TextBox9.Text, Main.TextBox18.Text, Main.TextBox10.Text})
        ' Each list gets one row click and then a click with nothing selected. TextBox8 grows only
        ' from two lines to three, so the empty click adds nothing.
        For Each list As ListView In {picker.ListView1, picker.ListView2, picker.ListView3, picker.ListView4}
            ClickRow(list, 0)
            list.SelectedItems.Clear()
            Mouse(list, "OnClick")
        Next
        Assert.AreEqual(3, Main.TextBox8.Text.Split({vbCrLf}, StringSplitOptions.None).Length, "a click with no row selected adds nothing")
        ' Button1 must close the picker and leave it disposed.
        picker.Button1.PerformClick()
        Assert.IsTrue(picker.IsDisposed)
    End Sub
End Class
