' Finds the text column boundaries of a page image and then places markers above the text lines in
' each column. DRAW_COORDS scans a copy of the image scaled to PictureBox1 and fills the shared
' per-column arrays: LX (column line x), 起始x (start x), 中隔 (gap), 栏宽 (width), 误差 (offset) and 斜率
' (slope). Draw_Auto reads those arrays to walk each column row by row and calls DrawPB for each
' line it finds. DRAW_COORDS must therefore run before Draw_Auto, and both use the same scaled
' thumbnail so their pixel coordinates agree.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Sub DRAW_COORDS()
        ' Scaling the file's image to the picture box size keeps every coordinate found here in
        ' the same space that Draw_Auto and the picture box use.
        Dim pbox = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim g = Graphics.FromImage(pbox)
        Dim o As Integer
        Dim thumb_img As Image
        Dim nbit = New Bitmap(nfile)
        thumb_img = nbit.GetThumbnailImage(pbox.Size.Width, pbox.Size.Height, Nothing, Nothing)
        g.DrawImage(thumb_img, 0, 0, pbox.Size.Width, pbox.Size.Height)

        ' These settings go into shared fields that Draw_Auto also reads; 行高 is the sum of two
        ' settings, and 向上 divides that sum by NumericUpDown20 to get how many rows are searched
        ' upward.
        LS = NumericUpDown1.Value
        中隔_标 = NumericUpDown2.Value
        栏宽_标 = NumericUpDown3.Value
        起始y = NumericUpDown4.Value
        缩进 = NumericUpDown7.Value
        行高 = NumericUpDown8.Value + NumericUpDown9.Value
        向上 = (NumericUpDown8.Value + NumericUpDown9.Value) / NumericUpDown20.Value
        向右 = NumericUpDown10.Value
        阈值 = NumericUpDown14.Value
        ' ReDim without Preserve resets every array to zeros, so no column values from an earlier
        ' run carry over.
        ReDim LX(LS - 1), 左下x(LS - 1), 左下y(LS - 1), 斜率(LS - 1), 起始x(LS - 1), 中隔(LS - 1), 栏宽(LS - 1), 误差(LS - 1)

        Dim xr, GAP As Integer
        ' GAP is the width of the scan region between NumericUpDown22 and NumericUpDown23; the
        ' boundary search windows below are percentages of it.
        GAP = NumericUpDown23.Value - NumericUpDown22.Value

        ' In manual mode the columns are evenly spaced and vertical, with no detection. For
        ' example, a start of 50, width 300 and gap 20 put column 2 at 50 + 320*2 = 690.
        If CheckBox_M.CheckState = CheckState.Checked Then
            起始x(0) = NumericUpDown6.Value
            LX(0) = NumericUpDown6.Value
            误差(0) = 0
            斜率(0) = 0
            栏宽(0) = 栏宽_标
            中隔(0) = 中隔_标
            起始y = NumericUpDown5.Value

            For o = 1 To LS - 1
                起始x(o) = 起始x(0) + (栏宽_标 + 中隔_标) * o
                LX(o) = 起始x(o)
                误差(o) = 0
                斜率(o) = 0
                栏宽(o) = 栏宽_标
                中隔(o) = 中隔_标
            Next

        Else

            ' Because of the ReDim above, this always falls back to NumericUpDown6 before the scan
            ' looks for a better start.
            If 起始x(0) = 0 Then
                起始x(0) = NumericUpDown6.Value
            End If
            Dim v, y As Integer
            v = 0
            y = 0
            Dim F As Decimal
            Dim SX As Decimal
            ' The start search covers 30% to 150% of the distance from NumericUpDown22 to
            ' NumericUpDown6. For example, 20 and 120 give columns 50 to 170.
            F = NumericUpDown22.Value + CInt(0.3 * (NumericUpDown6.Value - NumericUpDown22.Value))
            SX = CInt(NumericUpDown22.Value + 1.5 * (NumericUpDown6.Value - NumericUpDown22.Value))

            For w = F To SX
                For y = 起始y - 10 To 起始y + 10
                    Dim wpixel As Color = pbox.GetPixel(w, y)
                    ' CInt widens the first byte so the sum of three bytes does not overflow Byte
                    ' arithmetic; a sum of 0 is pure black.
                    v = CInt(wpixel.R) + wpixel.G + wpixel.B
                    If v = 0 Then
                        起始x(0) = w
                        v = 0
                        ' The first pure black pixel within ±10 rows of 起始y, taken column by
                        ' column from the left, becomes 起始x(0) and ends both loops.
                        GoTo found_start_x
                    End If
                Next

            Next

