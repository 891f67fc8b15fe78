Option Explicit On
Imports System.IO
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both paths are normalised to end in a backslash so file names can be appended by plain
    ''' concatenation. Only the files directly inside the source folder are copied, not its
    ''' subfolders. A file with the same name in the destination is overwritten. A source folder
    ''' that does not exist makes GetFiles throw.
    ''' </summary>
    Public Sub OnCopy(ByVal pstrSrcPath As String, ByVal pstrDestPath As String)

        Dim DirInfo As DirectoryInfo
        Dim SorucePath As String
        Dim DestinyPath As String

        SorucePath = pstrSrcPath
        DestinyPath = pstrDestPath

        If GetRightString(SorucePath, 1) <> "\" Then
            SorucePath = SorucePath & "\"
        End If
        If GetRightString(DestinyPath, 1) <> "\" Then
            DestinyPath = DestinyPath & "\"
        End If

        ' CreateDirectory also builds any missing parent folders and does nothing if the folder
        ' exists. It has to run before CopyTo, which needs the target folder to be there.
        Directory.CreateDirectory(DestinyPath)

        DirInfo = New DirectoryInfo(SorucePath)
        For Each reFile As System.IO.FileInfo In DirInfo.GetFiles
            reFile.CopyTo(DestinyPath & reFile.Name, True)
        Next

    End Sub


    ''' <summary>
    ''' Only the files directly in the folder are deleted; subfolders and the folder itself stay. An
    ''' empty folder gives an empty loop.
    ''' </summary>
    Public Sub DeleteFiles(ByVal pstrFolder As String)

        Dim DirInfo As DirectoryInfo
        Dim DeletePath As String

        DeletePath = pstrFolder

        If GetRightString(DeletePath, 1) <> "\" Then
            DeletePath = DeletePath & "\"
        End If

        DirInfo = New DirectoryInfo(DeletePath)
        For Each reFile As System.IO.FileInfo In DirInfo.GetFiles
            System.IO.File.Delete(reFile.FullName)
        Next

    End Sub


    ''' <summary>
    ''' gstrExcelPritMode picks the output. "01" sends the report to a printer chosen in Form2, and
    ''' "02" writes it into an Excel workbook. Any other value skips both and only restores the
    ''' default printer.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim i As Integer
        Dim intCopies As Integer
        Dim strPritMode As String = gstrExcelPritMode

        Select Case strPritMode

            Case "01"
                ' Form2 is modal, so Button25 runs only after it closes. Afterwards a
                ' gstrPrintMode of "NG" cancels the run, and a printer name of two characters or
                ' fewer counts as no printer chosen. Both exits return before the default printer
                ' is restored.
                Form2.ShowDialog()

                Button25.PerformClick()

                If gstrPrintMode = "NG" Then
                    Exit Sub
                End If

                If Len(gstrPriterName) <= 2 Then
                    MsgBox("プリンターを選択して下さい。")
                    Exit Sub
                End If

            Case Else

        End Select

        '----------------------------------
        '部数をセット
        '----------------------------------
        intCopies = Val(ComboBox2.Text & "")
        ' Val gives 0 for empty or non-numeric text and reads leading digits otherwise. For
        ' example, "" gives 0 and "3部" gives 3, so anything at or below 1 prints a single copy.
        If intCopies <= 1 Then
            intCopies = 1
        End If

        '----------------------------------
        'パラメータチェック
        '----------------------------------
        Select Case strPritMode
            Case "01"

                '帳票のプリンターをセット
                PrintDocument2.PrinterSettings.PrinterName = gstrPriterName

                '用紙の設定
                Dim kind As System.Drawing.Printing.PaperKind
                kind = System.Drawing.Printing.PaperKind.A4
                ' Each A4 entry the printer reports overwrites the paper size, so the last one
                ' listed wins. If the printer reports no A4, the existing default paper size is
                ' kept.
                For Each size As System.Drawing.Printing.PaperSize In PrintDocument2.PrinterSettings.PaperSizes
                    If size.Kind = kind Then PrintDocument2.DefaultPageSettings.PaperSize = size
                Next
                PrintDocument2.DefaultPageSettings.Landscape = False

                '帳票開始
                For i = 1 To intCopies
                    ' Every Print call is a separate print job, so N copies produce N jobs rather
                    ' than one job with PrinterSettings.Copies set.
                    PrintDocument2.Print()
                Next i

            ' The Excel path ignores the copy count and the printer selection.
            Case "02"
                '----------------------------------
                '疑似帳票をシートに記入
                OnExport2EXCEL()
        End Select

        '----------------------------------
        'プリンターをデフォルトプリンターに戻す
        If Len(gdefaultPrinterName) >= 2 Then
            ' This runs after both branches and for unknown modes. It is skipped only when the
            ' stored default name is shorter than two characters.
            SetDefaultPrinter(gdefaultPrinterName)
        End If

    End Sub

    ''' <summary>
    ''' The PictureBox1 to PictureBox5 handlers share one pattern. A pending path in
    ''' gstrAssignKeyFile moves into the matching TextBox11 to TextBox15 and is then cleared, so one
    ''' path fills only one slot. Button16 then refreshes. A click with nothing pending does
    ''' nothing.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        If Len(gstrAssignKeyFile) >= 1 Then
            TextBox11.Text = gstrAssignKeyFile
            gstrAssignKeyFile = ""
            Button16.PerformClick()
        End If
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        If Len(gstrAssignKeyFile) >= 1 Then
            TextBox12.Text = gstrAssignKeyFile
            gstrAssignKeyFile = ""
            Button16.PerformClick()
        End If
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        If Len(gstrAssignKeyFile) >= 1 Then
            TextBox13.Text = gstrAssignKeyFile
            gstrAssignKeyFile = ""
            Button16.PerformClick()
        End If
    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        If Len(gstrAssignKeyFile) >= 1 Then
            TextBox14.Text = gstrAssignKeyFile
            gstrAssignKeyFile = ""
            Button16.PerformClick()
        End If
    End Sub

    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        If Len(gstrAssignKeyFile) >= 1 Then
            TextBox15.Text = gstrAssignKeyFile
            gstrAssignKeyFile = ""
            Button16.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Button10 to Button14 clear the slots in reverse numbering (Button14 clears TextBox15,
    ''' Button10 clears TextBox11), then refresh through Button16 as the picture clicks do.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        TextBox15.Text = ""
        Button16.PerformClick()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        TextBox14.Text = ""
        Button16.PerformClick()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        TextBox13.Text = ""
        Button16.PerformClick()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        TextBox12.Text = ""
        Button16.PerformClick()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        TextBox11.Text = ""
        Button16.PerformClick()
    End Sub

    ''' <summary>
    ''' The report page is drawn in order: header rules, title and clinic block, patient line, three
    ''' wrapped text sections, then up to five pictures. The sections are placed with a running
    ''' vertical cursor.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        '印刷処理
        Dim gr As Graphics = e.Graphics

        Dim wid As Integer
        Dim hgt As Integer
        Dim conw As Integer
        Dim conh As Integer
        Dim convoh As Single
        Dim convoh2 As Single
        Dim convw As Single
        Dim convh As Single

        Dim i As Integer
        Dim intdv As Integer
        Dim intdh As Integer

        Dim StrPrnData(10) As String

        'グラフィックオリジナルをミリメートル単位に設定
        gr.PageUnit = GraphicsUnit.Millimeter

        gr.DrawLine(New Pen(Color.Black, 0.3), 18, 5, 190, 5)
        gr.DrawLine(New Pen(Color.Black, 0.3), 18, 6, 190, 6)
        gr.DrawLine(New Pen(Color.Black, 0.3), 18, 35, 190, 35)
        gr.DrawLine(New Pen(Color.Black, 0.3), 18, 36, 190, 36)

        StrPrnData(1) = "検査報告書"
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 14), Brushes.Black, 75.0, 7.0)

        StrPrnData(1) = "撮影日 : " & Format(DateTimePicker1.Value, "yyyy/MM/dd")
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 20.0, 50.0)

        StrPrnData(1) = "[検査の理由" & "] :　"
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 20.0, 57.0)

        StrPrnData(1) = "ID番号 :"
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 125.0, 42.0)

        StrPrnData(1) = TextBox1.Text & ""
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 140.0, 42.0)

        StrPrnData(1) = "氏名 :　"
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 20.0, 42.0)

        StrPrnData(1) = TextBox2.Text & ""
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 33.0, 42.0)

        StrPrnData(1) = TextBox4.Text & ""
        ' An eight-character entry is split as four, two and two characters joined by slashes,
        ' turning a yyyyMMdd value into yyyy/MM/dd. Any other length is printed as typed.
        If Len(StrPrnData(1)) = 8 Then
            StrPrnData(1) = GetLeftString(StrPrnData(1), 4) & "/" & Mid(StrPrnData(1), 5, 2) & "/" & GetRightString(StrPrnData(1), 2)

        End If

        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 70.0, 42.0)


        StrPrnData(1) = ComboBox1.Text & ""
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 115.0, 42.0)

        StrPrnData(1) = "読影医師　： " & ComboBox3.Text
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 110.0, 15.0)

        StrPrnData(1) = "読影日 : " & Format(DateTimePicker3.Value, "yyyy/MM/dd")
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 60.0, 50.0)

        StrPrnData(1) = "サンプル脳神経クリニック"
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 110.0, 20.0)

        StrPrnData(1) = "〒000-0000　サンプル県サンプル市見本町1-2-3"
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 9), Brushes.Black, 110.0, 25.0)

        StrPrnData(1) = "電話　000-000-0000"
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 9), Brushes.Black, 110.0, 30.0)

        StrPrnData(1) = "" & TextBox8.Text
        ' After GetCharText(…, 30) the loop reads the lines from gstrOnelineChar(1 to 100). Empty
        ' entries are skipped so they do not move the cursor.
        GetCharText(StrPrnData(1), 30)
        ' intdv is the vertical cursor in mm and intdh a 5 mm line step. The reason text starts at
        ' y=57, x=52, to the right of its label on the same row.
        intdv = 57
        intdh = 5

        For i = 1 To 100
            If Len(gstrOnelineChar(i)) >= 1 Then
                gr.DrawString(gstrOnelineChar(i), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 52.0, intdv)
                intdv = intdv + intdh
            End If
        Next i


        ' The findings section starts at a fixed y=80, whatever number of lines the reason text
        ' used.
        intdv = 80
        StrPrnData(1) = "[所見]："
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 20.0, intdv)

        intdv = intdv + intdh
        StrPrnData(1) = "" & TextBox9.Text
        GetCharText(StrPrnData(1), 30)

        For i = 1 To 100
            If Len(gstrOnelineChar(i)) >= 1 Then
                gr.DrawString(gstrOnelineChar(i), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 20.0, intdv)
                intdv = intdv + intdh
            End If
        Next i


        ' The third section starts no higher than y=160. If the findings ran past it, one extra
        ' line step is added, so a cursor at 175 puts the heading at 180.
        If intdv <= 160 Then
            intdv = 160
        Else
            intdv = intdv + intdh
        End If

        StrPrnData(1) = "[画像診断と今後の方針" & "]："
        gr.DrawString(StrPrnData(1), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 20.0, intdv)

        intdv = intdv + intdh
        StrPrnData(1) = "" & TextBox10.Text

        GetCharText(StrPrnData(1), 30)

        For i = 1 To 100
            If Len(gstrOnelineChar(i)) >= 1 Then
                gr.DrawString(gstrOnelineChar(i), New Font("ＭＳ Ｐゴシック", 12), Brushes.Black, 20.0, intdv)
                intdv = intdv + intdh
            End If
        Next i


        ' Each picture is fitted into a 56×56 mm square using the PictureBox's on-screen aspect
        ' ratio, not the image's pixel size. A 400×200 box gives convw 7.14 and convh 3.57, so the
        ' else branch sets conh to 56*0.5=28 and draws 56×28. The Integer variables round to whole
        ' millimetres.
        conh = 56
        conw = 56

        If PictureBox6.Image Is Nothing Then
        Else

            wid = PictureBox6.Width
            hgt = PictureBox6.Height
            convw = wid / conw
            convh = hgt / conh

            If convw <= convh Then
                conw = conh * CSng(wid / hgt)
            Else
                conh = conw * CSng(hgt / wid)
            End If

            ' PictureBox6, PictureBox7 and PictureBox8 form the bottom row at y=221 mm, at x 20,
            ' 80 and 140.
            e.Graphics.DrawImage(PictureBox6.Image, 20, 221, conw, conh)

        End If

        conh = 56
        conw = 56

        If PictureBox7.Image Is Nothing Then
        Else

            wid = PictureBox7.Width
            hgt = PictureBox7.Height
            convw = wid / conw
            convh = hgt / conh

            If convw <= convh Then
                conw = conh * CSng(wid / hgt)
            Else
                conh = conw * CSng(hgt / wid)
            End If

            e.Graphics.DrawImage(PictureBox7.Image, 80, 221, conw, conh)

        End If
        conh = 56
        conw = 56

        If PictureBox8.Image Is Nothing Then
        Else

            wid = PictureBox8.Width
            hgt = PictureBox8.Height
            convw = wid / conw
            convh = hgt / conh

            If convw <= convh Then
                conw = conh * CSng(wid / hgt)
            Else
                conh = conw * CSng(hgt / wid)
            End If

            e.Graphics.DrawImage(PictureBox8.Image, 140, 221, conw, conh)

        End If
        conh = 56
        conw = 56

        ' The value 164 serves as PictureBox10's reference only when PictureBox9 has no image.
        convoh = 164 'とりあえず定数

        If PictureBox9.Image Is Nothing Then
        Else

            wid = PictureBox9.Width
            hgt = PictureBox9.Height
            convw = wid / conw
            convh = hgt / conh

            If convw <= convh Then
                conw = conh * CSng(wid / hgt)
            Else
                conh = conw * CSng(hgt / wid)
            End If

            ' PictureBox9 is stacked above the picture at (140,221) with a 2 mm gap. A full 56 mm
            ' height puts its top at 221-56-2=163.
            convoh = 221 - conh - 2

            e.Graphics.DrawImage(PictureBox9.Image, 140, convoh, conw, conh)

        End If


        conh = 56
        conw = 56

        convoh2 = 107

        If PictureBox10.Image Is Nothing Then
        Else

            wid = PictureBox10.Width
            hgt = PictureBox10.Height
            convw = wid / conw
            convh = hgt / conh

            If convw <= convh Then
                conw = conh * CSng(wid / hgt)
            Else
                conh = conw * CSng(hgt / wid)
            End If

            ' PictureBox10 is stacked above PictureBox9 the same way. With PictureBox9 at 163, a
            ' 56 mm picture starts at 105. With PictureBox9 empty, the reference stays 164 and the
            ' top is 106.
            convoh2 = convoh - conh - 2

            e.Graphics.DrawImage(PictureBox10.Image, 140, convoh2, conw, conh)
            Trace.WriteLine(conw & "  " & conh)
        End If



        '後処理
        gr.Dispose()

    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        ' Form4 opens modelessly, so this form stays usable.
        Form4.Show()
    End Sub


    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' COMオブジェクト 破棄
    ''' </summary>
    ''' <param name="objCom"></param>
    ''' <param name="force"></param>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Shared Sub MRComObject(Of T As Class)(ByRef objCom As T, Optional force As Boolean = False)
        ' The ByRef generic parameter lets the caller's own field be set to Nothing. Nothing
        ' returns at once, and a non-COM object is only nulled. With force, FinalReleaseComObject
        ' drops the wrapper's count to zero; otherwise ReleaseComObject removes one reference.
        ' Finally nulls the variable even when a release throws, and the exception still
        ' propagates.
        If objCom Is Nothing Then
            Return
        End If

        Try

            If System.Runtime.InteropServices.Marshal.IsComObject(objCom) Then
                If force Then
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(objCom)
                Else
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(objCom)
                End If
            End If

        Finally
            objCom = Nothing
        End Try
    End Sub

    Private Sub xlApp_WorkbookBeforeClose(ByVal Wb As Microsoft.Office.Interop.Excel.Workbook, _
                           ByRef Cancel As Boolean)
        ' While frgClose is False, this handler cancels any close of the workbook it is raised
        ' for. ExcelClose sets the flag first so its own Close goes through.
        If Not frgClose Then
            Cancel = True
        Else
            Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' The workbook is saved in a format picked from the file extension, then the Excel objects are
    ''' released. The result is True only when SaveAs succeeds. With CancelSave False nothing is
    ''' saved and the result stays False, but everything is still closed.
    ''' </summary>
    Private Function ExcelClose(ByVal FilePath As String, _
                          Optional ByVal CancelSave As Boolean = True) As Boolean
        ExcelClose = False
        frgClose = True
        ' DisplayAlerts False stops Excel prompts during SaveAs and Close from blocking this
        ' unattended sequence.
        xlApp.DisplayAlerts = False
        If CancelSave = True Then
            Dim Format As Microsoft.Office.Interop.Excel.XlFileFormat

            Select Case System.IO.Path.GetExtension(FilePath).ToLower
                Case ".csv"
                    Format = Microsoft.Office.Interop.Excel.XlFileFormat.xlCSV
                Case ".xls"
                    Format = Microsoft.Office.Interop.Excel.XlFileFormat.xlExcel8
                Case ".xlsx"
                    Format = Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook
                Case ".xlsm"
                    Format = Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbookMacroEnabled
                ' An unknown extension only triggers a warning. The file is still saved in the
                ' xlsx format under the given name.
                Case Else
                    Format = Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook
                    MessageBox.Show("ファイルの保存形式を確認して下さい。")
            End Select

            Try
                xlBook.SaveAs(FilePath, Format)
                ExcelClose = True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If

        ' The sheet and the sheets collection are released before the book is closed, the book
        ' before the books collection, and Excel quits before the application object is released,
        ' so child references go before their parents.
        MRComObject(xlSheet)
        MRComObject(xlSheets)
        xlBook.Close()
        MRComObject(xlBook)
        MRComObject(xlBooks)
        xlApp.Quit()
        MRComObject(xlApp)
    End Function
    ''' <summary>
    ''' Nineteen form values are gathered into StrExlData(1 to 19). The workbook is opened, the
    ''' values go into the display sheet, and a timestamped copy is saved and opened with its
    ''' associated program when the save succeeds. Index 0 and 20 to 30 stay unused.
    ''' </summary>
    Public Sub OnExport2EXCEL()

        Dim StrExlData(30) As String

        Dim bookfile As String
        Dim sheetfile As String

        '----------------------------------
        '配列に疑似帳票データをセット
        StrExlData(1) = Format(DateTimePicker1.Value, "yyyy/MM/dd")
        StrExlData(2) = TextBox1.Text & ""
        StrExlData(3) = TextBox2.Text & ""
        StrExlData(4) = TextBox3.Text & ""
        StrExlData(5) = TextBox4.Text & ""
        StrExlData(6) = ComboBox1.Text & ""
        StrExlData(7) = ComboBox3.Text & ""
        StrExlData(8) = TextBox8.Text & ""
        StrExlData(9) = TextBox9.Text & ""
        StrExlData(10) = TextBox10.Text & ""
        StrExlData(11) = TextBox17.Text & ""
        StrExlData(12) = TextBox11.Text & ""
        StrExlData(13) = TextBox12.Text & ""
        StrExlData(14) = TextBox13.Text & ""
        StrExlData(15) = TextBox14.Text & ""
        StrExlData(16) = TextBox15.Text & ""
        StrExlData(17) = Format(DateTimePicker3.Value, "yyyy/MM/dd")
        StrExlData(18) = ComboBox4.Text & ""
        StrExlData(19) = TextBox18.Text & ""


        '----------------------------------
        'パラメータチェック
        bookfile = gstrExcelFullPath
        sheetfile = gstrExcelInputSheet

        '----------------------------------
        'Excelオープン
        ExcelOpen(System.IO.Path.GetFullPath(bookfile), sheetfile)

        sheetfile = gstrExcelDispSheet
        xlSheet = xlSheets(sheetfile)

        '----------------------------------
        'データをシートに記入
        Dim intIndex As Integer
        ' Item n goes to column D, row n+1: index 1, the capture date, lands in D2 and index 19 in
        ' D20. "D2:D2" names a single cell. Each Range is released right after the write so no COM
        ' reference is left behind.
        For intIndex = 1 To 19
            Dim indexRangeString As String
            indexRangeString = "D" & intIndex + 1 & ":D" & intIndex + 1
            Dim xlIndexRange As Microsoft.Office.Interop.Excel.Range
            xlIndexRange = xlSheet.Range(indexRangeString)

            xlIndexRange.Value = StrExlData(intIndex)
            MRComObject(xlIndexRange)
        Next

        '----------------------------------
        '後処理
        Dim xlfile As String
        ' The name combines the ID in StrExlData(2), the name in StrExlData(3) and a timestamp to
        ' the second. gstrExcelExt decides which format ExcelClose saves in.
        xlfile = "C:\NIA2\" & StrExlData(2) & "_" & StrExlData(3) & "_脳ドック報告書_" & _
                 Format(Now(), "yyyyMMddHHmmss") & gstrExcelExt

        ' 開いたブックを保存して閉じる。保存できたときだけ開く
        If ExcelClose(System.IO.Path.GetFullPath(xlfile)) Then System.Diagnostics.Process.Start(xlfile)

    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        ' TextBox19 holds the address GetMacAddress found, so this puts it on the clipboard.
        Clipboard.SetText(TextBox19.Text & "")
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        Dim i As Integer
        Dim StrMac(20) As String
        Dim objAns As String

        objAns = InputBox("今日の体調は", "謎の操作", "", 200, 100)

        ' Only an answer equal to a fixed prefix plus today's yyyyMMdd continues; anything else,
        ' including Cancel's empty string, exits.
        If objAns <> "oku" & Format(Today, "yyyyMMdd") Then
            Exit Sub
        End If

        For i = 1 To 12
            StrMac(i) = "A"
        Next i

        ' Only entries of exactly 12 characters are used. Otherwise all twelve positions stay "A".
        If Len(TextBox22.Text & "") = 12 Then
            For i = 1 To 12
                StrMac(i) = Mid(TextBox22.Text & "AAAAAAAAAAAAAAAAAA", i, 1)
            Next i

        End If

        ' The twelve characters are reordered between fixed text into a 22-character code. The
        ' formula matches GetPassword's, which Button21 relies on when it compares against
        ' TextBox21.
        TextBox23.Text = "H7" & StrMac(5) & StrMac(4) & "KS4" & StrMac(6) & StrMac(9) & StrMac(11) & StrMac(2) & StrMac(12) _
                    & StrMac(7) & StrMac(1) & StrMac(10) & StrMac(3) & StrMac(8) & "K2SYJ"
    End Sub

    ''' <summary>
    ''' Every interface that is Up and reports a 12-character address overwrites the previous one,
    ''' so the last such interface in enumeration order wins. With none, or on any exception, the
    ''' result is "00". The result is also shown in TextBox19.
    ''' </summary>
    Public Function GetMacAddress() As String
        Dim ni() As System.Net.NetworkInformation.NetworkInterface
        Dim pa As System.Net.NetworkInformation.PhysicalAddress
        Dim wkMac(10) As String
        Dim Mac1 As String
        Dim Mac2 As String

        Mac1 = "00"
        wkMac(2) = "00"

        Try
            'ネットワークインターフェイス情報をすべて取得する
            ni = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()

            'ネットワークインターフェイスを列挙する
            For Each n As System.Net.NetworkInformation.NetworkInterface In ni
                '稼働中かチェックする
                If n.OperationalStatus = System.Net.NetworkInformation.OperationalStatus.Up Then
                    '物理アドレス（MACアドレス）を取得する
                    pa = n.GetPhysicalAddress()
                    ' PhysicalAddress.ToString gives hex digits without separators, so an Ethernet
                    ' address is 12 characters. Interfaces without one give an empty string and
                    ' are passed over.
                    Console.WriteLine(pa.ToString())
                    wkMac(1) = pa.ToString()
                    If Len(wkMac(1)) = 12 Then
                        wkMac(2) = wkMac(1)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try

        Mac2 = wkMac(2)
        TextBox19.Text = wkMac(2)

        Return Mac2

    End Function

    Public Sub ChkLicense(ByVal pstrMacAddress As String)

        Dim intRtn As Integer
        Dim stmParam As StreamReader
        Dim strFilePath As String
        Dim strCurrentPath As String
        Dim strFileName As String
        Dim wkMac(10) As String

        ' If the license file is missing, the method returns and gstrLicenseMode stays as it was.
        strCurrentPath = My.Application.Info.DirectoryPath
        strFileName = "ParamNouDocRoot.ini"
        strFilePath = strCurrentPath & "\" & strFileName

        If System.IO.File.Exists(strFilePath) = False Then
            Exit Sub
        End If

        Dim stmRead As String = ""

        wkMac(1) = ""

        intRtn = 1

        stmParam = New StreamReader(strFilePath, System.Text.Encoding.Default)

        Do While stmParam.Peek <> -1

            ' The intRtn counter keeps only the first line; later loop passes read nothing.
            If intRtn = 1 Then
                stmRead = stmParam.ReadLine()
            End If
            intRtn += 1

        Loop

        stmParam.Close()

        If Len(stmRead) >= 30 Then
            ' Four three-character pieces are taken from positions 13, 8, 3 and 18, undoing
            ' Button21's layout. The 31-character line it writes holds the first, second, third
            ' and fourth triples of the address at exactly these positions.
            wkMac(1) = Mid(stmRead, 13, 3) & Mid(stmRead, 8, 3) & Mid(stmRead, 3, 3) & Mid(stmRead, 18, 3)

        End If

        ' A matching 12-character address sets mode "01". An address of any other length, such as
        ' the "00" fallback, also sets "01". Nothing here resets the mode.
        If Len(pstrMacAddress) = 12 Then
            '認証できたら
            If pstrMacAddress = wkMac(1) Then
                gstrLicenseMode = "01"
            End If

        Else
            gstrLicenseMode = "01"
        End If

    End Sub

    ''' <summary>
    ''' The code is built the same way as in Button22, but from gstrMacAddress, and goes into
    ''' TextBox21. Button23 makes that box visible.
    ''' </summary>
    Public Sub GetPassword()
        Dim i As Integer
        Dim StrMac(20) As String

        For i = 1 To 12
            StrMac(i) = "A"
        Next i

        If Len(gstrMacAddress) = 12 Then
            For i = 1 To 12
                StrMac(i) = Mid(gstrMacAddress & "AAAAAAAAAAAAAAAAAA", i, 1)
            Next i

        End If

        TextBox21.Text = "H7" & StrMac(5) & StrMac(4) & "KS4" & StrMac(6) & StrMac(9) & StrMac(11) & StrMac(2) & StrMac(12) _
                    & StrMac(7) & StrMac(1) & StrMac(10) & StrMac(3) & StrMac(8) & "K2SYJ"

    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        Dim StrAns(10) As String
        Dim strFilePath As String
        Dim strCurrentPath As String
        Dim strFileName As String
        Dim swmParam As StreamWriter

        StrAns(1) = TextBox20.Text & ""

        StrAns(10) = TextBox21.Text & ""

        ' When gstrMacAddress is not 12 characters, StrAns(2 to 5) stay Nothing and concatenate as
        ' empty. The stored line is then 19 characters, which ChkLicense's 30-character check
        ' passes over.
        If Len(gstrMacAddress) = 12 Then
            StrAns(2) = GetLeftString(gstrMacAddress, 3)
            StrAns(3) = Mid(gstrMacAddress, 4, 3)
            StrAns(4) = Mid(gstrMacAddress, 7, 3)
            StrAns(5) = GetRightString(gstrMacAddress, 3)
        End If

        ' The entry is accepted if it equals a fixed phrase plus today's yyyyMMdd, or the code
        ' GetPassword put in TextBox21.
        If StrAns(1) = "haveaniceday" & Format(Today, "yyyyMMdd") Or StrAns(1) = StrAns(10) Then
            StrAns(6) = "D6" & StrAns(4) & "HY" & StrAns(3) & "C9" & StrAns(2) & "MF" & StrAns(5) & "KSJ3D6FYH2J"

            strCurrentPath = My.Application.Info.DirectoryPath
            strFileName = "ParamNouDocRoot.ini"
            strFilePath = strCurrentPath & "\" & strFileName

            '書き込み
            swmParam = New StreamWriter(strFilePath, False, System.Text.Encoding.Default)
            swmParam.Write(StrAns(6))
            swmParam.Close()

            MsgBox("ライセンスを登録しました。")

        Else
            MsgBox("ライセンスコードが違います。")

        End If

    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        TextBox21.Visible = True
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Dim strFilePath As String

        ' AutoSize resizes the PictureBox to the pasted bitmap.
        PictureBox11.SizeMode = PictureBoxSizeMode.AutoSize

        '現在クリップボードにあるデータを取得する
        Dim iData As IDataObject = Clipboard.GetDataObject()
        'データがビットマップなら
        If iData.GetDataPresent(DataFormats.Bitmap) Then
            PictureBox11.Image = CType(iData.GetData(DataFormats.Bitmap), Image)
        End If

        ' The timestamp to the second keeps file names apart unless two pastes happen within one
        ' second. Save throws if the folder does not exist.
        strFilePath = "C:\meldaria\keyimage\Copy_" & Format(Now, "yyyyMMddHHmmss") & ".jpg"


        With PictureBox11
            If Not (.Image Is Nothing) Then
                'JPEG形式で保存する
                .Image.Save(strFilePath.Replace("\"c, IO.Path.DirectorySeparatorChar), Imaging.ImageFormat.Jpeg)
            End If
        End With

    End Sub


End Class
