Imports System.Linq
Imports NoudockReport.Module1

''' <summary>The report jobs of Form1: search, open, save, clear, patient lookup, age, list height, exit.</summary>
Public Class ReportTests
    Inherits ProgramRun

    ''' <summary>
    ''' Fills only five columns of T_DocRpt; the exam date is written to both Satsuei_Ymd and
    ''' Dokueibi.
    ''' </summary>
    Private Sub AddReport(ByVal key As String, ByVal examDate As String, ByVal patientId As String, ByVal nameKana As String)
        Execute("DOCTRANS", "INSERT INTO T_DocRpt (Satsuei_ID, Satsuei_Ymd, Kanja_ID, Kanja_NameK, Dokueibi) VALUES (?, ?, ?, ?, ?)",
                key, examDate, patientId, nameKana, examDate)
    End Sub

    ''' <summary>The report keys (the hidden SatsueiID column) that ListView1 lists, top down.</summary>
    Private Function Listed() As String()
        ' Subitem 7 holds the value that AddReport writes to Satsuei_ID, so each list of keys
        ' below identifies the rows by that value.
        Return Main.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(7).Text).ToArray()
    End Function

    <Test>
    Public Sub SearchFindsByMonthDayIdAndNamePrefixNewestFirst()
        ' Four reports around March 2024. Keys 1 and 2 fall on the month's first and last day, 3
        ' on 1 April, and 4 on 29 February. Keys 1 and 3 share ID 100, and keys 1 to 3 have kana
        ' names starting with ヤマ.
        AddReport("1", "20240301", "100", "ヤマダ タロウ")
        AddReport("2", "20240331", "200", "ヤマモト ハナコ")
        AddReport("3", "20240401", "100", "ヤマダ タロウ")
        AddReport("4", "20240229", "300", "スズキ イチロウ")
        Main.DateTimePicker2.Value = #3/15/2024#

        ' CheckBox1 searches the month of DateTimePicker2. With 15 March, keys 2 (31st) and 1
        ' (1st) match, while 3 and 4 fall outside; the newest date comes first.
        Main.CheckBox1.Checked = True
        Main.Button1.PerformClick()
        CollectionAssert.AreEqual({"2", "1"}, Listed(), "this month: day 31 in, the next month out")

        Main.CheckBox1.Checked = False
        Main.CheckBox2.Checked = True
        ' CheckBox2 matches the single day, 1 April, which gives only key 3.
        Main.DateTimePicker2.Value = #4/1/2024#
        Main.Button1.PerformClick()
        CollectionAssert.AreEqual({"3"}, Listed(), "one day")

        Main.CheckBox2.Checked = False
        Main.CheckBox3.Checked = True
        ' ID 100 finds keys 3 and 1 across both months, newest first, while the date boxes are
        ' unticked.
        Main.TextBox6.Text = "100"
        Main.Button1.PerformClick()
        CollectionAssert.AreEqual({"3", "1"}, Listed(), "patient ID")

        Main.CheckBox3.Checked = False
        Main.CheckBox4.Checked = True
        ' The prefix ヤマ leaves out only key 4. The order by date is 3 (1 April), 2 (31 March), 1
        ' (1 March).
        Main.TextBox7.Text = "ヤマ"
        Main.Button1.PerformClick()
        CollectionAssert.AreEqual({"3", "2", "1"}, Listed(), "name prefix")

        Main.CheckBox4.Checked = False
        ' With no box ticked, the press must leave the previous result in place.
        Main.Button1.PerformClick()
        CollectionAssert.AreEqual({"3", "2", "1"}, Listed(), "nothing ticked leaves the list")
    End Sub

    <Test>
    Public Sub OpenLoadsEveryFieldOfTheRow()
        ' Inserts a full row in column order: the key, an empty second column, then twenty values.
        ' Each value is then checked in the field it must reach.
        Execute("DOCTRANS", "INSERT INTO T_DocRpt VALUES (?, '', ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                "20240315093012", "20240315", "1234", "ヤマダ ハナコ", "山田 花子", "19800316", "F", "山田 太郎",
                "方針", "臨床", "所見1" & vbCrLf & "所見2", "1年後", "a.jpg", "b.jpg", "c.jpg", "d.jpg", "e.jpg",
                "20240320", "Aコース", "エコー")
        Main.TextBox6.Text = "1234"
        Main.CheckBox3.Checked = True
        Main.Button1.PerformClick()
        Main.ListView1.Items(0).Selected = True
        ' Button3 loads the selected match. The asserts below expect 20240315 in DateTimePicker1
        ' and 20240320 in DateTimePicker3.
        Main.Button3.PerformClick()

        Assert.AreEqual(#3/15/2024#, Main.DateTimePicker1.Value.Date)
        Assert.AreEqual(#3/20/2024#, Main.DateTimePicker3.Value.Date)
        Assert.AreEqual({"1234", "ヤマダ ハナコ", "山田 花子", "19800316", "F", "山田 太郎", "Aコース"},
                        {Main.TextBox1.Text, Main.TextBox2.Text, Main.TextBox3.Text, Main.TextBox4.Text, Main.ComboBox1.Text, Main.ComboBox3.Text, Main.ComboBox4.Text})
        Assert.AreEqual({"臨床", "所見1" & vbCrLf & "所見2", "エコー", "方針", "1年後"},
                        {Main.TextBox8.Text, Main.TextBox9.Text, Main.TextBox18.Text, Main.TextBox10.Text, Main.TextBox17.Text})
        ' The row's key itself ends up in TextBox16, the box that the save and clear tests also
        ' check.
        Assert.AreEqual({"a.jpg", "b.jpg", "c.jpg", "d.jpg", "e.jpg", "20240315093012"},
                        {Main.TextBox11.Text, Main.TextBox12.Text, Main.TextBox13.Text, Main.TextBox14.Text, Main.TextBox15.Text, Main.TextBox16.Text})
    End Sub

    <Test>
    Public Sub SaveWritesNothingInTrialMode()
        Main.TextBox1.Text = "1234"
        ' In the trial mode the program starts in, pressing Button9 must write no T_DocRpt row and
        ' must leave TextBox16 empty.
        Main.Button9.PerformClick()
        Assert.AreEqual(0, Query("DOCTRANS", "SELECT * FROM T_DocRpt").Rows.Count)
        Assert.AreEqual("", Main.TextBox16.Text)
    End Sub

    <Test>
    Public Sub ClearEmptiesTheFieldsAndTheWorkingFolder()
        ' A file already in keyimage must be removed by Button5, along with the field values.
        File.WriteAllText(Local("C:\meldaria\keyimage\old.jpg"), "x")
        Main.DateTimePicker1.Value = #1/1/2020#
        Main.TextBox1.Text = "1234"
        Main.TextBox9.Text = "所見"
        Main.TextBox11.Text = "old.jpg"
        Main.TextBox16.Text = "20200101000000"
        Main.Button5.PerformClick()
        Assert.AreEqual(Date.Today, Main.DateTimePicker1.Value.Date)
        Assert.AreEqual({"", "", "", ""}, {Main.TextBox1.Text, Main.TextBox9.Text, Main.TextBox11.Text, Main.TextBox16.Text})
        CollectionAssert.IsEmpty(Directory.GetFiles(Local("C:\meldaria\keyimage")))
    End Sub

    <Test>
    Public Sub PatientLookupReadsTheMasterByNumericIdAndShowsGenderAsMF()
        ' The master row's ID is the number 12345. Typing 0012345 must still find it, so the
        ' lookup matches the ID by numeric value and not as text.
        Execute("KANJA", "INSERT INTO T_Kanja VALUES (?, ?, ?, ?, ?)", 12345, "ヤマダ ハナコ", "山田 花子", "女", "19800316")
        Main.TextBox1.Text = "0012345"
        Main.Button4.PerformClick()
        Assert.AreEqual({"ヤマダ ハナコ", "山田 花子", "19800316", "F"}, {Main.TextBox2.Text, Main.TextBox3.Text, Main.TextBox4.Text, Main.ComboBox1.Text})

        ' With gstrMSKanjaGendCtg set to "01", the stored 女 is shown unchanged, whereas the run
        ' above showed it as F.
        gstrMSKanjaGendCtg = "01"
        Main.Button4.PerformClick()
        Assert.AreEqual("女", Main.ComboBox1.Text, "other gender categories show the value as stored")

        ' With an empty ID the lookup changes nothing, so TextBox3 keeps its text.
        Main.TextBox1.Text = ""
        Main.TextBox3.Text = "そのまま"
        Main.Button4.PerformClick()
        Assert.AreEqual("そのまま", Main.TextBox3.Text, "an empty ID changes nothing")
    End Sub

    <Test>
    Public Sub AgeIsCountedAtTheExamDate()
        ' Exam date 2024-03-15 and birth date 1980-03-16: the birthday has not yet come, so the
        ' age is 2024 − 1980 − 1 = 43. A birth date of 1980-03-15 gives 44.
        Main.DateTimePicker1.Value = #3/15/2024#
        Main.TextBox4.Text = "1980/03/16"
        Assert.AreEqual("43", Main.TextBox5.Text)
        Main.TextBox4.Text = "19800315"
        Assert.AreEqual("44", Main.TextBox5.Text)
        ' yyyy/MM/dd and yyyyMMdd are both read, but 1980/3/15 without zero padding leaves the age
        ' empty.
        Main.TextBox4.Text = "1980/3/15"
        Assert.AreEqual("", Main.TextBox5.Text)
    End Sub

    <Test>
    Public Sub ListHeightToggles()
        ' Each press swaps Button2's text between L and H and ListView1's height between 578 and
        ' 121, starting from H and 121.
        Main.Button2.PerformClick()
        Assert.AreEqual({"L", "578"}, {Main.Button2.Text, CStr(Main.ListView1.Height)})
        Main.Button2.PerformClick()
        Assert.AreEqual({"H", "121"}, {Main.Button2.Text, CStr(Main.ListView1.Height)})
    End Sub

    <Test>
    Public Sub ExitClosesTheProgram()
        ' The form is kept in a local variable because Main returns the default instance, which is
        ' created anew once the old one is disposed.
        Dim window As Form1 = Main
        window.Button7.PerformClick()
        Assert.IsTrue(window.IsDisposed)
    End Sub
End Class