found_start_x:
            If CheckBox1.CheckState = CheckState.Checked Then MsgBox("起始x0:" & 起始x(0).ToString)

            v = 0

            ' Looks for the first column line within the leftmost 4% of GAP, from 起始y down. A hit
            ' must be darker than 阈值 and pass IsPoint with two different pairs of size arguments.
            For w = 1 + NumericUpDown22.Value To CInt(0.04 * GAP) + NumericUpDown22.Value
                For y = 起始y To (pbox.Height - 1)
                    Dim apixel As Color = pbox.GetPixel(w, y)
                    v = CInt(apixel.R) + apixel.G + apixel.B
                    If v < 阈值 AndAlso IsPoint(pbox, w, y, 缩进, 2) AndAlso IsPoint(pbox, w, y, 2, 2 * 缩进) Then

                        If CheckBox1.CheckState = CheckState.Checked Then MsgBox("x2:" & w.ToString)

                        ' Chooses LX(0) by case: no start yet, a hit more than a quarter of 缩进
                        ' right of the start, a stored LX(0) more than 5 away from the start, or
                        ' else the start itself.
                        If 起始x(0) = 0 Then
                            LX(0) = w
                            起始x(0) = NumericUpDown6.Value
                        ElseIf (w - 起始x(0)) > CInt(缩进 * 1 / 4) Then
                            LX(0) = 起始x(0) - 1
                        ElseIf Math.Abs(LX(0) - 起始x(0)) > 5 Then
                            LX(0) = w
                        Else
                            LX(0) = 起始x(0)
                        End If

                        GoTo found_line_0

                    End If
                Next

                v = 0
            Next

found_line_0:
            If CheckBox1.CheckState = CheckState.Checked Then MsgBox("起始x0:" & 起始x(0).ToString)

            v = 0

            ' A single column needs no boundary search.
            If LS = 1 Then

            Else


                ' Provisional starts for the later columns come from even spacing and are later
                ' compared with the detected LX values.
                For w = 1 To LS - 1
                    起始x(w) = 起始x(0) + (栏宽_标 + 中隔_标) * w
                Next

                Dim GL As Double
                GL = 中隔_标 * 1.5 + NumericUpDown22.Value
                ' Looks in the lower half of the image, up to 1.5 gaps past NumericUpDown22, for
                ' column 0's bottom-left point. A hit more than 0.625 缩进 right of LX(0) is treated
                ' as a vertical line ending at the last row.
                For w = (1 + NumericUpDown22.Value) To (GL)
                    For y = (pbox.Height * (0.5)) To (pbox.Height - 1)
                        Dim bpixel As Color = pbox.GetPixel(w, y)
                        v = CInt(bpixel.R) + bpixel.G + bpixel.B
                        If v < 阈值 AndAlso IsPoint(pbox, w, y, 1, 2 * 缩进) Then

                            If (w - LX(0)) > 缩进 * (0.625) Then
                                左下x(0) = LX(0)
                                左下y(0) = pbox.Height - 1
                            Else
                                左下x(0) = w
                                左下y(0) = y
                            End If
                            GoTo found_bottom_0
                        End If
                    Next

                    v = 0

                Next

