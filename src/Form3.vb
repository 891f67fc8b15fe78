' Pages through image files in a fixed folder eight at a time, shows a chosen one large, lets the
' user drag a crop rectangle over it and saves the crop as a bitmap. Paging loads each file into a
' holder box, fits it into one of eight thumbnails and records its name; pressing a thumbnail fits
' that file into PictureBox9 and into its mark-free twin PictureBox20. Each rectangle edit redraws
' PictureBox9 from PictureBox20, draws the outline and handles on screen only, then crops
' PictureBox9's image into PictureBox19 for saving. gintPosition, gintSquareNo and gstrModCtg
' carry the rectangle, the pressed handle and the mode between the mouse handlers.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms

''' <summary>
''' Picture boxes play fixed roles: 1 to 8 are thumbnails, 10 to 17 the full-size holders feeding
''' them, 18 the load buffer for the large view 9, 20 the copy of 9 without handle marks, and 19 the
''' crop result.
''' </summary>
Public Class Form3

    Private sPos, ePos As MouseEventArgs             '起点、到達点
    ''' <summary>
    ''' Crop rectangle in PictureBox9 pixels, read at indexes 1 to 4: 1 is the left x, 2 the top y,
    ''' 3 the right x and 4 the bottom y. Button3 sets it, PictureBox9_MouseUp moves it, and
    ''' DrawIniArea4Pos, MarkSelectSquare and DrawSaveImageToP19 read it.
    ''' </summary>
    Private gintPosition(4) As Integer
    ''' <summary>
    ''' Y positions of the two extra handles that mode "04" hit-tests on the rectangle's vertical
    ''' center line, at indexes 1 and 2. Here only a center-handle move in mode "04" changes them.
    ''' </summary>
    Private gintMidPosition(4) As Integer
    ''' <summary>
    ''' Handle picked by the last press, set by MarkSelectSquare: 1 to 4 are the corners (top-left,
    ''' top-right, bottom-left, bottom-right), 5 to 8 the edge midpoints (top, left, right, bottom),
    ''' 9 the center, 10 and 11 the mode "04" handles, and 0 means the press hit none.
    ''' </summary>
    Private gintSquareNo As Integer
    ''' <summary>
    ''' Edit mode string: "01" to "03" keep the width-to-height ratio while a handle moves, "05"
    ''' moves handles freely, and "04" uses two mid handles in place of the corner and edge ones.
    ''' Load sets "02"; Button3 sets "02" or "05" from the radio buttons.
    ''' </summary>
    Private gstrModCtg As String
    ''' <summary>
    ''' Width divided by height that modes "01" to "03" hold when a corner or edge handle moves;
    ''' Button3 sets it to 1.
    ''' </summary>
    Private gsngRatio As Single
    Private gstrLicense As String
    Private gsngRateP2byP1 As Single
    ''' <summary>
    ''' Press point from the latest PictureBox9 mouse-down with any button; the arrow and ellipse
    ''' tools use it as the second point at release.
    ''' </summary>
    Private gintsXpos As Integer
    Private gintsYpos As Integer

    ''' <summary>
    ''' Starts on the first page (positions 1 to 8) in mode "02". RadioButton1 selects that mode for
    ''' Button3, and RadioButton5 chooses handle editing over the drawing tools. TopMost keeps the
    ''' form above other windows.
    ''' </summary>
    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TopMost = True
        TextBox1.Text = "1"          'PictureBox1に表示するファイルの№
        TextBox2.Text = "8"          'PictureBox8に表示するファイルの№
        gstrModCtg = "02"
        RadioButton1.Checked = True
        RadioButton5.Checked = True

    End Sub

    Private Sub PictureBox9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox9.Click

    End Sub

    ''' <summary>
    ''' Every press records its point for the drawing tools, but only a left press in handle-editing
    ''' mode hit-tests the handles; MarkSelectSquare sets gintSquareNo, which the matching MouseUp
    ''' reads to decide what to move.
    ''' </summary>
    Private Sub PictureBox9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox9.MouseDown

        gintsXpos = e.X
        gintsYpos = e.Y

        If RadioButton5.Checked = True Then        'マーキング　なし
            If e.Button = Windows.Forms.MouseButtons.Left Then
                sPos = e
                ePos = e
                MarkSelectSquare(e.X, e.Y)

            End If
        End If

    End Sub

    ''' <summary>
    ''' The rectangle does not follow the drag: on release it either moves the handle picked at
    ''' press time to the release point and redraws, or, with a drawing tool selected, paints an
    ''' arrow or ellipse between the press and release points into both PictureBox9 and
    ''' PictureBox20.
    ''' </summary>
    Private Sub PictureBox9_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox9.MouseUp

        Dim pic9Width, pic9Height, posX, posY, tintWidth, tintHeight As Integer
        Dim gintPositionSav(4), gintPositionDiff(4) As Integer
        Dim newPosition1 As Integer
        Dim g As System.Drawing.Graphics
        Dim gs As System.Drawing.Graphics
        Dim objPen As System.Drawing.Pen
        Dim start As Point
        Dim last As Point


        If RadioButton5.Checked = True Then        'マーキング　なし
            If e.Button = Windows.Forms.MouseButtons.Left Then

                pic9Width = PictureBox9.Width
                pic9Height = PictureBox9.Height

                posX = e.X
                posY = e.Y

                ' The picked handle decides which edges follow the release point. Results are
                ' Single values stored into Integer elements, which Option Strict Off allows; each
                ' store rounds to the nearest whole pixel, ties going to the even value.
                Select Case gintSquareNo
                    Case 1
                        Select Case gstrModCtg
                            Case "01", "02", "03"
                                ' Top-left corner: the top follows the release y and the left is
                                ' recomputed from the fixed right edge so the width stays the
                                ' height times gsngRatio. With right 300, bottom 250, ratio 1 and
                                ' release y 100, the height becomes 150 and the left 150; the
                                ' release x is ignored.
                                gintPosition(1) = gintPosition(3) - (((gintPosition(4) - posY) * gsngRatio))
                                gintPosition(2) = posY
                            Case "04"

                            Case "05"
                                ' Mode "05" puts the corner straight on the release point, keeping
                                ' no ratio; the other corner and edge cases do the same for their
                                ' own edges.
                                gintPosition(1) = posX
                                gintPosition(2) = posY
                        End Select
                    Case 2
                        Select Case gstrModCtg
                            Case "01", "02", "03"
                                gintPosition(2) = posY
                                ' Top-right corner: mirror of the top-left case, keeping the left
                                ' edge fixed. With left 100, bottom 250, ratio 1 and release y
                                ' 100, the right becomes 250.
                                gintPosition(3) = gintPosition(1) + (((gintPosition(4) - posY) * gsngRatio))
                            Case "04"

                            Case "05"
                                gintPosition(2) = posY
                                gintPosition(3) = posX
                        End Select
                    Case 3
                        Select Case gstrModCtg
                            Case "01", "02", "03"
                                ' Bottom-left corner: the bottom follows the release y and the
                                ' left is set so the width is the new height times gsngRatio,
                                ' keeping the right edge. With top 50, right 300, ratio 1 and
                                ' release y 200, the left is 300 + (50 - 200) = 150.
                                gintPosition(1) = gintPosition(3) + (((gintPosition(2) - posY) * gsngRatio))
                                gintPosition(4) = posY
                            Case "04"

                            Case "05"
                                gintPosition(1) = posX
                                gintPosition(4) = posY
                        End Select
                    Case 4
                        Select Case gstrModCtg
                            Case "01", "02", "03"
                                ' Bottom-right corner: keeps left and top; the right becomes left
                                ' plus the new height times gsngRatio. With left 100, top 50,
                                ' release y 250 and ratio 1, the right is 300.
                                gintPosition(3) = gintPosition(1) + (((posY - gintPosition(2)) * gsngRatio))
                                gintPosition(4) = posY

                            Case "04"

                            Case "05"
                                gintPosition(3) = posX
                                gintPosition(4) = posY
                        End Select
                    Case 5
                        Select Case gstrModCtg
                            Case "01", "02", "03"
                                ' Top-middle: the height change times gsngRatio is split between
                                ' both sides, so the rectangle narrows or widens evenly about its
                                ' center and keeps its ratio. With left 100, right 300, top 50,
                                ' release y 70 and ratio 1, each side moves in by 10, giving 110
                                ' to 290 with top 70.
                                newPosition1 = gintPosition(2)
                                gintPositionDiff(1) = gintPosition(1) + (((posY - newPosition1) * gsngRatio) / 2)
                                gintPositionDiff(3) = gintPosition(3) - (((posY - newPosition1) * gsngRatio) / 2)
                                ' The move applies only if the new left stays at 1 or more and the
                                ' new right within the box width; otherwise the edges stay put,
                                ' though the redraw and crop below still run.
                                If (gintPositionDiff(1) >= 1) And (gintPositionDiff(3) <= pic9Width) Then
                                    gintPosition(1) = gintPosition(1) + (((posY - newPosition1) * gsngRatio) / 2)
                                    gintPosition(2) = posY
                                    gintPosition(3) = gintPosition(3) - (((posY - newPosition1) * gsngRatio) / 2)
                                End If
                            Case "04"

                            Case "05"
                                gintPosition(2) = posY
                        End Select
                    Case 6
                        Select Case gstrModCtg
                            Case "01", "02", "03"
                                newPosition1 = gintPosition(1)
                                ' Left-middle: the width change divided by gsngRatio is split
                                ' between top and bottom, so the height follows the width. With
                                ' left 100, top 50, bottom 250, release x 120 and ratio 1, the top
                                ' becomes 60, the bottom 240 and the left 120.
                                gintPositionDiff(2) = gintPosition(2) + (((posX - newPosition1) / gsngRatio) / 2)
                                gintPositionDiff(4) = gintPosition(4) - (((posX - newPosition1) / gsngRatio) / 2)
                                ' Same guard as the top-middle case, here on the new top and
                                ' bottom against the box height.
                                If (gintPositionDiff(2) >= 1) And (gintPositionDiff(4) <= pic9Height) Then
                                    gintPosition(1) = posX
                                    gintPosition(2) = gintPosition(2) + (((posX - newPosition1) / gsngRatio) / 2)
                                    gintPosition(4) = gintPosition(4) - (((posX - newPosition1) / gsngRatio) / 2)
                                End If
                            Case "04"

                            Case "05"
                                gintPosition(1) = posX
                        End Select
                    Case 7
                        Select Case gstrModCtg
                            Case "01", "02", "03"
                                newPosition1 = gintPosition(3)
                                ' Right-middle: mirror of the left-middle case; moving the right
                                ' edge 20 pixels left with ratio 1 moves the top down 10 and the
                                ' bottom up 10.
                                gintPositionDiff(2) = gintPosition(2) + (((newPosition1 - posX) / gsngRatio) / 2)
                                gintPositionDiff(4) = gintPosition(4) - (((newPosition1 - posX) / gsngRatio) / 2)
                                If (gintPositionDiff(2) >= 1) And (gintPositionDiff(4) <= pic9Height) Then
                                    gintPosition(2) = gintPosition(2) + (((newPosition1 - posX) / gsngRatio) / 2)
                                    gintPosition(3) = posX
                                    gintPosition(4) = gintPosition(4) - (((newPosition1 - posX) / gsngRatio) / 2)
                                End If
                            Case "04"

                            Case "05"
                                gintPosition(3) = posX
                        End Select
                    Case 8
                        Select Case gstrModCtg
                            Case "01", "02", "03"
                                newPosition1 = gintPosition(4)
                                ' Bottom-middle: mirror of the top-middle case; raising the bottom
                                ' by 20 with ratio 1 brings the left and right in by 10 each.
                                gintPositionDiff(1) = gintPosition(1) + (((newPosition1 - posY) * gsngRatio) / 2)
                                gintPositionDiff(3) = gintPosition(3) - (((newPosition1 - posY) * gsngRatio) / 2)
                                If (gintPositionDiff(1) >= 1) And (gintPositionDiff(3) <= pic9Width) Then
                                    gintPosition(1) = gintPosition(1) + (((newPosition1 - posY) * gsngRatio) / 2)
                                    gintPosition(3) = gintPosition(3) - (((newPosition1 - posY) * gsngRatio) / 2)
                                    gintPosition(4) = posY
                                End If
                            Case "04"

                            Case "05"
                                gintPosition(4) = posY
                        End Select
                    Case 9
                        ' Center: shifts the whole rectangle so its center lands on the release
                        ' point, using a saved copy so every edge is computed from the same old
                        ' center. Rectangle 100,50,300,250 has center 200,150; releasing at
                        ' 220,160 gives 120,60,320,260.
                        gintPositionSav(1) = gintPosition(1)
                        gintPositionSav(2) = gintPosition(2)
                        gintPositionSav(3) = gintPosition(3)
                        gintPositionSav(4) = gintPosition(4)

                        gintPositionDiff(1) = gintPositionSav(1) - ((gintPositionSav(1) + gintPositionSav(3)) / 2) + posX
                        gintPositionDiff(2) = gintPositionSav(2) - ((gintPositionSav(2) + gintPositionSav(4)) / 2) + posY
                        gintPositionDiff(3) = gintPositionSav(3) - ((gintPositionSav(1) + gintPositionSav(3)) / 2) + posX
                        gintPositionDiff(4) = gintPositionSav(4) - ((gintPositionSav(2) + gintPositionSav(4)) / 2) + posY
                        ' The shift is dropped if any edge would leave the range from 1 to the box
                        ' size, so the rectangle keeps its size and stays where it was.
                        If (gintPositionDiff(1) >= 1) And (gintPositionDiff(2) >= 1) And (gintPositionDiff(3) <= pic9Width) And (gintPositionDiff(4) <= pic9Height) Then
                            gintPosition(1) = gintPositionSav(1) - ((gintPositionSav(1) + gintPositionSav(3)) / 2) + posX
                            gintPosition(2) = gintPositionSav(2) - ((gintPositionSav(2) + gintPositionSav(4)) / 2) + posY
                            gintPosition(3) = gintPositionSav(3) - ((gintPositionSav(1) + gintPositionSav(3)) / 2) + posX
                            gintPosition(4) = gintPositionSav(4) - ((gintPositionSav(2) + gintPositionSav(4)) / 2) + posY
                            Select Case gstrModCtg
                                Case "01", "02", "03"
                                Case "04"
                                    ' In mode "04" the two mid handles travel with the rectangle
                                    ' by the same vertical offset, so they stay at the same place
                                    ' inside it.
                                    gintMidPosition(1) = gintMidPosition(1) - ((gintPositionSav(2) + gintPositionSav(4)) / 2) + posY
                                    gintMidPosition(2) = gintMidPosition(2) - ((gintPositionSav(2) + gintPositionSav(4)) / 2) + posY
                                Case "05"

                            End Select
                        End If
                    ' The mode "04" handles 10 and 11 change no coordinates here; the release
                    ' still redraws and re-crops.
                    Case 10
                        Select Case gstrModCtg
                            Case "01", "02", "03", "04", "05"
                        End Select
                    Case 11
                        Select Case gstrModCtg
                            Case "01", "02", "03", "04", "05"
                        End Select
                    ' No handle was hit at press time, so nothing is redrawn or cropped.
                    Case Else
                        Exit Sub
                End Select
                ' Clamps each edge: a value of 2 or less becomes 2 and a value at or past the box
                ' size becomes size minus 2, keeping handles drawable and the crop inside the
                ' image. With width 400, a right edge of 405 becomes 398, while 399 is kept. The
                ' corner cases have no guard of their own and rely on this step.
                If gintPosition(1) <= 2 Then
                    gintPosition(1) = 2
                ElseIf gintPosition(1) >= pic9Width Then
                    gintPosition(1) = pic9Width - 2
                End If
                If gintPosition(2) <= 2 Then
                    gintPosition(2) = 2
                ElseIf gintPosition(2) >= pic9Height Then
                    gintPosition(2) = pic9Height - 2
                End If
                If gintPosition(3) <= 2 Then
                    gintPosition(3) = 2
                ElseIf gintPosition(3) >= pic9Width Then
                    gintPosition(3) = pic9Width - 2
                End If
                If gintPosition(4) <= 2 Then
                    gintPosition(4) = 2
                ElseIf gintPosition(4) >= pic9Height Then
                    gintPosition(4) = pic9Height - 2
                End If
                ' Order matters: restoring from PictureBox20 wipes the previous outline and
                ' handles, the new ones go to the screen only, and the crop then reads
                ' PictureBox9's image, which holds no marks.
                DispPic20toPic9()
                Call DrawIniArea4Pos(gintPosition(1), gintPosition(2), gintPosition(3), gintPosition(4))
                Call DrawSaveImageToP19()
            End If
        Else                '矢線・円　描画
            posX = e.X
            posY = e.Y

            ' Arrow tool, drawn for any mouse button since no button check is made here. The line
            ' runs from the release point to the press point and the arrow cap sits on its last
            ' point, so the arrowhead points at where the drag began.
            If RadioButton4.Checked = True Then    '→
                '矢線描画　PictureBox9、PictureBox20
                g = AutoGraphics(PictureBox9)
                objPen = New Pen(Color.Coral, 8)        ' ペンを作成
                objPen.EndCap = Drawing2D.LineCap.ArrowAnchor   '終点を矢印にする
                start = New Point(posX, posY)
                last = New Point(gintsXpos, gintsYpos)
                g.DrawLine(objPen, start, last)

                ' Drawing into the bitmap rather than onto the screen keeps the arrow through
                ' later repaints; Invalidate asks the box to show the changed image.
                g.Dispose()
                PictureBox9.Invalidate()

                ' The same line goes into PictureBox20, so the arrow survives when a later
                ' rectangle edit restores PictureBox9 from it. The pen serves both draws and is
                ' disposed only after the second.
                gs = AutoGraphics(PictureBox20)
                gs.DrawLine(objPen, start, last)
                objPen.Dispose()
                gs.Dispose()
                PictureBox20.Invalidate()

            ElseIf RadioButton3.Checked = True Then                                 '○
                '円描画　PictureBox9、PictureBox20
                tintWidth = (posX - gintsXpos)
                tintHeight = (posY - gintsYpos)
                ' A negative drag size is negated and zero stays zero. Dragging from 200,150 to
                ' 150,190 gives width 50 and height 40.
                If tintWidth <= 0 Then
                    tintWidth = (-1) * tintWidth
                End If
                If tintHeight <= 0 Then
                    tintHeight = (-1) * tintHeight
                End If

                g = AutoGraphics(PictureBox9)
                ' The bounding box starts at the upper-left of the press and release points and
                ' takes the absolute drag size, so the ellipse covers the dragged area whichever
                ' way the mouse moved.
                objPen = New Pen(Color.Coral, 4)
                g.DrawEllipse(objPen, Math.Min(gintsXpos, posX), Math.Min(gintsYpos, posY), tintWidth, tintHeight)     ' ペン=コーラル,太さ=4,楕円の区域
                g.Dispose()
                PictureBox9.Invalidate()

                ' Mirrored into PictureBox20 like the arrow, so the ellipse persists when
                ' PictureBox9 is restored.
                gs = AutoGraphics(PictureBox20)
                gs.DrawEllipse(objPen, Math.Min(gintsXpos, posX), Math.Min(gintsYpos, posY), tintWidth, tintHeight)     ' ペン=コーラル,太さ=4,楕円の区域
                objPen.Dispose()
                gs.Dispose()
                PictureBox20.Invalidate()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Moves the thumbnail page back by eight positions, never below position 1, then reloads the
    ''' thumbnails. Val reads the leading number of the text and gives 0 for non-numeric text, so
    ''' "abc" yields 0, then -8, then 1.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim i, j, intFirstNo As Integer
        Dim strFullPath, strExtension As String       'サブフォルダーの取得
        Dim newDir As DirectoryInfo
        Dim newFile As FileInfo

        intFirstNo = Val(TextBox1.Text & "")

        intFirstNo = intFirstNo - 8
        If intFirstNo <= 0 Then
            intFirstNo = 1
        End If

        ' Assigning Integers to Text relies on Option Strict Off converting them to strings;
        ' TextBox2 shows the last position on the page.
        TextBox1.Text = intFirstNo
        TextBox2.Text = intFirstNo + 7

        ' Clears all 20 name slots and the assigned name, and ClearPic disposes the old
        ' thumbnails, so slots past the last file stay blank.
        For j = 1 To 20
            gstrKeyFileName(j) = ""
        Next j
        gstrAssignKeyFile = ""
        Call ClearPic()

        i = 1
        newDir = New DirectoryInfo("C:\meldaria\keyimage\")
        ' Positions count only files whose extension matches one of the six spellings exactly, in
        ' the order GetFiles returns them; a file ending in ".Jpg" is skipped and takes no
        ' position.
        For Each newFile In newDir.GetFiles()
            strFullPath = newFile.FullName
            strExtension = newFile.Extension
            If strExtension = ".bmp" Or _
               strExtension = ".jpg" Or _
               strExtension = ".png" Or _
               strExtension = ".BMP" Or _
               strExtension = ".JPG" Or _
               strExtension = ".PNG" Then

                    ' i is 1-based. The page shows positions intFirstNo to intFirstNo plus 7 in slots
                    ' 1 to 8.
                    Select Case i
                        Case intFirstNo
                            ' Each match loads the file into its holder box, fits it into the
                            ' visible slot and stores the bare file name for that slot, which a
                            ' later thumbnail press copies into gstrAssignKeyFile.
                            Call DispOneImagePic10(strFullPath)
                            Call DispPic10toPic1()
                            gstrKeyFileName(1) = newFile.Name
                        Case intFirstNo + 1
                            Call DispOneImagePic11(strFullPath)
                            Call DispPic11toPic2()
                            gstrKeyFileName(2) = newFile.Name
                        Case intFirstNo + 2
                            Call DispOneImagePic12(strFullPath)
                            Call DispPic12toPic3()
                            gstrKeyFileName(3) = newFile.Name
                        Case intFirstNo + 3
                            Call DispOneImagePic13(strFullPath)
                            Call DispPic13toPic4()
                            gstrKeyFileName(4) = newFile.Name
                        Case intFirstNo + 4
                            Call DispOneImagePic14(strFullPath)
                            Call DispPic14toPic5()
                            gstrKeyFileName(5) = newFile.Name
                        Case intFirstNo + 5
                            Call DispOneImagePic15(strFullPath)
                            Call DispPic15toPic6()
                            gstrKeyFileName(6) = newFile.Name
                        Case intFirstNo + 6
                            Call DispOneImagePic16(strFullPath)
                            Call DispPic16toPic7()
                            gstrKeyFileName(7) = newFile.Name
                        Case intFirstNo + 7
                            Call DispOneImagePic17(strFullPath)
                            Call DispPic17toPic8()
                            gstrKeyFileName(8) = newFile.Name
                    End Select
                    ' i advances only for image files, so other files in the folder never shift
                    ' the numbering.
                    i = i + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Starts a crop: needs an image in PictureBox9, switches to handle editing, picks the mode
    ''' from the radio buttons, and places the starting rectangle before the first redraw and crop.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim sngRatio(4) As Single
        Dim sngRate As Single

        If PictureBox9.Image Is Nothing Then
            Exit Sub
        End If

        ' Both ratio parts are fixed at 1, so the 0.1 check passes and gsngRatio becomes 1, making
        ' modes "01" to "03" keep a square.
        sngRatio(1) = 1 / 1
        sngRatio(2) = 1 / 1

        If sngRatio(1) <= 0.1 Or sngRatio(2) <= 0.1 Then
            MsgBox("横幅　高さを正確に入力して下さい。")
            Exit Sub
        End If

        RadioButton5.Checked = True
        ' If neither radio button is checked, gstrModCtg keeps its current value.
        If RadioButton1.Checked = True Then
            gstrModCtg = "02"
        End If
        If RadioButton2.Checked = True Then
            gstrModCtg = "05"
        End If

        sngRate = sngRatio(1) / sngRatio(2)
        gsngRatio = sngRate
        ' Starting rectangle: 200 times the ratio wide and centered horizontally, 200 tall with
        ' its bottom on the vertical middle. For a 640 by 480 box with ratio 1 this gives left
        ' 220, top 40, right 420 and bottom 240.
        gintPosition(1) = PictureBox9.Width / 2 - (100 * sngRate)
        gintPosition(2) = PictureBox9.Height / 2 - (2 * 100)
        gintPosition(3) = PictureBox9.Width / 2 + (100 * sngRate)
        gintPosition(4) = PictureBox9.Height / 2

        DispPic20toPic9()
        Call DrawIniArea4Pos(gintPosition(1), gintPosition(2), gintPosition(3), gintPosition(4))
        Call DrawSaveImageToP19()

    End Sub

    ''' <summary>
    ''' Disposes and clears the images of the eight thumbnails and their eight holders, leaving
    ''' PictureBox9, 18, 19 and 20 alone. Disposing releases each bitmap's GDI+ memory at once, and
    ''' setting Image to Nothing afterwards keeps the box from painting a disposed image.
    ''' </summary>
    Public Sub ClearPic()

        With PictureBox1
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox2
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox3
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox4
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox5
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox6
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox7
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox8
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox10
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox11
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox12
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox13
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox14
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox15
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox16
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With
        With PictureBox17
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
        End With

    End Sub

    ''' <summary>
    ''' Writes the current crop from PictureBox19 as a BMP into the same folder the paging buttons
    ''' list, so the saved file later shows up as a thumbnail. CreateDirectory does nothing when the
    ''' folder exists.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim strSaveDir, strCurrentDateImageFile As String

        strSaveDir = "C:\meldaria\keyimage"
        Directory.CreateDirectory(strSaveDir & "\")

        ' The name is TR followed by fourteen timestamp digits, year first down to seconds, so the
        ' names sort by save time.
        strCurrentDateImageFile = "C:\meldaria\keyimage\TR" & Format(Now, "yyyyMMddHHmmss") & ".bmp"

        With PictureBox19
            ' Nothing is written and no message appears if no crop has been made yet.
            If Not .Image Is Nothing Then
                Call .Image.Save(strCurrentDateImageFile.Replace("\"c, Path.DirectorySeparatorChar), System.Drawing.Imaging.ImageFormat.Bmp)
                MsgBox(strCurrentDateImageFile & " に保存しました。")
            End If
        End With

    End Sub

    ''' <summary>
    ''' Loads a file into the hidden holder PictureBox10. An empty path does nothing, and a missing
    ''' file throws from ReadAllBytes. The image reads from fs while it is shown.
    ''' </summary>
    Public Sub DispOneImagePic10(ByVal pfileName As String)

        Dim fs As MemoryStream

        If Len(pfileName) = 0 Then
            Exit Sub
        End If

        fs = New MemoryStream(File.ReadAllBytes(pfileName))
        ' AutoSize makes the box size equal to the image size, which DispPic10toPic1 then reads as
        ' the source dimensions.
        PictureBox10.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox10.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Same loading as DispOneImagePic10, into the holder for thumbnail 2; AutoSize again gives
    ''' DispPic11toPic2 the image size through the box size.
    ''' </summary>
    Public Sub DispOneImagePic11(ByVal pfileName As String)

        Dim fs As MemoryStream

        If Len(pfileName) = 0 Then
            Exit Sub
        End If

        fs = New MemoryStream(File.ReadAllBytes(pfileName))
        PictureBox11.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox11.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Same loading as DispOneImagePic10, into the holder for thumbnail 3 that DispPic12toPic3
    ''' scales from.
    ''' </summary>
    Public Sub DispOneImagePic12(ByVal pfileName As String)

        Dim fs As MemoryStream

        If Len(pfileName) = 0 Then
            Exit Sub
        End If

        fs = New MemoryStream(File.ReadAllBytes(pfileName))
        PictureBox12.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox12.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Same loading as DispOneImagePic10, into the holder for thumbnail 4 that DispPic13toPic4
    ''' scales from.
    ''' </summary>
    Public Sub DispOneImagePic13(ByVal pfileName As String)

        Dim fs As MemoryStream

        If Len(pfileName) = 0 Then
            Exit Sub
        End If

        fs = New MemoryStream(File.ReadAllBytes(pfileName))
        PictureBox13.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox13.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Same loading as DispOneImagePic10, into the holder for thumbnail 5 that DispPic14toPic5
    ''' scales from.
    ''' </summary>
    Public Sub DispOneImagePic14(ByVal pfileName As String)

        Dim fs As MemoryStream

        If Len(pfileName) = 0 Then
            Exit Sub
        End If

        fs = New MemoryStream(File.ReadAllBytes(pfileName))
        PictureBox14.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox14.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Same loading as DispOneImagePic10, into the holder for thumbnail 6 that DispPic15toPic6
    ''' scales from.
    ''' </summary>
    Public Sub DispOneImagePic15(ByVal pfileName As String)

        Dim fs As MemoryStream

        If Len(pfileName) = 0 Then
            Exit Sub
        End If

        fs = New MemoryStream(File.ReadAllBytes(pfileName))
        PictureBox15.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox15.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Same loading as DispOneImagePic10, into the holder for thumbnail 7 that DispPic16toPic7
    ''' scales from.
    ''' </summary>
    Public Sub DispOneImagePic16(ByVal pfileName As String)

        Dim fs As MemoryStream

        If Len(pfileName) = 0 Then
            Exit Sub
        End If

        fs = New MemoryStream(File.ReadAllBytes(pfileName))
        PictureBox16.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox16.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Same loading as DispOneImagePic10, into the holder for thumbnail 8 that DispPic17toPic8
    ''' scales from.
    ''' </summary>
    Public Sub DispOneImagePic17(ByVal pfileName As String)

        Dim fs As MemoryStream

        If Len(pfileName) = 0 Then
            Exit Sub
        End If

        fs = New MemoryStream(File.ReadAllBytes(pfileName))
        PictureBox17.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox17.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Loads the file picked by a thumbnail press into PictureBox18, the source for the large view.
    ''' ClearPic never empties this box and it is reloaded on each press, so its previous image is
    ''' disposed here before replacement.
    ''' </summary>
    Public Sub DispOneImagePic18(ByVal pfileName As String)

        Dim fs As MemoryStream

        If Len(pfileName) = 0 Then
            Exit Sub
        End If

        ' Reading the whole file into memory closes the file at once, so the file on disk is not
        ' held open, while the memory stream stays alive for Image.FromStream, which needs its
        ' stream for the image's lifetime.
        fs = New MemoryStream(File.ReadAllBytes(pfileName))
        PictureBox18.SizeMode = PictureBoxSizeMode.AutoSize
        If Not PictureBox18.Image Is Nothing Then PictureBox18.Image.Dispose()
        PictureBox18.Image = Image.FromStream(fs)

    End Sub

    ''' <summary>
    ''' Fits the holder's image into thumbnail 1 without distortion: the smaller of the two
    ''' box-to-image ratios scales both axes, so the whole image fits and one side may show a band
    ''' of background. For a 120 by 90 slot and an 800 by 400 image, ScaleX is 0.15 and ScaleY
    ''' 0.225, so 0.15 is used and the image fills 120 by 60.
    ''' </summary>
    Public Sub DispPic10toPic1()

        Dim g As System.Drawing.Graphics
        Dim picHeight, picWidth, picHeight2, picWidth2 As Long
        Dim Scale, ScaleX, ScaleY As Single

        If PictureBox10.Image Is Nothing Then
            Exit Sub
        End If

        '表示イメージのサイズ変更
        picWidth = PictureBox1.Width
        picHeight = PictureBox1.Height
        picWidth2 = PictureBox10.Width
        picHeight2 = PictureBox10.Height
        ScaleX = picWidth / picWidth2
        ScaleY = picHeight / picHeight2

        '小さい方に合わせる
        Scale = ScaleX
        If ScaleX >= ScaleY Then
            Scale = ScaleY
        End If

        With PictureBox1
            .SizeMode = PictureBoxSizeMode.StretchImage
            ' A fresh bitmap the size of the slot receives the scaled drawing, so StretchImage
            ' shows it at 1:1. The old bitmap is not disposed here; the paging buttons run
            ' ClearPic first.
            .Image = New Bitmap(.Width, .Height)
            g = Graphics.FromImage(.Image)
            With g
                ' The unqualified BackColor is the form's, so the unused band matches the form.
                .Clear(BackColor)
                '変換行列を単位行列にリセット
                .ResetTransform()
            End With
            '拡大率
            g.ScaleTransform(Scale, Scale)
            ' The destination size is the holder's box size, which AutoSize made equal to the
            ' image size, and the scale transform then shrinks or enlarges that to fit the slot.
            g.DrawImage(PictureBox10.Image, 0, 0, PictureBox10.Width, PictureBox10.Height)
            g.Dispose()
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Same fit as DispPic10toPic1, from PictureBox11 into thumbnail 2.
    ''' </summary>
    Public Sub DispPic11toPic2()

        Dim g As System.Drawing.Graphics
        Dim picHeight, picWidth, picHeight2, picWidth2 As Long
        Dim Scale, ScaleX, ScaleY As Single

        If PictureBox11.Image Is Nothing Then
            Exit Sub
        End If

        '表示イメージのサイズ変更
        picWidth = PictureBox2.Width
        picHeight = PictureBox2.Height
        picWidth2 = PictureBox11.Width
        picHeight2 = PictureBox11.Height
        ScaleX = picWidth / picWidth2
        ScaleY = picHeight / picHeight2

        '小さい方に合わせる
        Scale = ScaleX
        If ScaleX >= ScaleY Then
            Scale = ScaleY
        End If

        With PictureBox2
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Image = New Bitmap(.Width, .Height)
            g = Graphics.FromImage(.Image)
            With g
                .Clear(BackColor)
                '変換行列を単位行列にリセット
                .ResetTransform()
            End With
            '拡大率
            g.ScaleTransform(Scale, Scale)
            g.DrawImage(PictureBox11.Image, 0, 0, PictureBox11.Width, PictureBox11.Height)
            g.Dispose()
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Same fit as DispPic10toPic1, from PictureBox12 into thumbnail 3.
    ''' </summary>
    Public Sub DispPic12toPic3()

        Dim g As System.Drawing.Graphics
        Dim picHeight, picWidth, picHeight2, picWidth2 As Long
        Dim Scale, ScaleX, ScaleY As Single

        If PictureBox12.Image Is Nothing Then
            Exit Sub
        End If

        '表示イメージのサイズ変更
        picWidth = PictureBox3.Width
        picHeight = PictureBox3.Height
        picWidth2 = PictureBox12.Width
        picHeight2 = PictureBox12.Height
        ScaleX = picWidth / picWidth2
        ScaleY = picHeight / picHeight2

        '小さい方に合わせる
        Scale = ScaleX
        If ScaleX >= ScaleY Then
            Scale = ScaleY
        End If

        With PictureBox3
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Image = New Bitmap(.Width, .Height)
            g = Graphics.FromImage(.Image)
            With g
                .Clear(BackColor)
                '変換行列を単位行列にリセット
                .ResetTransform()
            End With
            '拡大率
            g.ScaleTransform(Scale, Scale)
            g.DrawImage(PictureBox12.Image, 0, 0, PictureBox12.Width, PictureBox12.Height)
            g.Dispose()
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Same fit as DispPic10toPic1, from PictureBox13 into thumbnail 4.
    ''' </summary>
    Public Sub DispPic13toPic4()

        Dim g As System.Drawing.Graphics
        Dim picHeight, picWidth, picHeight2, picWidth2 As Long
        Dim Scale, ScaleX, ScaleY As Single

        If PictureBox13.Image Is Nothing Then
            Exit Sub
        End If

        '表示イメージのサイズ変更
        picWidth = PictureBox4.Width
        picHeight = PictureBox4.Height
        picWidth2 = PictureBox13.Width
        picHeight2 = PictureBox13.Height
        ScaleX = picWidth / picWidth2
        ScaleY = picHeight / picHeight2

        '小さい方に合わせる
        Scale = ScaleX
        If ScaleX >= ScaleY Then
            Scale = ScaleY
        End If

        With PictureBox4
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Image = New Bitmap(.Width, .Height)
            g = Graphics.FromImage(.Image)
            With g
                .Clear(BackColor)
                '変換行列を単位行列にリセット
                .ResetTransform()
            End With
            '拡大率
            g.ScaleTransform(Scale, Scale)
            g.DrawImage(PictureBox13.Image, 0, 0, PictureBox13.Width, PictureBox13.Height)
            g.Dispose()
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Same fit as DispPic10toPic1, from PictureBox14 into thumbnail 5.
    ''' </summary>
    Public Sub DispPic14toPic5()

        Dim g As System.Drawing.Graphics
        Dim picHeight, picWidth, picHeight2, picWidth2 As Long
        Dim Scale, ScaleX, ScaleY As Single

        If PictureBox14.Image Is Nothing Then
            Exit Sub
        End If

        '表示イメージのサイズ変更
        picWidth = PictureBox5.Width
        picHeight = PictureBox5.Height
        picWidth2 = PictureBox14.Width
        picHeight2 = PictureBox14.Height
        ScaleX = picWidth / picWidth2
        ScaleY = picHeight / picHeight2

        '小さい方に合わせる
        Scale = ScaleX
        If ScaleX >= ScaleY Then
            Scale = ScaleY
        End If

        With PictureBox5
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Image = New Bitmap(.Width, .Height)
            g = Graphics.FromImage(.Image)
            With g
                .Clear(BackColor)
                '変換行列を単位行列にリセット
                .ResetTransform()
            End With
            '拡大率
            g.ScaleTransform(Scale, Scale)
            g.DrawImage(PictureBox14.Image, 0, 0, PictureBox14.Width, PictureBox14.Height)
            g.Dispose()
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Same fit as DispPic10toPic1, from PictureBox15 into thumbnail 6.
    ''' </summary>
    Public Sub DispPic15toPic6()

        Dim g As System.Drawing.Graphics
        Dim picHeight, picWidth, picHeight2, picWidth2 As Long
        Dim Scale, ScaleX, ScaleY As Single

        If PictureBox15.Image Is Nothing Then
            Exit Sub
        End If

        '表示イメージのサイズ変更
        picWidth = PictureBox6.Width
        picHeight = PictureBox6.Height
        picWidth2 = PictureBox15.Width
        picHeight2 = PictureBox15.Height
        ScaleX = picWidth / picWidth2
        ScaleY = picHeight / picHeight2

        '小さい方に合わせる
        Scale = ScaleX
        If ScaleX >= ScaleY Then
            Scale = ScaleY
        End If

        With PictureBox6
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Image = New Bitmap(.Width, .Height)
            g = Graphics.FromImage(.Image)
            With g
                .Clear(BackColor)
                '変換行列を単位行列にリセット
                .ResetTransform()
            End With
            '拡大率
            g.ScaleTransform(Scale, Scale)
            g.DrawImage(PictureBox15.Image, 0, 0, PictureBox15.Width, PictureBox15.Height)
            g.Dispose()
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Same fit as DispPic10toPic1, from PictureBox16 into thumbnail 7.
    ''' </summary>
    Public Sub DispPic16toPic7()

        Dim g As System.Drawing.Graphics
        Dim picHeight, picWidth, picHeight2, picWidth2 As Long
        Dim Scale, ScaleX, ScaleY As Single

        If PictureBox16.Image Is Nothing Then
            Exit Sub
        End If

        '表示イメージのサイズ変更
        picWidth = PictureBox7.Width
        picHeight = PictureBox7.Height
        picWidth2 = PictureBox16.Width
        picHeight2 = PictureBox16.Height
        ScaleX = picWidth / picWidth2
        ScaleY = picHeight / picHeight2

        '小さい方に合わせる
        Scale = ScaleX
        If ScaleX >= ScaleY Then
            Scale = ScaleY
        End If

        With PictureBox7
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Image = New Bitmap(.Width, .Height)
            g = Graphics.FromImage(.Image)
            With g
                .Clear(BackColor)
                '変換行列を単位行列にリセット
                .ResetTransform()
            End With
            '拡大率
            g.ScaleTransform(Scale, Scale)
            g.DrawImage(PictureBox16.Image, 0, 0, PictureBox16.Width, PictureBox16.Height)
            g.Dispose()
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Same fit as DispPic10toPic1, from PictureBox17 into thumbnail 8.
    ''' </summary>
    Public Sub DispPic17toPic8()

        Dim g As System.Drawing.Graphics
        Dim picHeight, picWidth, picHeight2, picWidth2 As Long
        Dim Scale, ScaleX, ScaleY As Single

        If PictureBox17.Image Is Nothing Then
            Exit Sub
        End If

        '表示イメージのサイズ変更
        picWidth = PictureBox8.Width
        picHeight = PictureBox8.Height
        picWidth2 = PictureBox17.Width
        picHeight2 = PictureBox17.Height
        ScaleX = picWidth / picWidth2
        ScaleY = picHeight / picHeight2

        '小さい方に合わせる
        Scale = ScaleX
        If ScaleX >= ScaleY Then
            Scale = ScaleY
        End If

        With PictureBox8
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Image = New Bitmap(.Width, .Height)
            g = Graphics.FromImage(.Image)
            With g
                .Clear(BackColor)
                '変換行列を単位行列にリセット
                .ResetTransform()
            End With
            '拡大率
            g.ScaleTransform(Scale, Scale)
            g.DrawImage(PictureBox17.Image, 0, 0, PictureBox17.Width, PictureBox17.Height)
            g.Dispose()
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Fits the picked image into PictureBox9 and draws the same result into PictureBox20, so the
    ''' large view and its restore copy start out equal. The scale comes from PictureBox9's size and
    ''' is reused for PictureBox20. Both boxes' previous bitmaps are disposed first, as this runs on
    ''' each thumbnail press.
    ''' </summary>
    Public Sub DispPic18toPic9()

        Dim g As System.Drawing.Graphics
        Dim picHeight, picWidth, picHeight2, picWidth2 As Long
        Dim Scale, ScaleX, ScaleY As Single

        If PictureBox18.Image Is Nothing Then
            Exit Sub
        End If

        '表示イメージのサイズ変更
        picWidth = PictureBox9.Width
        picHeight = PictureBox9.Height
        picWidth2 = PictureBox18.Width
        picHeight2 = PictureBox18.Height
        ScaleX = picWidth / picWidth2
        ScaleY = picHeight / picHeight2

        '小さい方に合わせる
        Scale = ScaleX
        If ScaleX >= ScaleY Then
            Scale = ScaleY
        End If

        With PictureBox9
            .SizeMode = PictureBoxSizeMode.StretchImage
            If Not .Image Is Nothing Then .Image.Dispose()
            .Image = New Bitmap(.Width, .Height)
            g = Graphics.FromImage(.Image)
            With g
                .Clear(BackColor)
                '変換行列を単位行列にリセット
                .ResetTransform()
            End With
            '拡大率
            g.ScaleTransform(Scale, Scale)
            g.DrawImage(PictureBox18.Image, 0, 0, PictureBox18.Width, PictureBox18.Height)
            g.Dispose()
            .Refresh()
        End With
        ' PictureBox20 is what DispPic20toPic9 later restores the large view from; replacing its
        ' bitmap here drops any arrows or ellipses drawn on the previous image.
        With PictureBox20
            .SizeMode = PictureBoxSizeMode.StretchImage
            If Not .Image Is Nothing Then .Image.Dispose()
            .Image = New Bitmap(.Width, .Height)
            g = Graphics.FromImage(.Image)
            With g
                .Clear(BackColor)
                '変換行列を単位行列にリセット
                .ResetTransform()
            End With
            '拡大率
            g.ScaleTransform(Scale, Scale)
            g.DrawImage(PictureBox18.Image, 0, 0, PictureBox18.Width, PictureBox18.Height)
            g.Dispose()
            .Refresh()
        End With

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    ''' <summary>
    ''' Shows the file of thumbnail 1 in the large view. It stores that slot's name in
    ''' gstrAssignKeyFile, then rescans the folder with the same extension filter and numbering as
    ''' the paging buttons and loads the file at position intFirstNo, taken from TextBox1's current
    ''' text rather than from the page that filled the thumbnails.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown

        Dim i, intFirstNo As Integer
        Dim strFullPath, strExtension As String       'サブフォルダーの取得
        Dim newDir As DirectoryInfo
        Dim newFile As FileInfo

        gstrAssignKeyFile = gstrKeyFileName(1)

        intFirstNo = Val(TextBox1.Text & "")

        ' If no file sits at that position, as on a blank slot, the loop matches nothing and
        ' PictureBox9 keeps its image.
        i = 1
        newDir = New DirectoryInfo("C:\meldaria\keyimage\")
        For Each newFile In newDir.GetFiles()
            strFullPath = newFile.FullName
            strExtension = newFile.Extension
            If strExtension = ".bmp" Or _
               strExtension = ".jpg" Or _
               strExtension = ".png" Or _
               strExtension = ".BMP" Or _
               strExtension = ".JPG" Or _
               strExtension = ".PNG" Then

                Select Case i
                    Case intFirstNo
                        Call DispOneImagePic18(strFullPath)
                        Call DispPic18toPic9()
                End Select
                i = i + 1
            End If
        Next

    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

    End Sub

    ''' <summary>
    ''' Same as PictureBox1_MouseDown for thumbnail 2, matching position intFirstNo + 1.
    ''' </summary>
    Private Sub PictureBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown

        Dim i, intFirstNo As Integer
        Dim strFullPath, strExtension As String       'サブフォルダーの取得
        Dim newDir As DirectoryInfo
        Dim newFile As FileInfo

        gstrAssignKeyFile = gstrKeyFileName(2)

        intFirstNo = Val(TextBox1.Text & "")

        i = 1
        newDir = New DirectoryInfo("C:\meldaria\keyimage\")
        For Each newFile In newDir.GetFiles()
            strFullPath = newFile.FullName
            strExtension = newFile.Extension
            If strExtension = ".bmp" Or _
               strExtension = ".jpg" Or _
               strExtension = ".png" Or _
               strExtension = ".BMP" Or _
               strExtension = ".JPG" Or _
               strExtension = ".PNG" Then

                Select Case i
                    Case intFirstNo + 1
                        Call DispOneImagePic18(strFullPath)
                        Call DispPic18toPic9()
                End Select
                i = i + 1
            End If
        Next

    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click

    End Sub

    ''' <summary>
    ''' Same as PictureBox1_MouseDown for thumbnail 3, matching position intFirstNo + 2.
    ''' </summary>
    Private Sub PictureBox3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox3.MouseDown

        Dim i, intFirstNo As Integer
        Dim strFullPath, strExtension As String       'サブフォルダーの取得
        Dim newDir As DirectoryInfo
        Dim newFile As FileInfo

        gstrAssignKeyFile = gstrKeyFileName(3)

        intFirstNo = Val(TextBox1.Text & "")

        i = 1
        newDir = New DirectoryInfo("C:\meldaria\keyimage\")
        For Each newFile In newDir.GetFiles()
            strFullPath = newFile.FullName
            strExtension = newFile.Extension
            If strExtension = ".bmp" Or _
               strExtension = ".jpg" Or _
               strExtension = ".png" Or _
               strExtension = ".BMP" Or _
               strExtension = ".JPG" Or _
               strExtension = ".PNG" Then

                Select Case i
                    Case intFirstNo + 2
                        Call DispOneImagePic18(strFullPath)
                        Call DispPic18toPic9()
                End Select
                i = i + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same as PictureBox1_MouseDown for thumbnail 4, matching position intFirstNo + 3.
    ''' </summary>
    Private Sub PictureBox4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseDown

        Dim i, intFirstNo As Integer
        Dim strFullPath, strExtension As String       'サブフォルダーの取得
        Dim newDir As DirectoryInfo
        Dim newFile As FileInfo

        gstrAssignKeyFile = gstrKeyFileName(4)

        intFirstNo = Val(TextBox1.Text & "")

        i = 1
        newDir = New DirectoryInfo("C:\meldaria\keyimage\")
        For Each newFile In newDir.GetFiles()
            strFullPath = newFile.FullName
            strExtension = newFile.Extension
            If strExtension = ".bmp" Or _
               strExtension = ".jpg" Or _
               strExtension = ".png" Or _
               strExtension = ".BMP" Or _
               strExtension = ".JPG" Or _
               strExtension = ".PNG" Then

                Select Case i
                    Case intFirstNo + 3
                        Call DispOneImagePic18(strFullPath)
                        Call DispPic18toPic9()
                End Select
                i = i + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same as PictureBox1_MouseDown for thumbnail 5, matching position intFirstNo + 4.
    ''' </summary>
    Private Sub PictureBox5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseDown

        Dim i, intFirstNo As Integer
        Dim strFullPath, strExtension As String       'サブフォルダーの取得
        Dim newDir As DirectoryInfo
        Dim newFile As FileInfo

        gstrAssignKeyFile = gstrKeyFileName(5)

        intFirstNo = Val(TextBox1.Text & "")

        i = 1
        newDir = New DirectoryInfo("C:\meldaria\keyimage\")
        For Each newFile In newDir.GetFiles()
            strFullPath = newFile.FullName
            strExtension = newFile.Extension
            If strExtension = ".bmp" Or _
               strExtension = ".jpg" Or _
               strExtension = ".png" Or _
               strExtension = ".BMP" Or _
               strExtension = ".JPG" Or _
               strExtension = ".PNG" Then

                Select Case i
                    Case intFirstNo + 4
                        Call DispOneImagePic18(strFullPath)
                        Call DispPic18toPic9()
                End Select
                i = i + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same as PictureBox1_MouseDown for thumbnail 6, matching position intFirstNo + 5.
    ''' </summary>
    Private Sub PictureBox6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox6.MouseDown

        Dim i, intFirstNo As Integer
        Dim strFullPath, strExtension As String       'サブフォルダーの取得
        Dim newDir As DirectoryInfo
        Dim newFile As FileInfo

        gstrAssignKeyFile = gstrKeyFileName(6)

        intFirstNo = Val(TextBox1.Text & "")

        i = 1
        newDir = New DirectoryInfo("C:\meldaria\keyimage\")
        For Each newFile In newDir.GetFiles()
            strFullPath = newFile.FullName
            strExtension = newFile.Extension
            If strExtension = ".bmp" Or _
               strExtension = ".jpg" Or _
               strExtension = ".png" Or _
               strExtension = ".BMP" Or _
               strExtension = ".JPG" Or _
               strExtension = ".PNG" Then

                Select Case i
                    Case intFirstNo + 5
                        Call DispOneImagePic18(strFullPath)
                        Call DispPic18toPic9()
                End Select
                i = i + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same as PictureBox1_MouseDown for thumbnail 7, matching position intFirstNo + 6.
    ''' </summary>
    Private Sub PictureBox7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox7.MouseDown

        Dim i, intFirstNo As Integer
        Dim strFullPath, strExtension As String       'サブフォルダーの取得
        Dim newDir As DirectoryInfo
        Dim newFile As FileInfo

        gstrAssignKeyFile = gstrKeyFileName(7)

        intFirstNo = Val(TextBox1.Text & "")

        i = 1
        newDir = New DirectoryInfo("C:\meldaria\keyimage\")
        For Each newFile In newDir.GetFiles()
            strFullPath = newFile.FullName
            strExtension = newFile.Extension
            If strExtension = ".bmp" Or _
               strExtension = ".jpg" Or _
               strExtension = ".png" Or _
               strExtension = ".BMP" Or _
               strExtension = ".JPG" Or _
               strExtension = ".PNG" Then

                Select Case i
                    Case intFirstNo + 6
                        Call DispOneImagePic18(strFullPath)
                        Call DispPic18toPic9()
                End Select
                i = i + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same as PictureBox1_MouseDown for thumbnail 8, matching position intFirstNo + 7.
    ''' </summary>
    Private Sub PictureBox8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox8.MouseDown

        Dim i, intFirstNo As Integer
        Dim strFullPath, strExtension As String       'サブフォルダーの取得
        Dim newDir As DirectoryInfo
        Dim newFile As FileInfo

        gstrAssignKeyFile = gstrKeyFileName(8)

        intFirstNo = Val(TextBox1.Text & "")

        i = 1
        newDir = New DirectoryInfo("C:\meldaria\keyimage\")
        For Each newFile In newDir.GetFiles()
            strFullPath = newFile.FullName
            strExtension = newFile.Extension
            If strExtension = ".bmp" Or _
               strExtension = ".jpg" Or _
               strExtension = ".png" Or _
               strExtension = ".BMP" Or _
               strExtension = ".JPG" Or _
               strExtension = ".PNG" Then

                Select Case i
                    Case intFirstNo + 7
                        Call DispOneImagePic18(strFullPath)
                        Call DispPic18toPic9()
                End Select
                i = i + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Moves the page forward by eight positions with no upper limit, then reloads the thumbnails.
    ''' From position 1 it goes to 9 and shows positions 9 to 16; past the last file every slot
    ''' stays blank because ClearPic has emptied them.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim i, j, intFirstNo As Integer
        Dim strFullPath, strExtension As String       'サブフォルダーの取得
        Dim newDir As DirectoryInfo
        Dim newFile As FileInfo

        intFirstNo = Val(TextBox1.Text & "")

        intFirstNo = intFirstNo + 8

        TextBox1.Text = intFirstNo
        TextBox2.Text = intFirstNo + 7

        For j = 1 To 20
            gstrKeyFileName(j) = ""
        Next j
        gstrAssignKeyFile = ""
        Call ClearPic()

        i = 1
        newDir = New DirectoryInfo("C:\meldaria\keyimage\")
        For Each newFile In newDir.GetFiles()
            strFullPath = newFile.FullName
            strExtension = newFile.Extension
            If strExtension = ".bmp" Or _
               strExtension = ".jpg" Or _
               strExtension = ".png" Or _
               strExtension = ".BMP" Or _
               strExtension = ".JPG" Or _
               strExtension = ".PNG" Then

                ' Same position-to-slot mapping as Button1_Click.
                Select Case i
                    Case intFirstNo
                        Call DispOneImagePic10(strFullPath)
                        Call DispPic10toPic1()
                        gstrKeyFileName(1) = newFile.Name
                    Case intFirstNo + 1
                        Call DispOneImagePic11(strFullPath)
                        Call DispPic11toPic2()
                        gstrKeyFileName(2) = newFile.Name
                    Case intFirstNo + 2
                        Call DispOneImagePic12(strFullPath)
                        Call DispPic12toPic3()
                        gstrKeyFileName(3) = newFile.Name
                    Case intFirstNo + 3
                        Call DispOneImagePic13(strFullPath)
                        Call DispPic13toPic4()
                        gstrKeyFileName(4) = newFile.Name
                    Case intFirstNo + 4
                        Call DispOneImagePic14(strFullPath)
                        Call DispPic14toPic5()
                        gstrKeyFileName(5) = newFile.Name
                    Case intFirstNo + 5
                        Call DispOneImagePic15(strFullPath)
                        Call DispPic15toPic6()
                        gstrKeyFileName(6) = newFile.Name
                    Case intFirstNo + 6
                        Call DispOneImagePic16(strFullPath)
                        Call DispPic16toPic7()
                        gstrKeyFileName(7) = newFile.Name
                    Case intFirstNo + 7
                        Call DispOneImagePic17(strFullPath)
                        Call DispPic17toPic8()
                        gstrKeyFileName(8) = newFile.Name
                End Select
                i = i + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Draws the crop outline and 16 by 16 handle squares centered on the given edges (left, top,
    ''' right, bottom) straight onto PictureBox9's screen surface. CreateGraphics paints the screen,
    ''' not the bitmap, so the marks vanish on the next repaint and never reach the crop. Each
    ''' square covers the plus-or-minus 8 pixel zone that MarkSelectSquare tests.
    ''' </summary>
    Public Sub DrawIniArea4Pos(ByVal pintX0 As Integer, ByVal pintY0 As Integer, ByVal pintX1 As Integer, ByVal pintY1 As Integer)
        Dim tintCenter(4) As Integer
        Dim objPen As Pen = New Pen(Color.Magenta, 2)                           ' ペンを作成す"""

        ' Midpoints stored into Integer elements round halves to even: edges 220 and 421 give a
        ' center x of 320.
        tintCenter(0) = (pintX0 + pintX1) / 2                  '中心点
        tintCenter(1) = (pintY0 + pintY1) / 2

        PictureBox9.CreateGraphics.DrawRectangle(objPen, pintX0, pintY0, pintX1 - pintX0, pintY1 - pintY0)

        ' Modes "01" to "03" and "05" get the four corner and four edge-midpoint handles; mode
        ' "04" gets only the outline here, and every mode gets the center handle below.
        Select Case gstrModCtg
            Case "01", "02", "03", "05"    'パンチング有り
                PictureBox9.CreateGraphics.DrawRectangle(objPen, pintX0 - 8, pintY0 - 8, 16, 16)
                PictureBox9.CreateGraphics.DrawRectangle(objPen, pintX1 - 8, pintY0 - 8, 16, 16)
                PictureBox9.CreateGraphics.DrawRectangle(objPen, pintX0 - 8, pintY1 - 8, 16, 16)
                PictureBox9.CreateGraphics.DrawRectangle(objPen, pintX1 - 8, pintY1 - 8, 16, 16)

                PictureBox9.CreateGraphics.DrawRectangle(objPen, tintCenter(0) - 8, pintY0 - 8, 16, 16)
                PictureBox9.CreateGraphics.DrawRectangle(objPen, pintX0 - 8, tintCenter(1) - 8, 16, 16)
                PictureBox9.CreateGraphics.DrawRectangle(objPen, pintX1 - 8, tintCenter(1) - 8, 16, 16)
                PictureBox9.CreateGraphics.DrawRectangle(objPen, tintCenter(0) - 8, pintY1 - 8, 16, 16)

            Case "04"     '分割トリミング
        End Select
        PictureBox9.CreateGraphics.DrawRectangle(objPen, tintCenter(0) - 8, tintCenter(1) - 8, 16, 16)

    End Sub

    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click

    End Sub

    ''' <summary>
    ''' Copies the part of PictureBox9's image inside the crop rectangle into a new bitmap of
    ''' exactly that size in PictureBox19, the image Button4 saves. PictureBox9 must hold an image,
    ''' as the Bitmap copy needs a source; Button3 checks for one and MouseUp has just restored one.
    ''' </summary>
    Public Sub DrawSaveImageToP19()

        Dim pic9 As Bitmap
        Dim g9 As Graphics
        Dim newRect As System.Drawing.Rectangle

        'トリミング起点

        newRect = New System.Drawing.Rectangle(gintPosition(1), gintPosition(2), gintPosition(3) - gintPosition(1), gintPosition(4) - gintPosition(2))
        ' Skips the crop when the rectangle is under 2 pixels wide or tall, which includes edges
        ' that crossed and gave a negative size; PictureBox19 then keeps its previous crop.
        If (gintPosition(3) - gintPosition(1)) < 2 Or (gintPosition(4) - gintPosition(2)) < 2 Then
            Exit Sub
        End If

        pic9 = New Bitmap(PictureBox9.Image)
        With PictureBox19
            ' The old crop bitmap is disposed before replacement, as this runs after each edit.
            ' AutoSize then sizes the box to the crop.
            If Not .Image Is Nothing Then .Image.Dispose()
            .Image = New Bitmap(gintPosition(3) - gintPosition(1), gintPosition(4) - gintPosition(2))
            .SizeMode = PictureBoxSizeMode.AutoSize
            g9 = Graphics.FromImage(.Image)
        End With


        ' Draws the source area newRect at the new bitmap's origin in pixels, so with edges
        ' 220,40,420,240 the 200 by 200 area starting at 220,40 becomes the whole crop.
        g9.DrawImage(pic9, 0, 0, newRect, GraphicsUnit.Pixel)

        pic9.Dispose()
        g9.Dispose()

    End Sub

    ''' <summary>
    ''' Hit-tests a press point against each handle's 17-pixel zone (its center plus or minus 8,
    ''' inclusive) and redraws every handle on screen, filling the one hit. Each successful test
    ''' overwrites gintSquareNo, so where zones overlap the later test wins, and the center, tested
    ''' last, wins over all. On a rectangle from x 100 to 120, a press at x 105 on the top edge lies
    ''' in both the top-left and top-middle zones and selects 5.
    ''' </summary>
    Public Sub MarkSelectSquare(ByVal pintXpos As Integer, ByVal pintYpos As Integer)
        Dim tintCenter(4) As Integer
        Dim objPen As Pen = New Pen(Color.Magenta, 2)                           ' ペンを作成す"""

        tintCenter(0) = (gintPosition(1) + gintPosition(3)) / 2               '中心点
        tintCenter(1) = (gintPosition(2) + gintPosition(4)) / 2

        ' Reset first, so a press that hits nothing leaves 0 and the following MouseUp does
        ' nothing.
        gintSquareNo = 0

        Select Case gstrModCtg
            Case "01", "02", "03", "05"  'パンチング有り
                '左上
                If (pintXpos >= gintPosition(1) - 8) And (pintXpos <= gintPosition(1) + 8) And _
                   (pintYpos >= gintPosition(2) - 8) And (pintYpos <= gintPosition(2) + 8) Then
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, gintPosition(1) - 8, gintPosition(2) - 8, 16, 16)
                    PictureBox9.CreateGraphics.FillRectangle(Brushes.Magenta, gintPosition(1) - 8, gintPosition(2) - 8, 16, 16)
                    gintSquareNo = 1
                Else
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, gintPosition(1) - 8, gintPosition(2) - 8, 16, 16)
                End If
                '右上
                If (pintXpos >= gintPosition(3) - 8) And (pintXpos <= gintPosition(3) + 8) And _
                   (pintYpos >= gintPosition(2) - 8) And (pintYpos <= gintPosition(2) + 8) Then
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, gintPosition(3) - 8, gintPosition(2) - 8, 16, 16)
                    PictureBox9.CreateGraphics.FillRectangle(Brushes.Magenta, gintPosition(3) - 8, gintPosition(2) - 8, 16, 16)
                    gintSquareNo = 2
                Else
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, gintPosition(3) - 8, gintPosition(2) - 8, 16, 16)
                End If
                '左下
                If (pintXpos >= gintPosition(1) - 8) And (pintXpos <= gintPosition(1) + 8) And _
                   (pintYpos >= gintPosition(4) - 8) And (pintYpos <= gintPosition(4) + 8) Then
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, gintPosition(1) - 8, gintPosition(4) - 8, 16, 16)
                    PictureBox9.CreateGraphics.FillRectangle(Brushes.Magenta, gintPosition(1) - 8, gintPosition(4) - 8, 16, 16)
                    gintSquareNo = 3
                Else
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, gintPosition(1) - 8, gintPosition(4) - 8, 16, 16)
                End If
                '右下
                If (pintXpos >= gintPosition(3) - 8) And (pintXpos <= gintPosition(3) + 8) And _
                   (pintYpos >= gintPosition(4) - 8) And (pintYpos <= gintPosition(4) + 8) Then
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, gintPosition(3) - 8, gintPosition(4) - 8, 16, 16)
                    PictureBox9.CreateGraphics.FillRectangle(Brushes.Magenta, gintPosition(3) - 8, gintPosition(4) - 8, 16, 16)
                    gintSquareNo = 4
                Else
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, gintPosition(3) - 8, gintPosition(4) - 8, 16, 16)
                End If
                '上中
                If (pintXpos >= tintCenter(0) - 8) And (pintXpos <= tintCenter(0) + 8) And _
                   (pintYpos >= gintPosition(2) - 8) And (pintYpos <= gintPosition(2) + 8) Then
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, tintCenter(0) - 8, gintPosition(2) - 8, 16, 16)
                    PictureBox9.CreateGraphics.FillRectangle(Brushes.Magenta, tintCenter(0) - 8, gintPosition(2) - 8, 16, 16)
                    gintSquareNo = 5
                Else
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, tintCenter(0) - 8, gintPosition(2) - 8, 16, 16)
                End If
                '左中
                If (pintXpos >= gintPosition(1) - 8) And (pintXpos <= gintPosition(1) + 8) And _
                   (pintYpos >= tintCenter(1) - 8) And (pintYpos <= tintCenter(1) + 8) Then
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, gintPosition(1) - 8, tintCenter(1) - 8, 16, 16)
                    PictureBox9.CreateGraphics.FillRectangle(Brushes.Magenta, gintPosition(1) - 8, tintCenter(1) - 8, 16, 16)
                    gintSquareNo = 6
                Else
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, gintPosition(1) - 8, tintCenter(1) - 8, 16, 16)
                End If
                '右中
                If (pintXpos >= gintPosition(3) - 8) And (pintXpos <= gintPosition(3) + 8) And _
                   (pintYpos >= tintCenter(1) - 8) And (pintYpos <= tintCenter(1) + 8) Then
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, gintPosition(3) - 8, tintCenter(1) - 8, 16, 16)
                    PictureBox9.CreateGraphics.FillRectangle(Brushes.Magenta, gintPosition(3) - 8, tintCenter(1) - 8, 16, 16)
                    gintSquareNo = 7
                Else
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, gintPosition(3) - 8, tintCenter(1) - 8, 16, 16)
                End If
                '下中
                If (pintXpos >= tintCenter(0) - 8) And (pintXpos <= tintCenter(0) + 8) And _
                   (pintYpos >= gintPosition(4) - 8) And (pintYpos <= gintPosition(4) + 8) Then
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, tintCenter(0) - 8, gintPosition(4) - 8, 16, 16)
                    PictureBox9.CreateGraphics.FillRectangle(Brushes.Magenta, tintCenter(0) - 8, gintPosition(4) - 8, 16, 16)
                    gintSquareNo = 8
                Else
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, tintCenter(0) - 8, gintPosition(4) - 8, 16, 16)
                End If

            ' Mode "04" tests only its two mid handles, both on the vertical center line at the
            ' heights in gintMidPosition, plus the center below.
            Case "04"     '分割トリミング
                '左中上
                If (pintXpos >= tintCenter(0) - 8) And (pintXpos <= tintCenter(0) + 8) And _
                   (pintYpos >= gintMidPosition(1) - 8) And (pintYpos <= gintMidPosition(1) + 8) Then
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, tintCenter(0) - 8, gintMidPosition(1) - 8, 16, 16)
                    PictureBox9.CreateGraphics.FillRectangle(Brushes.Magenta, tintCenter(0) - 8, gintMidPosition(1) - 8, 16, 16)
                    gintSquareNo = 10
                Else
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, tintCenter(0) - 8, gintMidPosition(1) - 8, 16, 16)
                End If
                '左中下
                If (pintXpos >= tintCenter(0) - 8) And (pintXpos <= tintCenter(0) + 8) And _
                   (pintYpos >= gintMidPosition(2) - 8) And (pintYpos <= gintMidPosition(2) + 8) Then
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, tintCenter(0) - 8, gintMidPosition(2) - 8, 16, 16)
                    PictureBox9.CreateGraphics.FillRectangle(Brushes.Magenta, tintCenter(0) - 8, gintMidPosition(2) - 8, 16, 16)
                    gintSquareNo = 11
                Else
                    PictureBox9.CreateGraphics.DrawRectangle(objPen, tintCenter(0) - 8, gintMidPosition(2) - 8, 16, 16)
                End If
        End Select
        '中中
        If (pintXpos >= tintCenter(0) - 8) And (pintXpos <= tintCenter(0) + 8) And _
           (pintYpos >= tintCenter(1) - 8) And (pintYpos <= tintCenter(1) + 8) Then
            PictureBox9.CreateGraphics.DrawRectangle(objPen, tintCenter(0) - 8, tintCenter(1) - 8, 16, 16)
            PictureBox9.CreateGraphics.FillRectangle(Brushes.Magenta, tintCenter(0) - 8, tintCenter(1) - 8, 16, 16)
            gintSquareNo = 9
        Else
            PictureBox9.CreateGraphics.DrawRectangle(objPen, tintCenter(0) - 8, tintCenter(1) - 8, 16, 16)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds PictureBox9's image as a fresh bitmap of its own size and draws PictureBox20's
    ''' image onto it, which wipes the on-screen outline and handles while keeping arrows and
    ''' ellipses drawn into both boxes. PictureBox20 must hold an image, since DrawImage does not
    ''' accept Nothing.
    ''' </summary>
    Public Sub DispPic20toPic9()

        Dim g As System.Drawing.Graphics

        With PictureBox9
            If Not .Image Is Nothing Then
                .Image.Dispose()
                .Image = Nothing
            End If
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Image = New Bitmap(.Width, .Height)
            g = Graphics.FromImage(.Image)
            With g
                .Clear(BackColor)
                '変換行列を単位行列にリセット
                .ResetTransform()
            End With
            '拡大率
            g.ScaleTransform(1, 1)
            ' After ResetTransform the 1 by 1 scale is the identity, so pixels map one to one at
            ' PictureBox20's box size.
            g.DrawImage(PictureBox20.Image, 0, 0, PictureBox20.Width, PictureBox20.Height)
            g.Dispose()
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Toggles the form between a narrow and a wide layout, flipping the caption between "W" and
    ''' "N"; any other caption leaves the width unchanged.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        If Button5.Text = "W" Then
            Button5.Text = "N"
            Me.Width = 925
        ElseIf Button5.Text = "N" Then
            Button5.Text = "W"
            Me.Width = 314
        End If

    End Sub

    ''' <summary>
    ''' Returns a Graphics that draws into the box's bitmap, first creating a bitmap of the client
    ''' size when the box has none. Drawing this way persists through repaints, unlike
    ''' CreateGraphics. The caller owns the returned Graphics and must dispose it, as MouseUp does.
    ''' </summary>
    Public Function AutoGraphics(ByVal picSource As PictureBox) As Graphics

        If picSource.Image Is Nothing Then
            picSource.Image = New Drawing.Bitmap( _
                picSource.ClientRectangle.Width, _
                picSource.ClientRectangle.Height)
        End If
        Return Graphics.FromImage(picSource.Image)

    End Function

End Class
