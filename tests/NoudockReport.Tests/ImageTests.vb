Imports System.Drawing
Imports System.Linq
Imports NoudockReport.Module1

''' <summary>The key image jobs of Form1: import, show, assign and clear, archive, restore, paste.</summary>
Public Class ImageTests
    Inherits ProgramRun

    ''' <summary>
    ''' Bare names of the files in the working key image folder, sorted, so a test can compare them
    ''' with a fixed array.
    ''' </summary>
    Protected Function WorkingFiles() As String()
        Return Directory.GetFiles(Local("C:\meldaria\keyimage")).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
    End Function

    <Test>
    Public Sub ImportCopiesTheImagesBesideTheChosenFile()
        Dim source As String = Path.Combine(RunFolder, "cd")
        Directory.CreateDirectory(source)
        MakeImage(Path.Combine(source, "a.png"), 8, 8, Color.Red)
        MakeImage(Path.Combine(source, "b.jpg"), 8, 8, Color.Red)
        File.WriteAllText(Path.Combine(source, "c.pdf"), "%PDF")
        File.WriteAllText(Path.Combine(source, "d.dcm"), "DICM")
        File.WriteAllText(Path.Combine(source, "e.txt"), "text")
        ' Button8 is pressed with a.png given as the dialog's answer. The expected list keeps the
        ' .png, .jpg and .pdf files of that folder and leaves out the .dcm and .txt ones.
        AnswerDialog(Sub() Main.Button8.PerformClick(), Path.Combine(source, "a.png"))
        CollectionAssert.AreEqual({"a.png", "b.jpg", "c.pdf"}, WorkingFiles())
    End Sub

    <Test>
    Public Sub ShowScalesEachNamedImageToFitItsSlot()
        ' A 40 by 20 image in a 200 by 150 slot fits 5 times across and 7.5 times down, so the
        ' copy is 200 by 100 and row 105 stays unpainted.
        MakeImage(Local("C:\meldaria\keyimage\wide.png"), 40, 20, Color.Red)
        Main.TextBox13.Text = "wide.png"
        ' A viewer holding the file open for reading leaves it readable.
        Using viewer As New FileStream(Local("C:\meldaria\keyimage\wide.png"), FileMode.Open, FileAccess.Read, FileShare.Read)
            Main.Button16.PerformClick()
        End Using
        ' With one name in TextBox13, PictureBox1 is expected to stay empty, PictureBox8 to hold
        ' the image unscaled, and PictureBox3 to hold the scaled copy checked below.
        Assert.IsNull(Main.PictureBox1.Image)
        Assert.AreEqual(New Size(40, 20), Main.PictureBox8.Image.Size)
        Dim slot As Bitmap = CType(Main.PictureBox3.Image, Bitmap)
        Assert.AreEqual(Color.Red.ToArgb(), slot.GetPixel(195, 95).ToArgb(), "40x20 fills the width of 200x150")
        Assert.AreNotEqual(Color.Red.ToArgb(), slot.GetPixel(100, 105).ToArgb(), "and stops at height 100")
    End Sub

    <Test>
    Public Sub ArchiveCopiesTheWorkingFolderAndRecordsItOncePerReport()
        MakeImage(Local("C:\meldaria\keyimage\a.png"), 8, 8, Color.Red)
        Main.TextBox1.Text = "1234"
        Main.TextBox3.Text = "山田 花子"
        ' The 14-digit Satsuei_ID gives the archive path: DC, then DC plus its yyMM (2403), then
        ' its yyyyMMdd (20240315), then the patient ID.
        Main.TextBox16.Text = "20240315093012"
        Main.Button17.PerformClick()
        ' A second press must still leave only one IMGTBL row for this Satsuei_ID.
        Main.Button17.PerformClick()
        FileAssert.Exists(Local("C:\NoudockImage\DC\DC2403\20240315\1234\a.png"))
        Dim rows As DataTable = Query("CapImageDoc", "SELECT PATID, SUBDIR, HOSTCODE, PATNAME_A FROM IMGTBL WHERE Satsuei_ID = ?", "20240315093012")
        Assert.AreEqual(1, rows.Rows.Count)
        Assert.AreEqual({"1234", "DC\DC2403\20240315\1234", "20", "山田 花子"}, rows.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())

        ' With the patient ID cleared, the press is refused with a prompt for it.
        Main.TextBox1.Text = ""
        Assert.AreEqual("患者IDを入力して下さい。", AnswerDialog(Sub() Main.Button17.PerformClick()))
    End Sub

    <Test>
    Public Sub RestoreCopiesTheArchivedStudyBackThroughImgtblAndHost()
        ' The archived study sits where IMGTBL's SUBDIR points. other.png must be gone from the
        ' working folder afterwards, so the restore replaces that folder's contents rather than
        ' adding to them.
        Directory.CreateDirectory(Local("C:\NoudockImage\DC\DC2403\20240315\1234"))
        MakeImage(Local("C:\NoudockImage\DC\DC2403\20240315\1234\a.png"), 8, 8, Color.Red)
        MakeImage(Local("C:\meldaria\keyimage\other.png"), 8, 8, Color.Red)
        Execute("CapImageDoc", "INSERT INTO IMGTBL (Satsuei_ID, SUBDIR, HOSTCODE) VALUES (?, ?, ?)", "20240315093012", "DC\DC2403\20240315\1234", 20)
        Main.TextBox16.Text = "20240315093012"
        Main.Button18.PerformClick()
        CollectionAssert.AreEqual({"a.png"}, WorkingFiles())
    End Sub

    <Test>
    Public Sub PasteSavesTheShownBitmapAsJpegInTheWorkingFolder()
        ' Mono's X11 clipboard carries no bitmap: with text on it, the picture stays as a paste left it.
        Clipboard.SetText("no picture")
        ' The picture is set directly, and Button24 writes it out as Copy_ plus 14 digits and
        ' .jpg.
        Main.PictureBox11.Image = New Bitmap(30, 20)
        Main.Button24.PerformClick()
        StringAssert.IsMatch("^Copy_\d{14}\.jpg$", WorkingFiles().Single())
    End Sub

    Private Function OpenEditor() As Form3
        ' Button15 opens the editor, and the tests drive the default Form3 instance from My.Forms.
        Main.Button15.PerformClick()
        Return Global.NoudockReport.My.MyProject.Forms.Form3
    End Function

    ''' <summary>Opens the editor on its first page and presses the first thumbnail.</summary>
    Private Function EditFirstImage() As Form3
        Dim editor As Form3 = OpenEditor()
        ' a.png is held open for reading while Button1 loads the first page, and a press at (5, 5)
        ' lands on the first thumbnail.
        Using viewer As New FileStream(Local("C:\meldaria\keyimage\a.png"), FileMode.Open, FileAccess.Read, FileShare.Read)
            editor.Button1.PerformClick()
            Mouse(editor.PictureBox1, "OnMouseDown", 5, 5)
        End Using
        Return editor
    End Function

    <Test>
    Public Sub AThumbnailPressedInTheEditorGoesToTheClickedSlotAndItsButtonEmptiesIt()
        MakeImage(Local("C:\meldaria\keyimage\a.png"), 40, 30, Color.Red)
        Dim editor As Form3 = EditFirstImage()
        ' A click on Main's PictureBox2 puts the pressed file there and its name in TextBox12.
        ' Button11 then empties both.
        Mouse(Main.PictureBox2, "OnClick")
        Assert.AreEqual("a.png", Main.TextBox12.Text)
        Assert.IsNotNull(Main.PictureBox2.Image)
        Main.Button11.PerformClick()
        Assert.AreEqual("", Main.TextBox12.Text)
        Assert.IsNull(Main.PictureBox2.Image)
    End Sub

    <Test>
    Public Sub TheEditorPagesByEightAndEnlargesThePressedThumbnail()
        ' Ten files with widths 11 to 20, so a width names its file: 7.png is 17 wide.
        For number As Integer = 1 To 10
            MakeImage(Local("C:\meldaria\keyimage\" & number & ".png"), 10 + number, 10, Color.Red)
        Next
        Dim editor As Form3 = OpenEditor()
        editor.Button1.PerformClick()
        ' gstrKeyFileName holds the current page from index 1. After Button2 it holds files 9 to
        ' 16, of which only two exist, so the third slot is empty.
        Dim firstPage As String() = gstrKeyFileName.Skip(1).Take(8).ToArray()
        editor.Button2.PerformClick()
        Assert.AreEqual({"9", "16"}, {editor.TextBox1.Text, editor.TextBox2.Text})
        Dim secondPage As String() = gstrKeyFileName.Skip(1).Take(3).ToArray()
        Assert.AreEqual("", secondPage(2))
        ' The two pages together hold each of the ten names once, in whatever order the listing
        ' gives.
        CollectionAssert.AreEquivalent(Enumerable.Range(1, 10).Select(Function(n) n & ".png"), firstPage.Concat(secondPage.Take(2)))

        ' Pressing the second thumbnail of page two makes it the assigned file and shows it full
        ' size in PictureBox18: for 10.png, Val gives 10 and the width is 20.
        Mouse(editor.PictureBox2, "OnMouseDown", 5, 5)
        Assert.AreEqual(secondPage(1), gstrAssignKeyFile)
        Assert.AreEqual(10 + Val(secondPage(1)), editor.PictureBox18.Image.Width)
        Assert.IsNotNull(editor.PictureBox9.Image)
    End Sub

    <Test>
    Public Sub FramesResizeByTheirHandlesAndTheCropIsSavedAsBitmap()
        MakeImage(Local("C:\meldaria\keyimage\a.png"), 60, 60, Color.Red)
        Dim editor As Form3 = EditFirstImage()
        ' Button3 lays a 1:1 frame, and the crop preview PictureBox19 reports its size.
        editor.Button3.PerformClick()
        Assert.AreEqual(New Size(200, 200), editor.PictureBox19.Image.Size, "1:1 frame")
        ' The new frame's bottom-right handle: 100 right of the box's centre, on its middle.
        Dim right As Integer = CInt(editor.PictureBox9.Width / 2 + 100)
        Dim bottom As Integer = CInt(editor.PictureBox9.Height / 2)
        ' The corner is dragged 80 right and 50 down. The square follows the height, 200 + 50, so
        ' it becomes 250 by 250.
        Mouse(editor.PictureBox9, "OnMouseDown", right, bottom)
        Mouse(editor.PictureBox9, "OnMouseUp", right + 80, bottom + 50)
        Assert.AreEqual(New Size(250, 250), editor.PictureBox19.Image.Size, "a 1:1 corner follows the drop's height")

        editor.RadioButton2.Checked = True
        ' RadioButton2 gives a free frame, and the same kind of drag, 100 right and 22 down, makes
        ' it 300 by 222.
        editor.Button3.PerformClick()
        Mouse(editor.PictureBox9, "OnMouseDown", right, bottom)
        Mouse(editor.PictureBox9, "OnMouseUp", right + 100, bottom + 22)
        Assert.AreEqual(New Size(300, 222), editor.PictureBox19.Image.Size, "a free corner takes the drop point")
        ' The resized frame's corner is at right + 100, bottom + 22, so its centre is 150 and 111
        ' back, at right - 50, bottom - 89. Dragging that centre 50 left must keep the size at 300
        ' by 222.
        Mouse(editor.PictureBox9, "OnMouseDown", right - 50, bottom - 89)
        Mouse(editor.PictureBox9, "OnMouseUp", right - 100, bottom - 89)
        Assert.AreEqual(New Size(300, 222), editor.PictureBox19.Image.Size, "the centre handle moves the frame")

        ' Button4 saves the crop beside the images as TR plus 14 digits and .bmp, at the frame's
        ' 300 by 222.
        StringAssert.EndsWith(" に保存しました。", AnswerDialog(Sub() editor.Button4.PerformClick()))
        Dim saved As String = WorkingFiles().Single(Function(f) f.StartsWith("TR"))
        StringAssert.IsMatch("^TR\d{14}\.bmp$", saved)
        Using crop As Image = Image.FromFile(Local("C:\meldaria\keyimage\" & saved))
            Assert.AreEqual(New Size(300, 222), crop.Size)
        End Using
    End Sub

    <Test>
    Public Sub ArrowAndCircleMarksAreDrawnOnRelease()
        MakeImage(Local("C:\meldaria\keyimage\a.png"), 60, 60, Color.White)
        Dim editor As Form3 = EditFirstImage()
        ' True where PictureBox20's pixel is coral, the colour the marks are expected in on the
        ' white image.
        Dim marked As Func(Of Integer, Integer, Boolean) = Function(x, y) CType(editor.PictureBox20.Image, Bitmap).GetPixel(x, y).ToArgb() = Color.Coral.ToArgb()

        editor.RadioButton4.Checked = True
        ' The arrow from (50, 50) to (150, 50) passes (100, 50), which stays white until the
        ' release.
        Mouse(editor.PictureBox9, "OnMouseDown", 50, 50)
        Assert.IsFalse(marked(100, 50))
        Mouse(editor.PictureBox9, "OnMouseUp", 150, 50)
        Assert.IsTrue(marked(100, 50), "arrow")

        editor.RadioButton3.Checked = True
        ' A circle in the box (200, 200)-(260, 260) crosses its top edge at (230, 200) but leaves
        ' the centre (230, 230) unmarked.
        Mouse(editor.PictureBox9, "OnMouseDown", 200, 200)
        Mouse(editor.PictureBox9, "OnMouseUp", 260, 260)
        Assert.IsTrue(marked(230, 200), "circle")
        Assert.IsFalse(marked(230, 230), "a ring, not a disc")
        ' Dragged from (160, 160) back to (100, 100), the circle still fills that box, so the top
        ' of the ring is at (130, 100).
        Mouse(editor.PictureBox9, "OnMouseDown", 160, 160)
        Mouse(editor.PictureBox9, "OnMouseUp", 100, 100)
        Assert.IsTrue(marked(130, 100), "a circle dragged up and left covers the dragged area")
    End Sub

    <Test>
    Public Sub TheEditorNarrowsAndWidens()
        Dim editor As Form3 = OpenEditor()
        ' Button5 toggles the width: one press narrows the form to 314 and labels the button W,
        ' the next widens it to 925 and labels it N.
        editor.Button5.PerformClick()
        Assert.AreEqual({"W", "314"}, {editor.Button5.Text, CStr(editor.Width)})
        editor.Button5.PerformClick()
        Assert.AreEqual({"N", "925"}, {editor.Button5.Text, CStr(editor.Width)})
    End Sub
End Class