found_bottom_0:

                v = 0

                For LN = 2 To LS

                    ' Search ±3% of GAP around the expected boundary, at (LN-1)*CInt(100/LS)
                    ' percent. E.g. LS=3 gives 33, so LN=2 scans 30%–36% of GAP past
                    ' NumericUpDown22. Without a white column there, the gap is taken where the
                    ' evenly spaced columns put it.
                    xr = 起始x(LN - 1) - 中隔_标
                    For w = NumericUpDown22.Value + CInt(GAP * ((LN - 1) * CInt(100 / LS) - 3) / 100) To NumericUpDown22.Value + CInt(GAP * ((LN - 1) * CInt(100 / LS) + 3) / 100)
                        For y = 起始y To (pbox.Height - 1)
                            Dim cpixel As Color = pbox.GetPixel(w, y)
                            v = v + cpixel.R + cpixel.G + cpixel.B
                        Next

                        ' Per-mille brightness of one pixel column: the summed RGB over its
                        ' maximum, rows × 765. For example, 500 rows give a maximum of 382500, and
                        ' v = 381000 gives 996, so the column counts as white gap.
                        If CInt(v / ((pbox.Height - 起始y) * 255 * 3) * 1000) > 995 Then
                            xr = w
                            If CheckBox1.CheckState = CheckState.Checked Then MsgBox("xr:" & xr.ToString)
                            Exit For
                        End If
                        v = 0
                    Next

                    v = 0

                    ' The next column's left edge is the first pixel column from 0.9 gaps past the
                    ' white column xr whose brightness falls below 999 per mille. The search stops
                    ' at the end of the same ±3% window.
                    F = CInt(xr + 中隔_标 * 0.9)
                    SX = NumericUpDown22.Value + CInt(GAP * ((LN - 1) * CInt(100 / LS) + 3) / 100)

                    For w = F To SX
                        For y = 起始y To (pbox.Height - 1)
                            Dim qpixel As Color = pbox.GetPixel(w, y)
                            v = v + qpixel.R + qpixel.G + qpixel.B
                        Next
                        If CInt(v / ((pbox.Height - 起始y) * 255 * 3) * 1000) < 999 Then

                            If CheckBox1.CheckState = CheckState.Checked Then
                                MsgBox("x2问题:" & w.ToString & vbCrLf & "xr问题:" & xr.ToString & vbCrLf & CInt(v / ((pbox.Height - 起始y) * 255 * 3) * 1000).ToString)
                            End If

                            ' An edge more than 缩进 right of the evenly spaced position is rejected
                            ' and the scan jumps 5 pixels ahead. Changing w inside a VB For loop
                            ' carries into the next iteration.
                            If (w - (栏宽_标 + 中隔_标) * (LN - 1) - 起始x(0)) > 缩进 Then
                                w = w + 5
                                If CheckBox1.CheckState = CheckState.Checked Then MsgBox("测试X2：" & w.ToString)

                            Else
                                ' The accepted edge fixes this column's line, and the gap before
                                ' it is measured back to the white column xr.
                                LX(LN - 1) = w
                                中隔(LN - 2) = LX(LN - 1) - xr
                                If CheckBox1.CheckState = CheckState.Checked Then MsgBox("LX" & (LN - 1).ToString & ":" & LX(LN - 1).ToString & (vbCrLf) & "中隔" & (LN - 2).ToString & ":" & 中隔(LN - 2).ToString)


                                GoTo found_line
                            End If
                        End If
                        v = 0
                    Next

found_line:
                    v = 0

                    If CheckBox1.CheckState = CheckState.Checked Then MsgBox("xr:" & xr.ToString)

                    ' The bottom-left search for this column runs from 0.55 to 1.5 gaps past xr
                    ' over the lower half of the image. The brightness below is therefore
                    ' normalised by half the height.
                    GL = xr + 0.55 * 中隔_标
                    For w = GL To xr + 中隔_标 * 1.5
                        For y = pbox.Height * (0.5) To pbox.Height - 1
                            Dim dpixel As Color = pbox.GetPixel(w, y)
                            v = v + dpixel.R + dpixel.G + dpixel.B

                        Next

                        If CInt(v / (pbox.Height * (0.5) * 255 * 3) * 1000) < 995 Then

                            ' Hits closer to xr than 5/8 of a gap are skipped 3 pixels at a time.
                            If w - xr < CInt(中隔_标 * 5 / 8) Then
                                w = w + 3
                            Else
                                左下x(LN - 1) = LX(LN - 1)
                                左下y(LN - 1) = pbox.Height - 1
                                左下x(LN - 1) = w
                                左下y(LN - 1) = y
                                If CheckBox1.CheckState = CheckState.Checked Then MsgBox("左下x(LN-1):" & 左下x(LN - 1).ToString & vbCrLf & "左下y(LN-1):" & 左下y(LN - 1).ToString)

                                GoTo found_bottom

                            End If


                        End If
                        v = 0
                    Next

