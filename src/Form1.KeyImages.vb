' Handles a form's key-image workflow: looking up a patient to fill the name, birth and gender
' fields, copying image files from a chosen folder into the fixed working folder
' C:\meldaria\keyimage, showing up to five of those files, archiving the folder under a capture ID
' with a row in IMGTBL, and fetching an archived set back. The working folder is the shared state:
' Button8_Click copies into it, Button16_Click reads it, Button17_Click copies all of it out, and
' Button18_Click passes it to OnCopy as the destination. Each of the five image slots pairs a
' full-size source box, PictureBox6 to PictureBox10, with a display box, PictureBox1 to
' PictureBox5. The matching DispOneImagePicN method must load the source box first, because the
' DispPicNtoPicM draw exits while the source box has no image. Database access uses OleDb
' connection strings and table or column names held in global settings.
Option Strict Off
Option Explicit On

Imports System
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' TextBox1 holds the patient ID that Button4_Click looks up and Button17_Click requires;
    ''' TextBox2, TextBox3 and TextBox4 receive the looked-up values, and TextBox3 is also stored as
    ''' PATNAME_A.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' DateTimePicker1 supplies EXDATE, formatted as yyyyMMdd, when Button17_Click registers a
    ''' capture.
    ''' </summary>
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' PictureBox1 to PictureBox5 are the display boxes; each draw replaces their bitmap with a
    ''' scaled copy of the matching source box.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' ComboBox1 shows gender as stored, or as M or F when the gender category setting is "02".
    ''' </summary>
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' TextBox11 to TextBox15 hold the file names for display slots 1 to 5, compared exactly,
    ''' including case and extension, with names in the working folder.
    ''' </summary>
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' PictureBox6 to PictureBox10 hold each loaded image at its own pixel size, so their Width and
    ''' Height serve as the image size in the scaling math.
    ''' </summary>
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' TextBox16 holds the capture ID that keys IMGTBL; Button17_Click fills it from the clock when
    ''' it is empty, and Button18_Click does nothing while it is empty.
    ''' </summary>
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
#End Region


    ''' <summary>
    ''' Fills the patient fields by the ID in TextBox1. If several rows match, each overwrites the
    ''' fields, so the last row wins; with no rows the fields keep their previous values. An empty
    ''' column-name setting blanks that field instead of reading a column.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim strPATID As String
        Dim strSQL As String
        Dim strData(50) As String
        Dim lngCount As Integer
        '
        strPATID = TextBox1.Text & ""
        ' A blank ID returns silently without touching the fields.
        If Len(strPATID) = 0 Then Exit Sub
        '
        strSQL = "SELECT * FROM " & gstrMSKanjaTable _
                & " WHERE " & gstrMSKanjaID & " = ?"
        ' With ID category "02" the ID is inlined as a number through Val, which reads only
        ' leading digits: "007" becomes 7, "12A" becomes 12, and text with no leading digit
        ' becomes 0.
        If gstrMSKanjaIDCtg = "02" Then
            strSQL = "SELECT * FROM " & gstrMSKanjaTable _
                    & " WHERE " & gstrMSKanjaID & " = " & Val(strPATID)
        End If
        '
        Using Myconnection As New OleDbConnection
            Using MyCommand As New OleDbCommand
                Using MyAdapter As New OleDbDataAdapter
                    Dim MyDataSet As New DataSet
                    Dim MyRow As DataRow
                    Dim MyTable As DataTable
                    Dim TableName As String

                    ' Fill names its DataSet table after this value, and the same name is used to
                    ' read the table back.
                    TableName = gstrMSKanjaTable
                    '
                    Myconnection.ConnectionString = gstrMSKanjacon
                    '
                    MyCommand.Connection = Myconnection
                    MyCommand.CommandText = strSQL
                    ' Only the parameterized query has a ? marker, so the parameter is added only
                    ' then; OleDb binds by position, not by the "@ID" name.
                    If gstrMSKanjaIDCtg <> "02" Then
                        MyCommand.Parameters.AddWithValue("@ID", strPATID)
                    End If
                    '
                    MyAdapter.SelectCommand = MyCommand
                    MyAdapter.Fill(MyDataSet, TableName)
                    MyTable = MyDataSet.Tables(gstrMSKanjaTable)
                    For lngCount = 0 To MyTable.Rows.Count - 1
                        MyRow = MyTable.Rows(lngCount)
                        If Len(gstrMSKanjaNameK) = 0 Then
                            TextBox2.Text = ""
                        Else
                            TextBox2.Text = MyRow(gstrMSKanjaNameK).ToString
                        End If
                        If Len(gstrMSKanjaNameA) = 0 Then
                            TextBox3.Text = ""
                        Else
                            TextBox3.Text = MyRow(gstrMSKanjaNameA).ToString
                        End If
                        If Len(gstrMSKanjaBirth) = 0 Then
                            TextBox4.Text = ""
                        Else
                            TextBox4.Text = MyRow(gstrMSKanjaBirth).ToString
                        End If
                        '
                        If Len(gstrMSKanjaGend) = 0 Then
                            ComboBox1.Text = ""
                        Else
                            ' strData(2) starts as the stored value, so any value other than 男 or
                            ' 女, or any category other than "02", is shown unchanged.
                            strData(1) = MyRow(gstrMSKanjaGend).ToString
                            strData(2) = strData(1)
                            Select Case gstrMSKanjaGendCtg
                                Case "02"
                                    Select Case strData(1)
                                        Case "男" : strData(2) = "M"
                                        Case "女" : strData(2) = "F"
                                    End Select
                            End Select
                            ComboBox1.Text = strData(2)
                        End If
                    Next lngCount
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Copies every .bmp, .jpg, .png and .pdf file in the folder of the picked file, not only the
    ''' picked one, into the working folder, overwriting files of the same name. Extensions are
    ''' matched by exact spelling, so ".Jpg" falls through and is skipped, and .dcm files are
    ''' matched but not copied.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim strTemp As String = ""
        Dim strSaveDir As String

        'ファイルが選択されればディレクトリのみを取得
        Dim strResult() As String
        Dim file As String
        Dim openFileDialog1 As New OpenFileDialog()
        With openFileDialog1
            .InitialDirectory = "c:\"
            .Filter = "Image files (*.dcm;*.BMP;*.JPG;*.PNG;*.pdf)|*.dcm;*.bmp;*.jpg;*.png;*.pdf|All files (*.*)|*.*"
            .FilterIndex = 1
            .RestoreDirectory = True

            If .ShowDialog() = DialogResult.OK Then
                file = .FileName
                ' All parts but the last are joined back with a trailing "\". For example,
                ' "C:\img\a.jpg" gives "C:\img\". A bare file name with no "\" gives an empty
                ' string.
                ' Mono's dialog gives "/" paths, so the system separator splits too.
                strResult = file.Split("\"c, IO.Path.DirectorySeparatorChar)

                'ディレクトリ名を作成
                If strResult.GetLowerBound(0) < strResult.GetUpperBound(0) Then
                    Dim i As Integer
                    For i = strResult.GetLowerBound(0) To strResult.GetUpperBound(0) - 1
                        strTemp = strTemp & strResult(i) & "\"
                    Next
                End If

            End If
        End With
        ' Cancelling the dialog leaves strTemp empty, and so does a picked path with no separator,
        ' so both cases end here before any folder is created.
        If Len(strTemp) < 2 Then Exit Sub
        '
        strSaveDir = "C:\meldaria\keyimage"
        '
        Call System.IO.Directory.CreateDirectory(strSaveDir & "\")
        '
        Dim path As String

        path = strTemp
        Dim di As IO.DirectoryInfo
        'DirectoryInfo
        di = New IO.DirectoryInfo(path)
        ' GetFiles lists only the top level of the chosen folder, not its subfolders.
        For Each f As IO.FileInfo In di.GetFiles()
            Select Case f.Extension
                Case ".dcm", ".DCM"
                Case ".bmp", ".jpg", ".png", ".BMP", ".JPG", ".PNG", ".pdf", ".PDF"
                    ' Copying is skipped when the picked folder is the working folder itself, so
                    ' files are not copied onto themselves; this string compare is exact and
                    ' case-sensitive.
                    If strTemp <> "C:\meldaria\keyimage\" Then
                        System.IO.File.Copy(f.FullName, strSaveDir & "\" & f.Name, True)
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Clears all ten boxes, then checks each image in the working folder against the five slot
    ''' names; each matching slot N loads the file into its source box and draws it into display box
    ''' N. A name entered in two slots shows in both, a name with no file leaves its slot blank, and
    ''' .pdf and .dcm files are never shown.
    ''' </summary>
    Public Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Dim lngCount, lngCount2 As Integer
        Dim strSelectedImageFiles(10) As String
        '
        strSelectedImageFiles(1) = TextBox11.Text & ""
        strSelectedImageFiles(2) = TextBox12.Text & ""
        strSelectedImageFiles(3) = TextBox13.Text & ""
        strSelectedImageFiles(4) = TextBox14.Text & ""
        strSelectedImageFiles(5) = TextBox15.Text & ""
        '
        '全てのPictureBoxをクリア
        Call ClearPic()
        '
        '画像の表示
        Dim di As IO.DirectoryInfo
        'DirectoryInfo
        di = New IO.DirectoryInfo("C:\meldaria\keyimage\")
        ' GetFiles throws if the working folder does not exist; Button8_Click and Button18_Click
        ' are the paths here that fill it.
        For Each f As IO.FileInfo In di.GetFiles()
            Select Case f.Extension
                Case ".bmp", ".jpg", ".png", ".BMP", ".JPG", ".PNG"
                    lngCount2 = 0
                    For lngCount = 1 To 5
                        ' An empty slot jumps to the label before Next, so only that slot is
                        ' skipped and the loop goes on.
                        If Len(strSelectedImageFiles(lngCount)) < 1 Then GoTo 1721
                        If strSelectedImageFiles(lngCount) = f.Name Then
                            lngCount2 = lngCount
                            Select Case lngCount2
                                Case 1
                                    Call DispOneImagePic6(f.FullName)
                                    Call DispPic6toPic1()
                                Case 2
                                    Call DispOneImagePic7(f.FullName)
                                    Call DispPic7toPic2()
                                Case 3
                                    Call DispOneImagePic8(f.FullName)
                                    Call DispPic8toPic3()
                                Case 4
                                    Call DispOneImagePic9(f.FullName)
                                    Call DispPic9toPic4()
                                Case 5
                                    Call DispOneImagePic10(f.FullName)
                                    Call DispPic10toPic5()
                                Case Else
                            End Select
                        End If
1721:
                    Next lngCount
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Shows Form3's default instance without waiting for it to close.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Form3.Show()
    End Sub

    '処理対象PictureBoxと表示用PictureBoxとの関連付け
    '表示用PictureBoxをクリアして、表示に適した大きさで処理対象PictureBox画像を
    '表示用PictureBoxへコピー
    Public Sub DispPic6toPic1()
        ' Fits the source image inside the display box with its aspect ratio kept, using the
        ' smaller of the two size ratios. For a 200×150 box and a 400×200 image, ratioX is 0.5 and
        ' ratioY is 0.75, so ratio is 0.5 and the image is drawn at 200×100 from the top-left
        ' corner, with background below it. An image smaller than the box gets a ratio above 1 and
        ' is enlarged.
        Dim ratio As Single
        Dim ratioX As Single
        Dim ratioY As Single
        Dim imagewidth As Long
        Dim imageheight As Long
        Dim picturewidth As Long
        Dim pictureheight As Long
        '
        If PictureBox6.Image Is Nothing Then Exit Sub
        '
        picturewidth = PictureBox1.Width
        pictureheight = PictureBox1.Height
        ' The source box is AutoSize, so its Width and Height equal the loaded image's pixel size.
        imagewidth = PictureBox6.Width
        imageheight = PictureBox6.Height
        '
        'Picture1のアスペクト比に対するImage1のアスペクト比
        ratioX = picturewidth / imagewidth
        ratioY = pictureheight / imageheight
        ratio = ratioX           '初期値を設定しておく
        If ratioX >= ratioY Then  'もしYのほうが小さければ
            ratio = ratioY       'Picture1からはみ出ないようにRatioを修正
        End If
        '
        With PictureBox1
            .SizeMode = PictureBoxSizeMode.StretchImage
            ' Each call gives the display box a new bitmap of its own size; the previous one is
            ' disposed only by ClearPic.
            .Image = New Bitmap(.Width, .Height)    '同サイズのBitmapを作成する。
            Dim g As Graphics = Graphics.FromImage(.Image)  'Bitmapオブジェクトが作成されたら、Graphicsオブジェクトを作成する(PictureBox1とおなじサイズの描画領域を持つBitmap)
            '
            '背景色で塗りつぶす
            g.Clear(BackColor)
            ' Starting from the identity transform keeps the scale below from compounding with any
            ' earlier transform.
            g.ResetTransform()    '2012/8/17
            '
            'ここでピクチャーのリサイズ処理をする
            g.ScaleTransform(ratio, ratio)
            '描画する
            g.DrawImage(PictureBox6.Image, 0, 0, PictureBox6.Width, PictureBox6.Height)
            ' Only the Graphics is disposed; the bitmap stays in use as PictureBox1.Image.
            g.Dispose()

        End With
        '
        '再描画
        PictureBox1.Refresh()
        '
    End Sub

    ''' <summary>
    ''' Same fit-and-draw as DispPic6toPic1, from PictureBox7 into PictureBox2.
    ''' </summary>
    Public Sub DispPic7toPic2()
        Dim ratio As Single
        Dim ratioX As Single
        Dim ratioY As Single
        Dim imagewidth As Long
        Dim imageheight As Long
        Dim picturewidth As Long
        Dim pictureheight As Long
        '
        If PictureBox7.Image Is Nothing Then Exit Sub
        '
        picturewidth = PictureBox2.Width
        pictureheight = PictureBox2.Height
        imagewidth = PictureBox7.Width
        imageheight = PictureBox7.Height
        '
        'Picture1のアスペクト比に対するImage1のアスペクト比
        ratioX = picturewidth / imagewidth
        ratioY = pictureheight / imageheight
        ratio = ratioX           '初期値を設定しておく
        If ratioX >= ratioY Then  'もしYのほうが小さければ
            ratio = ratioY       'Picture1からはみ出ないようにRatioを修正
        End If
        '
        With PictureBox2
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Image = New Bitmap(.Width, .Height)    '同サイズのBitmapを作成する。
            Dim g As Graphics = Graphics.FromImage(.Image)  'Bitmapオブジェクトが作成されたら、Graphicsオブジェクトを作成する(PictureBox2とおなじサイズの描画領域を持つBitmap)
            '
            '背景色で塗りつぶす
            g.Clear(BackColor)
            g.ResetTransform()    '2012/8/17
            '
            'ここでピクチャーのリサイズ処理をする
            g.ScaleTransform(ratio, ratio)
            '描画する
            g.DrawImage(PictureBox7.Image, 0, 0, PictureBox7.Width, PictureBox7.Height)
            g.Dispose()

        End With
        '
        '再描画
        PictureBox2.Refresh()
        '
    End Sub

    ''' <summary>
    ''' Same fit-and-draw as DispPic6toPic1, from PictureBox8 into PictureBox3.
    ''' </summary>
    Public Sub DispPic8toPic3()
        Dim ratio As Single
        Dim ratioX As Single
        Dim ratioY As Single
        Dim imagewidth As Long
        Dim imageheight As Long
        Dim picturewidth As Long
        Dim pictureheight As Long
        '
        If PictureBox8.Image Is Nothing Then Exit Sub
        '
        picturewidth = PictureBox3.Width
        pictureheight = PictureBox3.Height
        imagewidth = PictureBox8.Width
        imageheight = PictureBox8.Height
        '
        'Picture1のアスペクト比に対するImage1のアスペクト比
        ratioX = picturewidth / imagewidth
        ratioY = pictureheight / imageheight
        ratio = ratioX           '初期値を設定しておく
        If ratioX >= ratioY Then  'もしYのほうが小さければ
            ratio = ratioY       'Picture1からはみ出ないようにRatioを修正
        End If
        '
        With PictureBox3
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Image = New Bitmap(.Width, .Height)    '同サイズのBitmapを作成する。
            Dim g As Graphics = Graphics.FromImage(.Image)  'Bitmapオブジェクトが作成されたら、Graphicsオブジェクトを作成する(PictureBox3とおなじサイズの描画領域を持つBitmap)
            '
            '背景色で塗りつぶす
            g.Clear(BackColor)
            g.ResetTransform()    '2012/8/17
            '
            'ここでピクチャーのリサイズ処理をする
            g.ScaleTransform(ratio, ratio)
            '描画する
            g.DrawImage(PictureBox8.Image, 0, 0, PictureBox8.Width, PictureBox8.Height)
            g.Dispose()

        End With
        '
        '再描画
        PictureBox3.Refresh()
        '
    End Sub

    ''' <summary>
    ''' Same fit-and-draw as DispPic6toPic1, from PictureBox9 into PictureBox4.
    ''' </summary>
    Public Sub DispPic9toPic4()
        Dim ratio As Single
        Dim ratioX As Single
        Dim ratioY As Single
        Dim imagewidth As Long
        Dim imageheight As Long
        Dim picturewidth As Long
        Dim pictureheight As Long
        '
        If PictureBox9.Image Is Nothing Then Exit Sub
        '
        picturewidth = PictureBox4.Width
        pictureheight = PictureBox4.Height
        imagewidth = PictureBox9.Width
        imageheight = PictureBox9.Height
        '
        'Picture1のアスペクト比に対するImage1のアスペクト比
        ratioX = picturewidth / imagewidth
        ratioY = pictureheight / imageheight
        ratio = ratioX           '初期値を設定しておく
        If ratioX >= ratioY Then  'もしYのほうが小さければ
            ratio = ratioY       'Picture1からはみ出ないようにRatioを修正
        End If
        '
        With PictureBox4
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Image = New Bitmap(.Width, .Height)    '同サイズのBitmapを作成する。
            Dim g As Graphics = Graphics.FromImage(.Image)  'Bitmapオブジェクトが作成されたら、Graphicsオブジェクトを作成する(PictureBox4とおなじサイズの描画領域を持つBitmap)
            '
            '背景色で塗りつぶす
            g.Clear(BackColor)
            g.ResetTransform()    '2012/8/17
            '
            'ここでピクチャーのリサイズ処理をする
            g.ScaleTransform(ratio, ratio)
            '描画する
            g.DrawImage(PictureBox9.Image, 0, 0, PictureBox9.Width, PictureBox9.Height)
            g.Dispose()

        End With
        '
        '再描画
        PictureBox4.Refresh()
        '
    End Sub

    ''' <summary>
    ''' Same fit-and-draw as DispPic6toPic1, from PictureBox10 into PictureBox5.
    ''' </summary>
    Public Sub DispPic10toPic5()
        Dim ratio As Single
        Dim ratioX As Single
        Dim ratioY As Single
        Dim imagewidth As Long
        Dim imageheight As Long
        Dim picturewidth As Long
        Dim pictureheight As Long
        '
        If PictureBox10.Image Is Nothing Then Exit Sub
        '
        picturewidth = PictureBox5.Width
        pictureheight = PictureBox5.Height
        imagewidth = PictureBox10.Width
        imageheight = PictureBox10.Height
        '
        'Picture1のアスペクト比に対するImage1のアスペクト比
        ratioX = picturewidth / imagewidth
        ratioY = pictureheight / imageheight
        ratio = ratioX           '初期値を設定しておく
        If ratioX >= ratioY Then  'もしYのほうが小さければ
            ratio = ratioY       'Picture1からはみ出ないようにRatioを修正
        End If
        '
        With PictureBox5
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Image = New Bitmap(.Width, .Height)    '同サイズのBitmapを作成する。
            Dim g As Graphics = Graphics.FromImage(.Image)  'Bitmapオブジェクトが作成されたら、Graphicsオブジェクトを作成する(PictureBox5とおなじサイズの描画領域を持つBitmap)
            '
            '背景色で塗りつぶす
            g.Clear(BackColor)
            g.ResetTransform()    '2012/8/17
            '
            'ここでピクチャーのリサイズ処理をする
            g.ScaleTransform(ratio, ratio)
            '描画する
            g.DrawImage(PictureBox10.Image, 0, 0, PictureBox10.Width, PictureBox10.Height)
            g.Dispose()

        End With
        '
        '再描画
        PictureBox5.Refresh()
        '
    End Sub

    ''' <summary>
    ''' Loads one file at its own pixel size. ReadAllBytes throws if the file is missing. The image
    ''' reads from fs while it is shown, so fs stays open.
    ''' </summary>
    Public Sub DispOneImagePic6(ByVal pfileName As String)
        '
        If Len(pfileName) = 0 Then Exit Sub
        '
        Dim fs As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(pfileName))

        'あわせて、PictureBoxのSizeModeプロパティをセットする
        PictureBox6.SizeMode = PictureBoxSizeMode.AutoSize
        '指定したファイルをPictureBox6に表示する
        PictureBox6.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Same as DispOneImagePic6 for PictureBox7; ReadAllBytes closes the file, so the shown image
    ''' holds no handle on it, and files in the working folder can still be overwritten while shown.
    ''' </summary>
    Public Sub DispOneImagePic7(ByVal pfileName As String)
        '
        If Len(pfileName) = 0 Then Exit Sub
        '
        Dim fs As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(pfileName))

        'あわせて、PictureBoxのSizeModeプロパティをセットする
        PictureBox7.SizeMode = PictureBoxSizeMode.AutoSize
        '指定したファイルをPictureBox7に表示する
        PictureBox7.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Same load as DispOneImagePic6, into PictureBox8.
    ''' </summary>
    Public Sub DispOneImagePic8(ByVal pfileName As String)
        '
        If Len(pfileName) = 0 Then Exit Sub
        '
        Dim fs As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(pfileName))

        'あわせて、PictureBoxのSizeModeプロパティをセットする
        PictureBox8.SizeMode = PictureBoxSizeMode.AutoSize
        '指定したファイルをPictureBox8に表示する
        PictureBox8.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Same load as DispOneImagePic6, into PictureBox9.
    ''' </summary>
    Public Sub DispOneImagePic9(ByVal pfileName As String)
        '
        If Len(pfileName) = 0 Then Exit Sub
        '
        Dim fs As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(pfileName))

        'あわせて、PictureBoxのSizeModeプロパティをセットする
        PictureBox9.SizeMode = PictureBoxSizeMode.AutoSize
        '指定したファイルをPictureBox9に表示する
        PictureBox9.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Same load as DispOneImagePic6, into PictureBox10.
    ''' </summary>
    Public Sub DispOneImagePic10(ByVal pfileName As String)
        '
        If Len(pfileName) = 0 Then Exit Sub
        '
        Dim fs As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(pfileName))

        'あわせて、PictureBoxのSizeModeプロパティをセットする
        PictureBox10.SizeMode = PictureBoxSizeMode.AutoSize
        '指定したファイルをPictureBox10に表示する
        PictureBox10.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Disposes and detaches the image in each of the ten boxes, skipping boxes with none.
    ''' Disposing frees the bitmap memory at once, and setting Image to Nothing keeps a box from
    ''' painting a disposed image.
    ''' </summary>
    Public Sub ClearPic()
        With PictureBox1
            If Not (.Image Is Nothing) Then
                .Image.Dispose()  'resources within bmp are released to OS
                .Image = Nothing  '参照を解放する。
            End If
        End With
        With PictureBox2
            If Not (.Image Is Nothing) Then
                .Image.Dispose()  'resources within bmp are released to OS
                .Image = Nothing  '参照を解放する。
            End If
        End With
        With PictureBox3
            If Not (.Image Is Nothing) Then
                .Image.Dispose()  'resources within bmp are released to OS
                .Image = Nothing  '参照を解放する。
            End If
        End With
        With PictureBox4
            If Not (.Image Is Nothing) Then
                .Image.Dispose()  'resources within bmp are released to OS
                .Image = Nothing  '参照を解放する。
            End If
        End With
        With PictureBox5
            If Not (.Image Is Nothing) Then
                .Image.Dispose()  'resources within bmp are released to OS
                .Image = Nothing  '参照を解放する。
            End If
        End With
        With PictureBox6
            If Not (.Image Is Nothing) Then
                .Image.Dispose()  'resources within bmp are released to OS
                .Image = Nothing  '参照を解放する。
            End If
        End With
        With PictureBox7
            If Not (.Image Is Nothing) Then
                .Image.Dispose()  'resources within bmp are released to OS
                .Image = Nothing  '参照を解放する。
            End If
        End With
        With PictureBox8
            If Not (.Image Is Nothing) Then
                .Image.Dispose()  'resources within bmp are released to OS
                .Image = Nothing  '参照を解放する。
            End If
        End With
        With PictureBox9
            If Not (.Image Is Nothing) Then
                .Image.Dispose()  'resources within bmp are released to OS
                .Image = Nothing  '参照を解放する。
            End If
        End With
        With PictureBox10
            If Not (.Image Is Nothing) Then
                .Image.Dispose()  'resources within bmp are released to OS
                .Image = Nothing  '参照を解放する。
            End If
        End With
    End Sub

    ''' <summary>
    ''' Archives the working folder for the patient in TextBox1: it creates a folder under
    ''' gstrSaveImagePath, copies every file of any extension from the working folder into it with
    ''' overwrite, and then records the capture in IMGTBL. Without a patient ID it shows a message
    ''' and stops before touching disk.
    ''' </summary>
    Public Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Dim strSaveDase As String = ""
        Dim strPatientID As String
        Dim strSatsueiID As String
        Dim strStudyDate As String
        Dim strSubDir As String
        Dim strPatNameA As String

        '患者ID
        strPatientID = TextBox1.Text & ""
        If Len(strPatientID) = 0 Then
            MsgBox("患者IDを入力して下さい。")
            Exit Sub
        End If

        '撮影ID
        strSatsueiID = TextBox16.Text & ""
        If Len(strSatsueiID) = 0 Then
            ' A blank capture ID becomes 14 digits from the clock and is written back to
            ' TextBox16, so a second save or a Button18_Click reuses it, and the second save
            ' updates the row instead of inserting.
            strSatsueiID = Format(Date.Now, "yyyyMMddHHmmss")
            TextBox16.Text = strSatsueiID
        End If

        '検診日付
        strStudyDate = Format(DateTimePicker1.Value, "yyyyMMdd")
        strPatNameA = TextBox3.Text & ""

        '保存先ディレクトリの作成
        strSaveDase = gstrSaveImagePath & "\DC\DC" & Mid(strSatsueiID, 3, 4) & "\" & GetLeftString(strSatsueiID, 8) & "\" & strPatientID & "\"
        Call System.IO.Directory.CreateDirectory(strSaveDase.Replace("\"c, IO.Path.DirectorySeparatorChar))
        '
        'ファイルをコピー
        Dim strSourceDir As String
        strSourceDir = "C:\meldaria\keyimage\"
        Dim di As IO.DirectoryInfo
        Dim fi As IO.FileInfo
        'DirectoryInfo
        di = New IO.DirectoryInfo(strSourceDir)
        ' GetFiles throws if the working folder is missing, and then nothing is registered.
        For Each fi In di.GetFiles()
            ' コピー先のディレクトリ
            fi.CopyTo(strSaveDase & fi.Name, True)
            Trace.WriteLine(fi.Name)
        Next

        'サブディレクトリ登録
        strSubDir = "DC\DC" & Mid(strSatsueiID, 3, 4) & "\" & GetLeftString(strSatsueiID, 8) & "\" & strPatientID

        'MDB登録
        Call RegistToMDB(strSatsueiID, strPatientID, strStudyDate, strSubDir, strPatNameA)
        '

    End Sub

    ''' <summary>
    ''' Inserts or updates the IMGTBL row keyed by the capture ID: a SELECT checks whether the row
    ''' exists, then an INSERT or an UPDATE writes the same eight columns. EXNAME, STUDY and
    ''' HOSTCODE are fixed at "DC", "100" and 20, and HOSTCODE goes through Val as a number. Any
    ''' exception shows a generic message and is not rethrown.
    ''' </summary>
    Public Sub RegistToMDB(ByVal pstrSatsueiID As String, ByVal pstrID As String, ByVal pstrDate As String, ByVal pstrSubDir As String, ByVal pstrPatNameA As String)
        Dim strData(50) As String
        Dim strAddorUpdate As String
        Dim strSatsueiID As String
        '
        strSatsueiID = pstrSatsueiID
        strData(1) = pstrID
        strData(2) = pstrDate
        strData(3) = "DC"
        strData(4) = "100"
        strData(5) = pstrSubDir
        strData(6) = "20"
        strData(7) = pstrPatNameA
        '
        '登録・アップデート状況チェック
        '
        Dim MyConnection As New OleDbConnection
        Dim MyCommand As New OleDbCommand

        Try
            'tableの指定
            Dim TableName As String = "IMGTBL"

            'Connection objectに接続文字列を設定する 
            MyConnection.ConnectionString = gstrCapImageDB

            'Command objectにConnection objectを設定する 
            MyCommand.Connection = MyConnection
            'コマンド文字列の設定
            MyCommand.CommandText = "SELECT * FROM IMGTBL WHERE Satsuei_ID = ?"
            ' OleDb ignores parameter names and binds by position, so each AddWithValue order must
            ' match the order of the ? markers.
            MyCommand.Parameters.AddWithValue("@Satsuei_ID", strSatsueiID)
            '
            'データベース接続を開く
            MyConnection.Open()
            ' The reader only tests for rows and is closed before the write, because OleDb allows
            ' no other command on the connection while a reader is open.
            Dim reader As OleDbDataReader = MyCommand.ExecuteReader()
            strAddorUpdate = "00"
            If reader.HasRows = False Then
                'add用
                strAddorUpdate = "00"
            Else
                'update用
                strAddorUpdate = "01"
            End If
            '
            reader.Close()

            '登録・アップデート
            If strAddorUpdate = "00" Then
                'add
                MyCommand.CommandText = "INSERT INTO " & TableName & _
                                        " (Satsuei_ID,PATID,EXDATE,EXNAME,STUDY,SUBDIR,HOSTCODE,PATNAME_A)" & _
                                        " VALUES (?,?,?,?,?,?,?,?)"
                ' Clearing drops the SELECT's parameter before the eight INSERT values are added.
                MyCommand.Parameters.Clear()
                MyCommand.Parameters.AddWithValue("@Satsuei_ID", strSatsueiID)
                MyCommand.Parameters.AddWithValue("@PATID", strData(1))
                MyCommand.Parameters.AddWithValue("@EXDATE", strData(2))
                MyCommand.Parameters.AddWithValue("@EXNAME", strData(3))
                MyCommand.Parameters.AddWithValue("@STUDY", strData(4))
                MyCommand.Parameters.AddWithValue("@SUBDIR", strData(5))
                MyCommand.Parameters.AddWithValue("@HOSTCODE", Val(strData(6)))
                MyCommand.Parameters.AddWithValue("@PATNAME_A", strData(7))
                '
                MyCommand.ExecuteNonQuery()
                '
            Else
                'update
                MyCommand.CommandText = "UPDATE " & TableName & _
                                        " SET Satsuei_ID = ?" & _
                                        ",PATID = ?" & _
                                        ",EXDATE = ?" & _
                                        ",EXNAME = ?" & _
                                        ",STUDY = ?" & _
                                        ",SUBDIR = ?" & _
                                        ",HOSTCODE = ?" & _
                                        ",PATNAME_A = ?" & _
                                        " WHERE Satsuei_ID = ?"
                ' Clearing drops the SELECT's parameter before the nine UPDATE values are added.
                MyCommand.Parameters.Clear()
                MyCommand.Parameters.AddWithValue("@Satsuei_ID", strSatsueiID)
                MyCommand.Parameters.AddWithValue("@PATID", strData(1))
                MyCommand.Parameters.AddWithValue("@EXDATE", strData(2))
                MyCommand.Parameters.AddWithValue("@EXNAME", strData(3))
                MyCommand.Parameters.AddWithValue("@STUDY", strData(4))
                MyCommand.Parameters.AddWithValue("@SUBDIR", strData(5))
                MyCommand.Parameters.AddWithValue("@HOSTCODE", Val(strData(6)))
                MyCommand.Parameters.AddWithValue("@PATNAME_A", strData(7))
                ' The ninth value fills the WHERE marker; the first sets Satsuei_ID to the same
                ' value it is matched on.
                MyCommand.Parameters.AddWithValue("@Key_Satsuei_ID", strSatsueiID)

                '
                MyCommand.ExecuteNonQuery()
            End If
            'データベース接続を閉じる
            MyConnection.Close()
            '
        Catch ex As Exception
            MyConnection.Close()
            MessageBox.Show("SQLアクセスエラー")
        End Try

    End Sub

    ''' <summary>
    ''' Fetches an archived capture: it calls DeleteFiles on the working folder, reads SUBDIR and
    ''' HOSTCODE for the capture ID from IMGTBL, reads HOSTNAME and PATH for that code from HOST,
    ''' and passes the joined path to OnCopy with the working folder as the target. When several
    ''' rows match, the last one wins.
    ''' </summary>
    Public Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        Dim lngCount As Integer
        Dim strSQL As String
        Dim strData(10) As String
        Dim strSourceDir As String
        Dim strSatsueiID As String
        '
        '撮影ID
        strSatsueiID = TextBox16.Text & ""
        If Len(strSatsueiID) = 0 Then
            Exit Sub
        End If
        '
        Call DeleteFiles("C:\meldaria\keyimage")
        '
        For lngCount = 1 To 10
            strData(lngCount) = ""
        Next
        strSQL = "SELECT * FROM IMGTBL WHERE Satsuei_ID = ?"

        strData(1) = ""
        strData(2) = ""
        strData(3) = ""
        strData(4) = ""
        '
        Try
            Using Myconnection As New OleDbConnection
                Using MyCommand As New OleDbCommand
                    Using MyAdapter As New OleDbDataAdapter
                        Dim MyDataSet As New DataSet
                        Dim MyRow As DataRow
                        Dim MyTable As DataTable
                        Dim TableName As String

                        TableName = "IMGTBL"
                        '
                        Myconnection.ConnectionString = gstrCapImageDB
                        '
                        MyCommand.Connection = Myconnection
                        MyCommand.CommandText = strSQL
                        MyCommand.Parameters.AddWithValue("@Satsuei_ID", strSatsueiID)
                        '
                        MyAdapter.SelectCommand = MyCommand
                        MyAdapter.Fill(MyDataSet, TableName)
                        MyTable = MyDataSet.Tables("IMGTBL")
                        For lngCount = 0 To MyTable.Rows.Count - 1
                            MyRow = MyTable.Rows(lngCount)
                            strData(1) = MyRow("SUBDIR").ToString
                            strData(2) = MyRow("HOSTCODE").ToString
                            Trace.WriteLine(strData(1))
                        Next lngCount

                        ' A missing HOSTCODE, or no IMGTBL row at all, skips the HOST query, so
                        ' strData(3) and strData(4) stay empty and the check after the label
                        ' exits.
                        If Len(strData(2)) < 1 Then GoTo 1751

                        TableName = "HOST"
                        ' The code is inlined as a number through Val, so this query has no marker
                        ' and the earlier parameter is cleared.
                        strSQL = "SELECT * FROM HOST WHERE ID = " & Val(strData(2))

                        MyCommand.CommandText = strSQL
                        MyCommand.Parameters.Clear()

                        MyAdapter.SelectCommand = MyCommand
                        ' The HOST rows go into a second table of the same DataSet, and the IMGTBL
                        ' table stays as it was.
                        MyAdapter.Fill(MyDataSet, TableName)
                        MyTable = MyDataSet.Tables("HOST")
                        For lngCount = 0 To MyTable.Rows.Count - 1
                            MyRow = MyTable.Rows(lngCount)
                            strData(3) = MyRow("HOSTNAME").ToString
                            strData(4) = MyRow("PATH").ToString
                            Trace.WriteLine(strData(4))
                        Next lngCount
                    End Using
                End Using
            End Using
1751:
            ' The method leaves without copying when the host name, path or subfolder is empty.
            If Len(strData(3)) < 1 Or Len(strData(4)) < 1 Or Len(strData(1)) < 1 Then Exit Sub
            '
            Select Case strData(3)
                ' An uppercase drive name C: to J: gives a local path such as D:\PATH\SUBDIR; any
                ' other name, a lowercase drive included, is taken as a server and gives
                ' \\HOST\PATH\SUBDIR.
                Case "C:", "D:", "E:", "F:", "G:", "H:", "I:", "J:"
                    strSourceDir = strData(3) & "\" & strData(4) & "\" & strData(1)
                    Trace.WriteLine(strSourceDir)
                    '
                    Call OnCopy(strSourceDir, "C:\meldaria\keyimage")
                    '
                Case Else
                    strSourceDir = "\\" & strData(3) & "\" & strData(4) & "\" & strData(1)
                    Trace.WriteLine(strSourceDir)
                    '
                    Call OnCopy(strSourceDir, "C:\meldaria\keyimage")
            End Select
            '
        Catch ex As Exception
            ' Errors inside the Try only show their message, and DeleteFiles has already run
            ' before the Try.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
