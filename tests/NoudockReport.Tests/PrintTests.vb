Imports System.Linq
Imports NoudockReport.Module1

''' <summary>The layout list, printing through Form2 to the CUPS PDF queue, and the Excel export.</summary>
Public Class PrintTests
    Inherits ProgramRun

    ''' <summary>
    ''' The folder the tests poll for the PDF queue's output, under the HOME of the user running the
    ''' tests; the test compares PDF counts here before and after printing.
    ''' </summary>
    Private ReadOnly PdfFolder As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")

    Private Function Pdfs() As String()
        ' A missing folder counts as no PDFs, so a count taken before the first print job is zero
        ' and does not throw.
        Return If(Directory.Exists(PdfFolder), Directory.GetFiles(PdfFolder, "*.pdf"), New String() {})
    End Function

    ''' <summary>
    ''' Puts one report into Form1: exam date 2024-03-15, patient fields, a birth date of 19800316,
    ''' two lines of findings, and a key image for slot A.
    ''' </summary>
    Private Sub FillReport()
        Main.DateTimePicker1.Value = #3/15/2024#
        Main.TextBox1.Text = "1234"
        Main.TextBox2.Text = "ヤマダ ハナコ"
        Main.TextBox3.Text = "山田 花子"
        Main.TextBox4.Text = "19800316"
        Main.ComboBox1.Text = "F"
        Main.TextBox9.Text = "右前頭葉に小さな陳旧性梗塞を認めます。" & vbCrLf & "経過観察をお勧めします。"
        ' An 80×40 image, so the pdfimages check below can find it in the printed PDF by its width
        ' and height.
        MakeImage(Local("C:\meldaria\keyimage\a.png"), 80, 40, Drawing.Color.Blue)
        Main.TextBox11.Text = "a.png"
        Main.Button16.PerformClick()
    End Sub

    <Test>
    Public Sub LayoutListIsSortedByCategoryThenYThenX()
        Main.Button25.PerformClick()
        Dim keys As String() = Main.ListView2.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text).ToArray()
        ' Every T_DocForm row with category 101A and form 01 must appear in ListView2, no more and
        ' no fewer.
        Assert.AreEqual(Query("DOCMASTER", "SELECT * FROM T_DocForm WHERE DocCtg = '101A' AND DocNo = '01'").Rows.Count, keys.Length)
        ' IsOrdered only needs each text to be not less than the one before it by ordinal
        ' comparison, so equal keys still pass.
        CollectionAssert.IsOrdered(keys, StringComparer.Ordinal)
        ' The first row's subitems 1, 7, 6 and 10 are read in that order and compared with 01, 10,
        ' 70 and the form name.
        Assert.AreEqual({"01", "10", "70", "脳ドック報告書"}, {1, 7, 6, 10}.Select(Function(column) Main.ListView2.Items(0).SubItems(column).Text).ToArray())
    End Sub

    <Test>
    Public Sub PrintingPrintsTheCopiesToThePdfQueueOrNothingOnCancel()
        FillReport()
        Dim before As Integer = Pdfs().Length
        ' First press: Form2 is answered with Button2. This must set gstrPrintMode to "NG" and, as
        ' the count check below confirms, must add no PDF.
        WhileDialogOpens(Sub() Main.Button6.PerformClick(), Sub(printers) CType(printers, Form2).Button2.PerformClick())
        Assert.AreEqual("NG", gstrPrintMode)

        ' Asks for two copies, which the count check below expects as two new PDFs.
        Main.ComboBox2.Text = "2"
        Dim listed As String() = Nothing
        WhileDialogOpens(Sub() Main.Button6.PerformClick(),
                         Sub(printers)
                             ' The lambda runs while the modal dialog is open; listed is kept so
                             ' the Contains check can run after WhileDialogOpens returns.
                             Dim form As Form2 = CType(printers, Form2)
                             listed = form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text).ToArray()
                             form.ListView1.Items(Array.IndexOf(listed, "PDF")).Selected = True
                             form.Button1.PerformClick()
                         End Sub)
        CollectionAssert.Contains(listed, "PDF")
        ' Printing finishes outside this process, so the test polls the folder every 500 ms for up
        ' to 60 s. If the PDFs never arrive, the count assertion fails instead of hanging.
        Dim deadline As Date = Date.Now.AddSeconds(60)
        Do While Pdfs().Length < before + 2 AndAlso Date.Now < deadline
            Threading.Thread.Sleep(500)
        Loop
        ' Sorting by write time makes Last() the newest file, which is one of the two copies.
        Dim printed As String() = Pdfs().OrderBy(Function(f) File.GetLastWriteTime(f)).ToArray()
        ' Exactly before + 2: the cancelled first press must have added nothing.
        Assert.AreEqual(before + 2, printed.Length, "two copies, none for the cancel")
        Threading.Thread.Sleep(1000)
        ' libgdiplus places printed text in points on the millimetre page, so lines overlap and
        ' pdftotext gives words rather than whole lines for the patient block.
        Dim text As String = Poppler("pdftotext", printed.Last())
        ' The stored birth date 19800316 must appear as 1980/03/16, together with 昭和, beside the
        ' ID, the names and the last line of findings.
        For Each expected As String In {"1234", "ヤマダ", "花子", "1980/03/16", "昭和", "経過観察をお勧めします。"}
            StringAssert.Contains(expected, text)
        Next
        ' pdfimages -list prints one row per image, with its type and then its width and height;
        ' 80 and 40 match the bitmap that FillReport wrote.
        StringAssert.IsMatch("image +80 +40 ", Poppler("pdfimages", printed.Last()), "the key image of slot A")
    End Sub

    ''' <summary>What a poppler tool prints for the PDF.</summary>
    Private Function Poppler(ByVal tool As String, ByVal pdf As String) As String
        ' pdftotext with "-" writes to standard output, while pdfimages gets -list. The path is
        ' quoted in case it contains spaces.
        Using run As Process = Process.Start(New ProcessStartInfo(tool, """" & pdf & """ " & If(tool = "pdftotext", "-", "-list")) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' Output is read to the end before WaitForExit, so a full pipe cannot leave the tool
            ' blocked.
            Dim text As String = run.StandardOutput.ReadToEnd()
            run.WaitForExit()
            Return text
        End Using
    End Function

    <Test>
    Public Sub ExcelExportSavesTheReportValuesInTheDisplaySheet()
        FillReport()
        ' With gstrExcelPritMode set to "02", Button6 saves a workbook, as the assertions below
        ' check.
        gstrExcelPritMode = "02"
        ' The workbook beside the program: under the test runner StartupPath is the runner's.
        gstrExcelFullPath = Path.Combine(TestContext.CurrentContext.TestDirectory, "脳ドック報告書.xlsm")
        ' Mono 6.8 opens no document through Process.Start (mono/mono#17204): the book is saved
        ' and closed before that call fails.
        Assert.Throws(Of ComponentModel.Win32Exception)(Sub() Main.Button6.PerformClick())
        ' Single() requires exactly one saved book in NIA2.
        Dim saved As String = Directory.GetFiles(Local("C:\NIA2")).Single()
        ' The file name joins the patient ID, the kana name, the form name and a 14-digit stamp
        ' with underscores, and ends in .xlsm.
        StringAssert.IsMatch("^1234_ヤマダ ハナコ_脳ドック報告書_\d{14}\.xlsm$", Path.GetFileName(saved))
        ' The saved file is read as lines of sheet, cell and value separated by tabs. The four
        ' expected lines must be among them, in any order.
        Dim cells As String() = File.ReadAllLines(saved)
        CollectionAssert.IsSubsetOf({"Sheet2" & vbTab & "D2" & vbTab & "2024/03/15", "Sheet2" & vbTab & "D3" & vbTab & "1234",
                                     "Sheet2" & vbTab & "D5" & vbTab & "山田 花子", "Sheet2" & vbTab & "C3" & vbTab & "患者ID"}, cells)

        ' A book that cannot be saved is reported and not opened.
        Directory.Delete(Local("C:\NIA2"), True)
        ' With NIA2 deleted the save cannot succeed, and the message box text that AnswerDialog
        ' returns must name the folder.
        StringAssert.Contains("NIA2", AnswerDialog(Sub() Main.Button6.PerformClick()))
    End Sub
End Class