found_bottom:
                    v = 0

                Next
            End If


            For w = 0 To LS - 1
                ' A line within 3 pixels of its start, or a single column, counts as vertical. For
                ' example, 起始x 110 and LX 100 on a 1000-pixel-high box give 误差 10 and 斜率 0.01.
                ' Otherwise the slope comes from the bottom-left point.
                If (Math.Abs(起始x(w) - LX(w))) < 3 Or LS = 1 Then
                    误差(w) = 0
                    斜率(w) = 0
                ElseIf 起始x(w) > LX(w) Then
                    误差(w) = 起始x(w) - LX(w)
                    斜率(w) = 误差(w) / PictureBox1.Height
                Else
                    误差(w) = 0
                    斜率(w) = (左下x(w) - LX(w)) / 左下y(w)
                End If

                ' Each width is the distance to the next line minus the gap; the last column runs
                ' to the box's right edge.
                If w = LS - 1 Then
                    栏宽(LS - 1) = PictureBox1.Width - LX(LS - 1)
                Else
                    栏宽(w) = LX(w + 1) - LX(w) - 中隔(w)
                End If
            Next

            If CheckBox1.CheckState = CheckState.Checked Then
                For w = 0 To LS - 1
                    MsgBox("栏:" & w.ToString & vbCrLf & "起始x" & 起始x(w).ToString & vbCrLf & "左下x" & 左下x(w).ToString & vbCrLf & "竖线:" & LX(w).ToString & vbCrLf & "栏宽:" & 栏宽(w).ToString & vbCrLf & "中隔:" & 中隔(w).ToString & vbCrLf & "误差:" & 误差(w).ToString & vbCrLf & "斜率:" & 斜率(w).ToString)
                Next
            End If

        End If

        ' All four scratch images are released because nothing from this scan is kept on screen.
        pbox.Dispose()
        g.Dispose()
        nbit.Dispose()
        thumb_img.Dispose()
    End Sub
    ''' <summary>
    ''' Draws markers for columns LN_START to LN_END, using the arrays filled by DRAW_COORDS.
    ''' </summary>
    Sub Draw_Auto(ByVal LN_START As Integer, ByVal LN_END As Integer)

        Try
            ' Exiting here comes before the removal, so any existing markers stay.
            If CheckBox_NoDraw.CheckState = CheckState.Checked Then Exit Sub

            ' Clears markers across every column when a range is drawn, and only for the one
            ' column when start and end match.
            If LN_START <> LN_END Then
                RemoveDrawn(0, 0, LS - 1)
            Else
                RemoveDrawn(0, LN_START, LN_START)
            End If


            Dim NOEND As Decimal
            Dim v As Integer


            阈值 = NumericUpDown14.Value
            Me.Text = "开始画线 " & nfile_noExt
            isPic = True
            ' Scrolls the panel back to the top.
            SplitContainer2.Panel2.VerticalScroll.Value = 0


            Dim IYY As Integer
            Dim LS4 As Integer

            Dim A_BLT As Boolean
            ' This copy is drawn on and then handed to PictureBox1 as its image.
            Dim pbox = New Bitmap(PictureBox1.Width, PictureBox1.Height)
            Dim g = Graphics.FromImage(pbox)
            Dim thumb_img As Image
            Dim nbit = New Bitmap(nfile)
            thumb_img = nbit.GetThumbnailImage(pbox.Size.Width, pbox.Size.Height, Nothing, Nothing)
            g.DrawImage(thumb_img, 0, 0, pbox.Size.Width, pbox.Size.Height)
            Dim unit As Integer '定义单元个数
            For unit = LN_START To LN_END


                Dim LS0 As Integer '定义LS的垂直坐标
                ' Rows are taken every 2 pixels; past_line also moves LS0 on by about a line
                ' height after each hit.
                For LS0 = 起始y To pbox.Height - 1 Step 2

                    Dim LS1 As Integer '定义起始LS的水平座标
                    ' The horizontal window widens by the column's current 误差 to follow a slanted
                    ' line, plus NumericUpDown11 pixels of slack.
                    For LS1 = LX(unit) To LX(unit) + 误差(unit) + NumericUpDown11.Value

                        向右 = NumericUpDown10.Value

                        Dim zpixel As Color = pbox.GetPixel(LS1, LS0)
                        v = CInt(zpixel.R) + zpixel.G + zpixel.B


                        ' A dark pixel that IsPoint accepts marks the start of a text line in this
                        ' column.
                        If v < 阈值 AndAlso IsPoint(pbox, LS1, LS0, 缩进, 2 * 缩进) Then


                            ' Looks upward for a fully blank row, checking 栏宽/向右*0.98 pixels right
                            ' of LS1. For example, width 300 and 向右 3 give 98 pixels.
                            For LS4 = 1 To 向上


                                A_BLT = False

                                For LS3 As Integer = 1 To 栏宽(unit) / 向右 * (0.98)
                                    '对每一行开始搜索
                                    Dim fpixel As Color = pbox.GetPixel(LS1 + LS3, LS0 - LS4)
                                    v = CInt(fpixel.R) + fpixel.G + fpixel.B
                                    If v < 阈值 Then
                                        ' A single dark pixel rejects this row.
                                        GoTo nextLS4
                                    End If
                                Next

                                '延行高与行高和悬空低于多少检查
                                Dim NUM_FF As Integer


                                NUM_FF = 0
                                ' Only when there is more than one line height above, up to
                                ' NumericUpDown19 further rows at or above NumericUpDown17 per
                                ' mille are counted. The count stops at the first darker row.
                                If LS0 - LS4 - 起始y > 行高 Then
                                    For NOEND = 1 To NumericUpDown19.Value
                                        v = 0
                                        For FFF As Integer = 1 To (栏宽(unit) / 向右 * (0.98))
                                            Dim npixel As Color = pbox.GetPixel(LS1 + FFF, LS0 - LS4 - NOEND)
                                            v = v + npixel.R + npixel.G + npixel.B
                                        Next FFF
                                        If CInt(v / (255 * 3 * CInt(栏宽(unit) / 向右 * (0.98))) * 1000) >= NumericUpDown17.Value Then
                                            NUM_FF = NUM_FF + 1
                                        Else
                                            Exit For
                                        End If
                                    Next
                                End If
                                ' Assigning to an Integer rounds to even. For example, LS4 = 1
                                ' with NUM_FF = 3 gives 2.5, which becomes 2.
                                LS4 = LS4 + NUM_FF * (0.5)

                                If TextBox1.Text = "FAN" AndAlso (IsPoint(pbox, LX(unit), (LS0 + 0.5 * 行高), 缩进, 缩进)) Then
                                Else
                                    ' Skipped when TextBox1 holds "FAN" and IsPoint finds a mark
                                    ' on the column line half a line height below.
                                    DrawPB(IYY, "", LX(unit), LS0 - LS4, 栏宽_标, NumericUpDown12.Value)
                                End If

                                IYY = IYY + 1
                                A_BLT = True
                                ' Exit For keeps LS4 at the marker row for the jump at past_line.
                                Exit For
nextLS4:
                            Next LS4
                            ' With no fully blank row, the threshold steps down by 2 from
                            ' NumericUpDown17 to NumericUpDown21. The first row brighter than the
                            ' current threshold is used.
                            If A_BLT = False Then
                                'LS XIYOU1 in numericupdown17 2 less

                                For LS_YOU = NumericUpDown17.Value To NumericUpDown21.Value Step -2
                                    v = 0
                                    For LS4 = 1 To 向上

                                        v = 0
                                        For LS5 As Integer = 1 To 栏宽(unit) / 向右 * (0.98)
                                            '对每一行开始搜索
                                            Dim ypixel As Color = pbox.GetPixel(LS1 + LS5, LS0 - LS4)
                                            v = v + ypixel.R + ypixel.G + ypixel.B
                                        Next


                                        If CInt(v / (255 * 3 * CInt(栏宽(unit) / 向右 * (0.98))) * 1000) > LS_YOU Then

                                            ' With CheckBox2 set and the hit closer than
                                            ' NumericUpDown19 rows, the search continues upward
                                            ' for a row below NumericUpDown21 or more than 50
                                            ' under LS_YOU.
                                            If CheckBox2.CheckState = CheckState.Checked And LS4 < NumericUpDown19.Value Then
                                                For LS6 = LS4 To 向上

                                                    v = 0
                                                    For LS7 As Integer = 1 To 栏宽(unit) / 向右 * (0.98)
                                                        '对每一行开始搜索
                                                        Dim Vpixel As Color = pbox.GetPixel(LS1 + LS7, LS0 - LS6)
                                                        v = v + Vpixel.R + Vpixel.G + Vpixel.B
                                                    Next

                                                    If CInt(v / (255 * 3 * CInt(栏宽(unit) / 向右 * (0.98))) * 1000) < NumericUpDown21.Value Or CInt(v / (255 * 3 * CInt(栏宽(unit) / 向右 * (0.98))) * 1000) + 50 < LS_YOU Then
                                                        ' The marker is placed NumericUpDown19 rows below
                                                        ' the row that was found.
                                                        DrawPB(IYY, "", LX(unit), LS0 - LS6 + NumericUpDown19.Value, 栏宽_标, NumericUpDown12.Value)
                                                        GoTo marker_drawn
                                                    End If
                                                Next LS6
                                            Else

                                                DrawPB(IYY, "", LX(unit), LS0 - LS4, 栏宽_标, NumericUpDown12.Value)

                                            End If
marker_drawn:
                                            ' This is also reached when the LS6 search finds no
                                            ' row, so IYY increases in both cases.
                                            A_BLT = False
                                            IYY = IYY + 1
                                            GoTo past_line
                                        End If
                                    Next LS4
                                Next LS_YOU
                            End If


past_line:
                            ' Moves the row to the marker row plus 行高 × NumericUpDown18. For
                            ' example, LS0 400, LS4 6, 行高 30 and factor 0.8 give 418, and then 420
                            ' after the loop step.
                            LS0 = LS0 - LS4 + 行高 * NumericUpDown18.Value
                            If 起始x(unit) > LX(unit) Then
                                误差(unit) = 斜率(unit) * (pbox.Height - LS0)
                            Else
                                误差(unit) = 斜率(unit) * (LS0)
                            End If

                            ' Leaves the LS1 loop so that only one line is taken per row.
                            GoTo next_row

                        End If

                    Next LS1

next_row:
                Next LS0


            Next


            ' The title shows the picture box's child control count divided by three.
            Me.Text = "已经画好 " & nfile_noExt & " ： " & CInt(PictureBox1.Controls.Count / 3).ToString
            ' The bitmap now belongs to the picture box, so it is not disposed here; the one it
            ' replaces is.
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            ' The scaled image shows the same page the markers were placed on.
            PictureBox1.Image = pbox
            PictureBox1.Refresh()
            g.Dispose()

            nbit.Dispose()
            thumb_img.Dispose()
            SplitContainer2.Panel2.Focus()

        Catch ex As Exception
            ' Any exception ends the drawing with a message box, and the image is not replaced.
            MessageBox.Show(ex.Message)
        End Try


    End Sub


End Class
