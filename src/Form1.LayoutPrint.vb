' Draws one printed page from a layout held in ListView2, where each row's first subitem picks an
' element type: a fixed text block ("01"), a line or box ("02"), a form field ("03") or a picture
' ("04"). The other subitems of the row carry the font, size, style and millimeter coordinates.
' The PrintPage handler walks the rows in list order, so later rows paint over earlier ones, and
' each text or line row builds its own font or pen instead of inheriting one. Field rows take
' their text from controls on the form, including the ones declared here, and pictures come from
' PictureBox6 through PictureBox10. HasMorePages is never set, so a print job ends after this
' page; overflowing field text can only record a continuation label in gstrNextPage.
Imports System.Drawing.Drawing2D
Imports System.text
Imports System.Data.odbc
Imports System.Windows.Forms.DialogResult

Imports System.Windows.Forms.ListView

Imports System.Drawing.Printing
Imports Microsoft.Win32


Imports System.Data.SqlClient


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Source for field code A008 in the "03" rows below; its text is printed as typed.
    ''' </summary>
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Source for field code D008.
    ''' </summary>
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Source for field code D007.
    ''' </summary>
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Source for field code D009.
    ''' </summary>
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Source for field codes D003 (printed as yyyy/MM/dd) and D004 (its yyyyMMdd form passed
    ''' through SEI2WA).
    ''' </summary>
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Source for field code D005.
    ''' </summary>
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Source for field code D011.
    ''' </summary>
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Source for field code D006.
    ''' </summary>
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Source for field code D010.
    ''' </summary>
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Renders every ListView2 row onto the page in one pass, choosing what to draw from the row's
    ''' type code; all positions come from the row itself, so nothing carries over between rows
    ''' except the shared font, pen and brush variables, which each branch replaces before use.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage

        Dim mypen As Pen 'ペンオブジェクト
        Dim myTintBrush As SolidBrush
        Dim myfont1 As Font
        Dim g As Graphics

        Dim i As Integer
        Dim xx As Integer
        Dim r As Integer
        Dim h As Integer
        Dim hh As Integer
        Dim iNum As Integer

        Dim bw As Integer
        Dim bh As Integer

        Dim os As Single
        Dim oi As Integer
        Dim os1 As Single
        Dim ii As Integer
        Dim oswidth As Single

        Dim addx As Single
        Dim addy As Single
        Dim str As String
        Dim strMark As String
        Dim strNextPage As String

        Dim strStar() As String

        ' Default pen only; every "02" row creates its own pen before drawing, so this width is
        ' never what a line row ends up using.
        mypen = New Pen(Color.Black, 0.6F)

        ' Placeholder font; each "01" and "03" row disposes it and builds a new one from its own
        ' columns, so a text row never inherits the previous row's face or size.
        myfont1 = New Font("ＭＳ ゴシック", 14, FontStyle.Regular)

        ' Alpha 128 out of 255 makes fills half transparent; the "02" fill codes replace this
        ' brush with their own colour at the same alpha.
        myTintBrush = New SolidBrush(Color.FromArgb(128, Color.Black))
        ' With PageUnit set to millimeters, every X/Y value from the list, every pen width and
        ' every image size below is in millimeters, while Font sizes stay in points because that
        ' is the Font constructor's default unit.
        g = e.Graphics

        'set to milimeter unit 
        g.PageUnit = GraphicsUnit.Millimeter


        Dim iRow As Integer
        Dim strLine() As String
        ' Indexes 1 to 12 mirror the subitems of the current row; index 20 holds the resolved
        ' field value for "03" rows.
        Dim strLine1(20) As String

        iRow = ListView2.Items.Count

        ' An empty layout draws nothing, so the page prints blank.
        If iRow = 0 Then
            Exit Sub
        End If


        ' List order is drawing order: a half-transparent fill on a later row tints text drawn by
        ' an earlier row, and a later text row is drawn on top of it.
        For i = 0 To iRow - 1

            ' Each row must have at least 13 subitems, because indexes up to 12 are read with no
            ' check; & "" turns a Nothing text into an empty string.
            strLine1(1) = ListView2.Items(i).SubItems(1).Text & ""  '"明細行と明細属性"
            strLine1(2) = ListView2.Items(i).SubItems(2).Text & ""  '"フォント名"
            strLine1(3) = ListView2.Items(i).SubItems(3).Text & ""  '"太字"
            strLine1(4) = ListView2.Items(i).SubItems(4).Text & ""
            strLine1(5) = ListView2.Items(i).SubItems(5).Text & ""
            strLine1(6) = ListView2.Items(i).SubItems(6).Text & ""  '"X開"
            strLine1(7) = ListView2.Items(i).SubItems(7).Text & ""  '"Y開"
            strLine1(8) = ListView2.Items(i).SubItems(8).Text & ""  '"X閉"
            strLine1(9) = ListView2.Items(i).SubItems(9).Text & ""  '"Y閉"
            strLine1(10) = ListView2.Items(i).SubItems(10).Text & "" '"目的項目"
            strLine1(11) = ListView2.Items(i).SubItems(11).Text & "" '"系統環境　元値　連番"
            strLine1(12) = ListView2.Items(i).SubItems(12).Text & "" '"備考1"

            ' The type code is matched as an exact string, so "1" does not match "01"; rows with
            ' any other code are skipped without drawing.
            Select Case strLine1(1)
                Case "01"

                    ' The trailing commas make sure strLine(1) exists even when column 4 holds
                    ' only a size. For example, "10.5" gives a size of 10.5 and a spacing of
                    ' Val("") = 0, which is then raised to 2.
                    strLine = Split(strLine1(4) & ",,,,,", ",", , CompareMethod.Binary)
                    myfont1.Dispose()
                    ' Column 4 must start with a positive number, because the Font constructor
                    ' rejects a zero or negative size, and Val of an empty or non-numeric start
                    ' gives 0.
                    myfont1 = New Font(strLine1(2), CSng(Val(strLine(0))), FontStyle.Regular)
                    If strLine1(3) = "True" Then
                        myfont1.Dispose()
                        myfont1 = New Font(strLine1(2), CSng(Val(strLine(0))), FontStyle.Bold)
                    End If

                    os = Val(strLine(1))

                    ' Line spacing is in millimeters with a 2 mm floor, so each line of text
                    ' always advances down the page.
                    If os <= 2.0 Then
                        os = 2.0
                    End If

                    If Len(strLine1(10)) >= 1 Then
                        ' Column 10 is split on CR+LF into separate lines. For example, three
                        ' lines with Y = 20 and spacing 5 are drawn at Y = 20, 25 and 30, all at
                        ' the same X from column 6.
                        strStar = Split(strLine1(10), vbCrLf, , CompareMethod.Binary)
                        iNum = strStar.Length - 1

                        os1 = Val(strLine1(7))



                        For ii = 0 To iNum

                            g.DrawString(strStar(ii), myfont1, Brushes.Black, Val(strLine1(6)), os1)
                            os1 = os1 + os

                        Next ii
                    End If

                Case "02"

                    '罫線の描画
                    '点線の表現
                    If Val(strLine1(5)) <= 5 Then

                        ' Codes of 5 or less draw a single line from (X1,Y1) to (X2,Y2), using a
                        ' 0.2 mm solid pen unless the code below picks another pen.
                        mypen = New Pen(Color.Black, 0.2F)
                        mypen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid

                        oswidth = Val(strLine1(5))

                        If oswidth < 0 Then
                            ' Codes -1 to -4 choose a 0.5 mm dashed, dotted, dash-dot or
                            ' dash-dot-dot pen; any other negative code matches no case and keeps
                            ' the 0.2 mm solid pen.
                            Select Case oswidth

                                Case = -1
                                    oswidth = 0.5
                                    mypen = New Pen(Color.Black, oswidth)
                                    mypen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash

                                Case = -2
                                    oswidth = 0.5
                                    mypen = New Pen(Color.Black, oswidth)
                                    mypen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot

                                Case = -3
                                    oswidth = 0.5
                                    mypen = New Pen(Color.Black, oswidth)
                                    mypen.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot

                                Case = -4
                                    oswidth = 0.5
                                    mypen = New Pen(Color.Black, oswidth)
                                    mypen.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDotDot

                            End Select

                        Else
                            ' Codes 0 to 5 give a width in quarter millimeters: 2 gives 0.5 mm and
                            ' 4 gives 1 mm; 0 gives a zero-width pen.
                            oswidth = oswidth / 4

                            mypen = New Pen(Color.Black, oswidth)
                            mypen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid

                        End If

                        g.DrawLine(mypen, CSng(Val(strLine1(6))), CSng(Val(strLine1(7))), CSng(Val(strLine1(8))), CSng(Val(strLine1(9))))

                    Else

                        ' Codes above 5 describe a rectangle spanning columns 6 to 9 rather than a
                        ' line.
                        oswidth = Val(strLine1(5))

                        If oswidth < 0 Then
                            oswidth = -oswidth
                        End If

                        oswidth = oswidth / 4

                        ' These widths are matched as exact strings and override the
                        ' quarter-millimeter value above, so code 12 gives 0.4 mm rather than 3
                        ' mm; the pen only matters for the outline codes.
                        Select Case strLine1(5)
                            Case "6"
                                oswidth = 0.2
                            Case "12"
                                oswidth = 0.4
                            Case "13"
                                oswidth = 0.6
                            Case "14"
                                oswidth = 0.8
                            Case "15"
                                oswidth = 1
                        End Select

                        mypen = New Pen(Color.Black, oswidth)

                        Select Case strLine1(5)
                            Case "6", "12", "13", "14", "15"


                                ' Width and height are X2-X1 and Y2-Y1, so the layout must list
                                ' the top-left corner first. For example, 10,20 to 60,45 gives a
                                ' 50 by 25 mm box.
                                g.DrawRectangle(mypen, CSng(Val(strLine1(6))), CSng(Val(strLine1(7))), CSng(Val(strLine1(8)) - Val(strLine1(6))), CSng(Val(strLine1(9)) - Val(strLine1(7))))

                            Case "7"
                                '灰色
                                myTintBrush = New SolidBrush(Color.FromArgb(128, Color.Gray))
                                ' The fill codes 7 to 11 paint the same rectangle at alpha 128, so
                                ' anything drawn earlier underneath stays visible through the
                                ' fill.
                                g.FillRectangle(myTintBrush, CSng(Val(strLine1(6))), CSng(Val(strLine1(7))), CSng(Val(strLine1(8)) - Val(strLine1(6))), CSng(Val(strLine1(9)) - Val(strLine1(7))))
                            Case "8"
                                '緑
                                myTintBrush = New SolidBrush(Color.FromArgb(128, Color.Green))
                                g.FillRectangle(myTintBrush, CSng(Val(strLine1(6))), CSng(Val(strLine1(7))), CSng(Val(strLine1(8)) - Val(strLine1(6))), CSng(Val(strLine1(9)) - Val(strLine1(7))))
                            Case "9"
                                '黄
                                myTintBrush = New SolidBrush(Color.FromArgb(128, Color.Yellow))
                                g.FillRectangle(myTintBrush, CSng(Val(strLine1(6))), CSng(Val(strLine1(7))), CSng(Val(strLine1(8)) - Val(strLine1(6))), CSng(Val(strLine1(9)) - Val(strLine1(7))))
                            Case "10"
                                'ピンク 
                                myTintBrush = New SolidBrush(Color.FromArgb(128, Color.Pink))
                                g.FillRectangle(myTintBrush, CSng(Val(strLine1(6))), CSng(Val(strLine1(7))), CSng(Val(strLine1(8)) - Val(strLine1(6))), CSng(Val(strLine1(9)) - Val(strLine1(7))))
                            Case "11"
                                ' 青
                                myTintBrush = New SolidBrush(Color.FromArgb(128, Color.Blue))
                                g.FillRectangle(myTintBrush, CSng(Val(strLine1(6))), CSng(Val(strLine1(7))), CSng(Val(strLine1(8)) - Val(strLine1(6))), CSng(Val(strLine1(9)) - Val(strLine1(7))))
                            ' Codes 16 and above, and other strings such as "6.5", draw nothing.
                            Case Else
                        End Select

                    End If

                Case "03"
                    ' The value is cleared for each row so text from an earlier field row cannot
                    ' leak into this one.
                    strLine1(20) = ""

                    ' Column 11 is comma separated: field code, then (from index 2) characters per
                    ' line, check mark, first line, last line and a next-page label.
                    strStar = Split(strLine1(11) & ",,,", ",", , CompareMethod.Binary)

                        ' Each code maps to one form control or to today's date; D012 to D020 and
                        ' unknown codes resolve to an empty value, which prints nothing unless a
                        ' check mark is set.
                        Select Case strStar(0)
                            Case "A001"
                                strLine1(20) = TextBox1.Text & ""
                            Case "A002"
                                strLine1(20) = TextBox2.Text & ""
                            Case "A003"
                                strLine1(20) = TextBox3.Text & ""
                            Case "A004"
                                strLine1(20) = ComboBox1.Text & ""
                            Case "A005"
                                ' Any value other than exactly "M", including an empty one, prints
                                ' as 女.
                                If ComboBox1.Text & "" = "M" Then
                                    strLine1(20) = "男"
                                Else
                                    strLine1(20) = "女"
                                End If
                            Case "A006"
                                strLine1(20) = TextBox4.Text & ""
                                ' Only an 8-character value is reformatted, by joining
                                ' GetLeftString(…,4), characters 5 and 6 and GetRightString(…,2)
                                ' with slashes; other lengths print as typed.
                                If Len(strLine1(20)) = 8 Then
                                    strLine1(20) = GetLeftString(strLine1(20), 4) + "/" + Mid(strLine1(20), 5, 2) + "/" + GetRightString(strLine1(20), 2)
                                End If
                            Case "A007"
                                ' The slashes are removed first, so SEI2WA gets the same digits
                                ' whether the box holds 19850412 or 1985/04/12.
                                strLine1(20) = SEI2WA(Replace(TextBox4.Text & "", "/", ""))
                            Case "A008"
                                strLine1(20) = TextBox5.Text & ""
                            Case "A009"
                                strLine1(20) = Microsoft.VisualBasic.Format(Today, "yyyy/MM/dd")
                            Case "A010"
                                strLine1(20) = SEI2WA(Microsoft.VisualBasic.Format(Today, "yyyyMMdd"))
                            Case "D001"
                                strLine1(20) = Microsoft.VisualBasic.Format(DateTimePicker1.Value, "yyyy/MM/dd")
                            Case "D002"
                                strLine1(20) = SEI2WA(Microsoft.VisualBasic.Format(DateTimePicker1.Value, "yyyyMMdd"))
                            Case "D003"
                                strLine1(20) = Microsoft.VisualBasic.Format(DateTimePicker3.Value, "yyyy/MM/dd")
                            Case "D004"
                                strLine1(20) = SEI2WA(Microsoft.VisualBasic.Format(DateTimePicker3.Value, "yyyyMMdd"))
                            Case "D005"
                                strLine1(20) = ComboBox3.Text & ""
                            Case "D006"
                                strLine1(20) = ComboBox4.Text & ""
                            Case "D007"
                                strLine1(20) = TextBox8.Text & ""
                            Case "D008"
                                strLine1(20) = TextBox9.Text & ""
                            Case "D009"
                                strLine1(20) = TextBox10.Text & ""
                            Case "D010"
                                strLine1(20) = TextBox18.Text & ""
                            Case "D011"
                                strLine1(20) = TextBox17.Text & ""
                            Case "D012"
                                strLine1(20) = ""
                            Case "D013"
                                strLine1(20) = ""
                            Case "D014"
                                strLine1(20) = ""
                            Case "D015"
                                strLine1(20) = ""
                            Case "D016"
                                strLine1(20) = ""
                            Case "D017"
                                strLine1(20) = ""
                            Case "D018"
                                strLine1(20) = ""
                            Case "D019"
                                strLine1(20) = ""
                            Case "D020"
                                strLine1(20) = ""
                            Case Else
                                strLine1(20) = ""
                        End Select

                        ' More padding than the first split, so index 6 (the next-page label)
                        ' exists even when column 11 holds only a field code.
                        strStar = Split(strLine1(11) & ",,,,,,,,,,,", ",", , CompareMethod.Binary)

                        iNum = Val(strStar(2))
                        ' A width of 5 or less, including a blank one (Val gives 0), falls back to
                        ' 40 characters.
                        If iNum <= 5 Then
                            iNum = 40
                        End If

                        ' A non-empty mark switches the row to check-box mode, and the text itself
                        ' is no longer drawn.
                        strMark = strStar(3)

                        ' Blank first and last lines default to 1 and 100, which covers every slot
                        ' the drawing loop reads.
                        If strStar(4) = "" Then
                            r = 1
                        Else
                            r = Val(strStar(4))
                        End If

                        If strStar(5) = "" Then
                            h = 100
                        Else
                            h = Val(strStar(5))
                        End If

                        ' Recorded in gstrNextPage only when text runs past the last line printed
                        ' here.
                        strNextPage = strStar(6)


                        strLine = Split(strLine1(4) & ",,,,,", ",", , CompareMethod.Binary)
                        myfont1.Dispose()
                        myfont1 = New Font(strLine1(2), CSng(Val(strLine(0))), FontStyle.Regular)
                        If strLine1(3) = "True" Then
                            myfont1.Dispose()
                            myfont1 = New Font(strLine1(2), CSng(Val(strLine(0))), FontStyle.Bold)
                        End If

                        lbltmp.Font = New Font(strLine1(2), Val(strLine(0)))
                        lbltmp.Text = strLine1(2)

                        os = Val(strLine(1))
                        If os <= 2.0 Then
                            os = 2.0
                        End If

                        ' An empty value draws nothing unless a mark is set, in which case an
                        ' empty box is drawn below.
                        If Len(strLine1(20)) >= 1 Then

                            If Len(strMark) = 0 Then
                                ' The loop below reads the wrapped lines from gstrOnelineChar
                                ' slots 1 to 100 after this call, using iNum as the per-line
                                ' width.
                                Call GetCharText(strLine1(20), iNum)

                                os1 = Val(strLine1(7))


                                ' A spacing of exactly 40 prints the whole value on one line, with
                                ' each line break replaced by two spaces.
                                If os = 40 Then
                                    g.DrawString(Replace(strLine1(20), vbCrLf, "  "), myfont1, Brushes.Black, Val(strLine1(6)), os1)
                                Else

                                    For ii = 1 To 100
                                        If ii >= r And ii <= h Then
                                            If Len(gstrOnelineChar(ii)) >= 1 Then
                                                g.DrawString(gstrOnelineChar(ii), myfont1, Brushes.Black, Val(strLine1(6)), os1)
                                                os1 = os1 + os

                                            End If

                                        End If

                                        ' If a slot right after the last printed one still has
                                        ' text, the label is kept for a following page; with the
                                        ' default h = 100 the loop never reaches slot 101, so this
                                        ' never fires.
                                        If ii = h + 1 Then
                                            If Len(gstrOnelineChar(ii)) >= 1 Then
                                                If Len(strNextPage) >= 1 Then
                                                    gstrNextPage = strNextPage
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            Else
                                os1 = Val(strLine1(7))

                                ' "■■■" always prints a filled box; any other mark prints a filled
                                ' box when it appears anywhere in the value, and an empty box
                                ' otherwise.
                                If strMark = "■■■" Then
                                    str = "■"
                                    g.DrawString(str, myfont1, Brushes.Black, Val(strLine1(6)), os1)
                                Else
                                    oi = InStr(strLine1(20), strMark)
                                    If oi >= 1 Then
                                        str = "■"
                                        g.DrawString(str, myfont1, Brushes.Black, Val(strLine1(6)), os1)
                                    Else
                                        str = "□"
                                        g.DrawString(str, myfont1, Brushes.Black, Val(strLine1(6)), os1)
                                    End If
                                End If
                            End If
                        Else
                            ' A check-box row with no value always prints an empty box.
                            If Len(strMark) >= 1 Then

                                os1 = Val(strLine1(7))

                                str = "□"

                                g.DrawString(str, myfont1, Brushes.Black, Val(strLine1(6)), os1)


                            End If
                        End If

                Case "04"
                    ' The frame size comes from the corners, truncated into Integers, with a 10 mm
                    ' floor so the ratios below never divide by zero.
                    xx = Val(strLine1(8)) - Val(strLine1(6))
                    hh = Val(strLine1(9)) - Val(strLine1(7))

                    If xx <= 10 Then
                        xx = 10
                    End If

                    If hh <= 10 Then
                        hh = 10
                    End If

                    ' Column 11 names which picture box supplies the image; other names, and empty
                    ' boxes, draw nothing.
                    Select Case strLine1(11)
                        Case "画像A"
                            With PictureBox6
                                If .Image Is Nothing Then
                                Else
                                    ' The aspect ratio is taken from the PictureBox control's
                                    ' Width and Height, not from the image's own pixel size.
                                    bw = .Width
                                    bh = .Height

                                    addx = (bw / xx)
                                    addy = (bh / hh)

                                    ' The image is fitted inside the frame while keeping that
                                    ' ratio. For example, a 200x100 box in a 50x50 frame gives
                                    ' addx = 4 and addy = 2, so the height shrinks to 50*100/200 =
                                    ' 25 and the image is drawn at 50x25 mm.
                                    If addx <= addy Then
                                        xx = hh * CSng(bw / bh)
                                    Else
                                        hh = xx * CSng(bh / bw)
                                    End If

                                    ' The top-left corner is rounded to whole millimeters, and the
                                    ' fitted size is stored back into Integers, so the placement
                                    ' can shift by up to half a millimeter.
                                    e.Graphics.DrawImage(.Image, CInt(Val(strLine1(6))), CInt(Val(strLine1(7))), xx, hh)

                                End If
                            End With

                        Case "画像B"
                            With PictureBox7
                                If .Image Is Nothing Then
                                Else
                                    bw = .Width
                                    bh = .Height

                                    addx = (bw / xx)
                                    addy = (bh / hh)

                                    If addx <= addy Then
                                        xx = hh * CSng(bw / bh)
                                    Else
                                        hh = xx * CSng(bh / bw)
                                    End If

                                    e.Graphics.DrawImage(.Image, CInt(Val(strLine1(6))), CInt(Val(strLine1(7))), xx, hh)

                                End If
                            End With
                        Case "画像C"
                            With PictureBox8
                                If .Image Is Nothing Then
                                Else
                                    bw = .Width
                                    bh = .Height

                                    addx = (bw / xx)
                                    addy = (bh / hh)

                                    If addx <= addy Then
                                        xx = hh * CSng(bw / bh)
                                    Else
                                        hh = xx * CSng(bh / bw)
                                    End If

                                    e.Graphics.DrawImage(.Image, CInt(Val(strLine1(6))), CInt(Val(strLine1(7))), xx, hh)

                                End If
                            End With
                        Case "画像D"
                            With PictureBox9
                                If .Image Is Nothing Then
                                Else
                                    bw = .Width
                                    bh = .Height

                                    addx = (bw / xx)
                                    addy = (bh / hh)

                                    If addx <= addy Then
                                        xx = hh * CSng(bw / bh)
                                    Else
                                        hh = xx * CSng(bh / bw)
                                    End If

                                    e.Graphics.DrawImage(.Image, CInt(Val(strLine1(6))), CInt(Val(strLine1(7))), xx, hh)

                                End If
                            End With
                        Case "画像E"
                            With PictureBox10
                                If .Image Is Nothing Then
                                Else
                                    bw = .Width
                                    bh = .Height

                                    addx = (bw / xx)
                                    addy = (bh / hh)

                                    If addx <= addy Then
                                        xx = hh * CSng(bw / bh)
                                    Else
                                        hh = xx * CSng(bh / bw)
                                    End If

                                    e.Graphics.DrawImage(.Image, CInt(Val(strLine1(6))), CInt(Val(strLine1(7))), xx, hh)

                                End If
                            End With

                    End Select

            End Select

        Next i

    End Sub

End Class
