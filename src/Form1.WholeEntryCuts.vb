' Cuts dictionary page images into per-entry PNG pieces using each page's .pdic coordinate list,
' and writes a .PWWords index that pairs each piece with its entry text. split_WHOLE_from_PDIC_FOR
' takes a page range from ListBox3 and reads top and bottom overrides from _SpecialPages.txt. It
' then sorts each page's entry points by column and height, derives column edges, and calls
' cloneBitmap_PDIC for each rectangle in reading order; the suffix it passes is the same one
' written into the index line. cloneBitmap_PDIC logs every rectangle, clips out-of-range ones, and
' saves the crop unless three check boxes are all checked. State shared across both methods lives
' on the form: root, LS, 缩比, 栏宽_标, 中隔_标, 行高 and several controls.
Imports System.IO
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '进行PDIC的基于整张页面图的词条整体切图
    Private Sub split_WHOLE_from_PDIC_FOR()
        Dim begin1, end1 As Integer

        ' When both text boxes are filled, ListBox3.FindString gives the first item starting with
        ' each text, or -1 if none; otherwise the single selected item is both ends of the range.
        If TextBox2.Text <> String.Empty AndAlso TextBox3.Text <> String.Empty Then
            begin1 = ListBox3.FindString(TextBox2.Text)
            end1 = ListBox3.FindString(TextBox3.Text)
        Else
            begin1 = ListBox3.SelectedIndex
            end1 = ListBox3.SelectedIndex
        End If

        ' The range is processed only when both ends were found and are in order; otherwise only
        ' the error box below is shown.
        If begin1 <> -1 AndAlso end1 <> -1 AndAlso begin1 <= end1 Then
            Dim sub_reader As IO.TextReader
            Dim aimFile_sub = root & "\QT\" + "_SpecialPages.txt"
            Dim specialline As String()
            sub_reader = File.OpenText(aimFile_sub)
            ' _SpecialPages.txt is read once for the whole range; each line is tab-separated as
            ' page name, top, bottom, and a blank field keeps the default.
            specialline = Split(sub_reader.ReadToEnd, vbCrLf)
            sub_reader.Close()

            '-------------------------------------------------------------------------
            Dim delta_c As Integer

            For delta_c = 0 To end1 - begin1

                Dim selectfileadd As String = ListBox3.Items(begin1 + delta_c)
                Dim bigaddress = root & selectfileadd
                Dim aimfile As String
                ' The coordinate file is the page image path with its extension replaced by .pdic;
                ' a page without one is skipped but still counted in the progress text.
                aimfile = IO.Path.GetDirectoryName(bigaddress) & "\" & IO.Path.GetFileNameWithoutExtension(bigaddress) + ".pdic"
                '--pdic+切图框数据+说明txt------------------------------------------
                'txt文件开始--------------------------------------------------------

                If My.Computer.FileSystem.FileExists(aimfile) Then

                    Dim myfile As IO.StreamWriter
                    Dim pdic_reader As IO.TextReader

                    Dim aimitem() As String

                    '----------------------------------------------------
                    Dim pdic_up As Integer
                    Dim pdic_down As Integer

                    ' Default vertical limits are in unscaled units: the top comes from
                    ' NumericUpDown4 and the bottom is the PictureBox height, and both are
                    ' multiplied by 缩比 wherever a pixel position is needed.
                    pdic_up = NumericUpDown4.Value
                    pdic_down = PictureBox1.Height


                    Dim delta_d As Integer

                    For delta_d = 0 To UBound(specialline)

                        ' Only the first line whose name matches the page applies, because of the
                        ' Exit For.
                        If IO.Path.GetFileNameWithoutExtension(bigaddress) = specialline(delta_d).Split(vbTab)(0) Then
                            If specialline(delta_d).Split(vbTab)(1) <> "" Then
                                pdic_up = specialline(delta_d).Split(vbTab)(1)
                            End If
                            If specialline(delta_d).Split(vbTab)(2) <> "" Then
                                pdic_down = specialline(delta_d).Split(vbTab)(2)
                            End If
                            Exit For
                        End If

                    Next
                    '----------------------------------------------------


                    pdic_reader = File.OpenText(aimfile)
                    ' Each .pdic line is '#'-separated, with the entry text in field 0, the
                    ' horizontal position in field 1 and the vertical position in field 2.
                    aimitem = Split(pdic_reader.ReadToEnd, vbCrLf)
                    pdic_reader.Close()

                    '整理排序 aimfile 的数据
                    Dim delta_0 As Integer

                    ' The loop stops before the last element, taken to be the empty string after
                    ' the file's final CRLF; each record is rewritten with x and y leading as
                    ' 4-digit text and the entry text moved last, e.g. "abc#120#45#..." becomes
                    ' "0120#0045#...#abc".
                    For delta_0 = 0 To UBound(aimitem) - 1

                        aimitem(delta_0) = CInt(aimitem(delta_0).Split("#")(1)).ToString("0000") & "#" & CInt(aimitem(delta_0).Split("#")(2)).ToString("0000") & "#" & aimitem(delta_0).Split("#")(3) & "#" &
                               aimitem(delta_0).Split("#")(4) & "#" & aimitem(delta_0).Split("#")(5) & "#" & aimitem(delta_0).Split("#")(6) & "#" & aimitem(delta_0).Split("#")(7) & "#" & aimitem(delta_0).Split("#")(0)

                    Next

                    ' Thanks to the zero padding, a plain string sort orders records by x and then
                    ' y, i.e. column by column from top to bottom, while coordinates stay under
                    ' 10000; the empty element sorts first, which is why reads below use index
                    ' delta_4 + 1.
                    Array.Sort(aimitem)


                    Dim upbound As Integer
                    upbound = UBound(aimitem)

                    ' upbound equals the record count, so these arrays hold exactly one slot per
                    ' entry and are empty when the page has no entries.
                    Dim dataexcel(upbound - 1) As String
                    Dim levelpdicup(upbound - 1) As Integer

                    Dim pos_down(upbound - 1) As Integer
                    Dim height2(upbound - 1) As Integer

                    Dim templevel As New ArrayList   '暂存 临时容器
                    '------------------------------------------------------------------

                    Dim linelow(LS - 1) As Integer
                    Dim width_1(LS - 1) As Integer


                    Dim delta_4 As Integer
                    For delta_4 = 0 To upbound - 1

                        dataexcel(delta_4) = aimitem(delta_4 + 1).Split("#")(7)
                        levelpdicup(delta_4) = aimitem(delta_4 + 1).Split("#")(0)
                        pos_down(delta_4) = aimitem(delta_4 + 1).Split("#")(1)

                        ' templevel gathers the distinct x values in ascending order; entries in
                        ' one column share a left edge, so each distinct value is treated as a
                        ' column's left.
                        If templevel.Contains(levelpdicup(delta_4)) = False Then
                            templevel.Add(levelpdicup(delta_4))
                        End If

                    Next

                    '分别获取每一栏的最左边
                    If templevel.Count = LS Then 'pdic词条完整 切除上个栏目的最上面
                        ' With exactly one distinct x per column, the sorted values are the column
                        ' lefts directly.
                        Dim delta2 As Integer
                        For delta2 = 0 To LS - 1
                            linelow(delta2) = templevel(delta2)
                        Next
                    Else 'pdic词条不完整 保证本栏图片完整
                        ' Otherwise each x goes to the first column whose scaled right limit
                        ' 栏宽_标*(col+1)*缩比 exceeds it, and the largest x in a column wins; e.g.
                        ' with 栏宽_标=500, 中隔_标=40, NumericUpDown6=30, 缩比=2, an empty column 1 gets
                        ' (540+30)*2 = 1140.
                        Dim delta2 As Integer
                        For delta2 = 0 To templevel.Count - 1
                            Dim delta3 As Integer
                            For delta3 = 0 To LS - 1
                                If templevel(delta2) < CInt(栏宽_标 * (delta3 + 1) * 缩比) Then
                                    linelow(delta3) = templevel(delta2)
                                    Exit For
                                End If
                            Next
                        Next
                        Dim delta3_1 As Integer
                        For delta3_1 = 0 To LS - 1
                            If linelow(delta3_1) = 0 Then
                                linelow(delta3_1) = ((栏宽_标 + 中隔_标) * delta3_1 + NumericUpDown6.Value) * 缩比
                            End If
                        Next
                    End If

                    '获取每一栏的最右边
                    Dim delta4_1 As Integer
                    ' A column reaches the next column's left minus half the scaled gutter, e.g.
                    ' lefts 100 and 600 with 中隔_标*缩比 = 40 give a width of 480; the last column
                    ' runs to the scaled picture width.
                    For delta4_1 = 0 To LS - 1
                        If delta4_1 = LS - 1 Then
                            width_1(LS - 1) = CInt(PictureBox1.Width * 缩比) - linelow(LS - 1)
                        Else
                            width_1(delta4_1) = linelow(delta4_1 + 1) - linelow(delta4_1) - 0.5 * 中隔_标 * 缩比
                        End If

                    Next

                    '以最左边为参考，调整所有点的位置
                    Dim delta7 As Integer

                    ' Every x moves left by half the first column's left and every y moves up by
                    ' NumericUpDown9 scaled, giving each crop a margin; the widths below add the
                    ' same half back, so the right edge stays at left + width_1 - 1.
                    For delta7 = 0 To UBound(dataexcel)
                        levelpdicup(delta7) = levelpdicup(delta7) - (linelow(0) * 0.5)
                        pos_down(delta7) = pos_down(delta7) - (NumericUpDown9.Value * 缩比)
                    Next

                    'txt文件的生成
                    myfile = My.Computer.FileSystem.OpenTextFileWriter(root + "\QT\PWW\" + Path.GetFileNameWithoutExtension(aimfile) + ".PWWords", False, utf8WithoutBom)

                    '-----------------------------------------------
                    If upbound = 0 Then '说明本页没有词条
                        ' With no entries, every column counts as continuation of the previous
                        ' page's last entry; each full strip from the top to the bottom limit
                        ' becomes piece (0-n), labelled _上页末词条_.
                        Dim backworddelta As Integer
                        For backworddelta = 0 To LS - 1
                            cloneBitmap_PDIC(selectfileadd, "_WW_000(0-" & (backworddelta + 1).ToString() + ")",
                                             linelow(backworddelta) - linelow(0) * 0.5,
                                             pdic_up * 缩比,
                                             width_1(backworddelta) + (linelow(0) * 0.5) - 1,
                                             (pdic_down - pdic_up) * 缩比 - 1)
                            ' Index lines read page|number|entry text|png name, where the png name
                            ' is the page name plus the suffix passed to cloneBitmap_PDIC, so it
                            ' matches the file that method saves.
                            myfile.Write(selectfileadd & "|" + backworddelta.ToString("000") + "|_上页末词条_|" & IO.Path.GetFileNameWithoutExtension(aimfile) &
                                         "_WW_000(0-" & (backworddelta + 1).ToString() & ").png" & vbCrLf)
                        Next
                        myfile.Close()
                    Else

                        Dim highestbackword As Integer = 0

                        Dim delta8 As Integer
                        ' highestbackword is the first entry's column: the highest column whose
                        ' scaled left limit 栏宽_标*col*缩比 lies below the shifted x, e.g. limits 0,
                        ' 1000, 2000 and x = 1300 give column 1.
                        For delta8 = LS - 1 To 0 Step -1
                            If levelpdicup(0) > 栏宽_标 * delta8 * 缩比 Then
                                highestbackword = delta8
                                Exit For
                            End If
                        Next

                        Dim backworddelta As Integer
                        ' Columns before the first entry's column hold only text continued from
                        ' the previous page, so each is cut as a full-height strip.
                        For backworddelta = 0 To highestbackword - 1
                            cloneBitmap_PDIC(selectfileadd, "_WW_000(0-" & (backworddelta + 1).ToString() + ")",
                                        linelow(backworddelta) - linelow(0) * 0.5,
                                        pdic_up * 缩比,
                                        width_1(backworddelta) + (linelow(0) * 0.5) - 1,
                                        (pdic_down - pdic_up - 1) * 缩比)

                            myfile.Write(selectfileadd & "|000|_上页末词条_|" & IO.Path.GetFileNameWithoutExtension(aimfile) & "_WW_000(0-" & (backworddelta + 1).ToString() & ").png" & vbCrLf)
                        Next

                        '-----本忙最上面的一个词条仍然小于一行高---考虑一个词条排不完一行的情况----从上一页的最下面选择15-0 按顺序给出
                        If pos_down(0) - pdic_up * 缩比 > 0.6 * 行高 * 缩比 Then
                            ' If the first entry sits more than 0.6 scaled row heights below the
                            ' top limit, the space above it is also continued text; subtracting
                            ' (pdic_up - NumericUpDown9)*缩比 undoes the margin shift, so this piece
                            ' ends at the entry's original y.
                            cloneBitmap_PDIC(selectfileadd, "_WW_000(0-" & (highestbackword + 1).ToString() + ")",
                                 levelpdicup(0),
                                 pdic_up * 缩比,
                                 width_1(highestbackword) + (linelow(0) * 0.5) - 1,
                                 pos_down(0) - (pdic_up - NumericUpDown9.Value) * 缩比)
                            myfile.Write(selectfileadd & "|000|_上页末词条_|" & IO.Path.GetFileNameWithoutExtension(aimfile) & "_WW_000(0-" & (highestbackword + 1).ToString() & ").png" & vbCrLf)
                        End If

                        Dim deltabig As Integer
                        For deltabig = 0 To upbound - 1
                            If deltabig = upbound - 1 Then
                                ' The page's last entry runs to the scaled bottom limit.
                                height2(upbound - 1) = pdic_down * 缩比 - pos_down(upbound - 1)
                            Else
                                Dim belowbackword As Integer = 0
                                Dim local_maxindex As Integer = 0



                                Dim delta2 As Integer
                                For delta2 = LS - 1 To 0 Step -1
                                    ' Both column numbers use the same threshold test as
                                    ' highestbackword: local_maxindex is the next entry's column
                                    ' and belowbackword is this entry's column.
                                    If levelpdicup(deltabig + 1) > 栏宽_标 * (delta2) * 缩比 Then
                                        local_maxindex = delta2
                                        Exit For
                                    End If
                                Next

                                Dim delta21 As Integer
                                For delta21 = LS - 1 To 0 Step -1
                                    If levelpdicup(deltabig) > 栏宽_标 * (delta21) * 缩比 Then
                                        belowbackword = delta21
                                        Exit For
                                    End If
                                Next

                                ' Whole columns between this entry's column and the next entry's
                                ' column hold only this entry. For example, with this entry in
                                ' column 0 and the next in column 3, columns 1 and 2 are written
                                ' as (2) and (3), and the top of column 3 as (4); from column 1 to
                                ' column 4 the numbers are the same.
                                If local_maxindex - belowbackword > 1 Then
                                    For lk2 = belowbackword To local_maxindex - 2

                                        cloneBitmap_PDIC(selectfileadd, "_WW_" & deltabig.ToString("000") & "(" & (lk2 - belowbackword + 2).ToString() & ")",
                                                linelow(lk2 + 1) - linelow(0) * 0.5,
                                                pdic_up * 缩比,
                                                width_1(lk2 + 1) + (linelow(0) * 0.5) - 1,
                                                 (pdic_down - pdic_up - 1) * 缩比)
                                        myfile.Write(selectfileadd & "|" + deltabig.ToString("000") & "|" & dataexcel(deltabig) & "|" & IO.Path.GetFileNameWithoutExtension(aimfile) & "_WW_" + deltabig.ToString("000") & "(" & (lk2 - belowbackword + 2).ToString() & ").png" & vbCrLf)
                                    Next
                                End If

                                ' A different x means the next entry starts in another column, so
                                ' this entry runs to the bottom of its own column.
                                If levelpdicup(deltabig) <> levelpdicup(deltabig + 1) Then
                                    height2(deltabig) = pdic_down * 缩比 - pos_down(deltabig)
                                    ' If the next entry starts well below its column top, the
                                    ' space above it still belongs to this entry and becomes the
                                    ' last numbered piece, local_maxindex - belowbackword + 1;
                                    ' e.g. columns 0 and 3 give piece (4).
                                    If pos_down(deltabig + 1) - pdic_up * 缩比 > 0.6 * 行高 * 缩比 Then   '----词条跨栏---------

                                        Dim 暂存数 As Integer
                                        Dim delta123 As Integer
                                        For delta123 = 0 To LS - 1
                                            ' 暂存数 is the width of the column holding the next
                                            ' entry's x: the last column when x is at or past its
                                            ' left, or else the first column whose following
                                            ' column's left exceeds x.
                                            If levelpdicup(deltabig + 1) >= linelow(LS - 1) Then
                                                暂存数 = width_1(LS - 1)
                                                Exit For
                                            End If

                                            If levelpdicup(deltabig + 1) < linelow(delta123 + 1) Then
                                                暂存数 = width_1(delta123)
                                                Exit For
                                            End If
                                        Next

                                        cloneBitmap_PDIC(selectfileadd, "_WW_" & deltabig.ToString("000") & "(" & (local_maxindex - belowbackword + 1).ToString() & ")",
                                                levelpdicup(deltabig + 1),
                                                pdic_up * 缩比,
                                                暂存数 + (linelow(0) * 0.5) - 1,
                                                 pos_down(deltabig + 1) - (pdic_up - NumericUpDown9.Value) * 缩比)
                                        myfile.Write(selectfileadd & "|" + deltabig.ToString("000") & "|" & dataexcel(deltabig) & "|" & IO.Path.GetFileNameWithoutExtension(aimfile) & "_WW_" + deltabig.ToString("000") & "(" & (local_maxindex - belowbackword + 1).ToString() & ").png" & vbCrLf)
                                    End If

                                Else '----普通 不跨栏------

                                    ' Within one column the entry ends where the next begins;
                                    ' adding the margin back makes the crop reach the next
                                    ' original y, e.g. original y values 420 and 540 with a margin
                                    ' of 20 give a crop from 400 with height 140.
                                    height2(deltabig) = pos_down(deltabig + 1) - pos_down(deltabig) + (NumericUpDown9.Value * 缩比)
                                End If


                            End If

                            '------------------------------------------------
                            Dim 暂存数2 As Integer

                            Dim delta1243 As Integer
                            For delta1243 = 0 To LS - 1
                                If levelpdicup(deltabig) >= linelow(LS - 1) Then
                                    暂存数2 = width_1(LS - 1)
                                    Exit For
                                End If

                                If levelpdicup(deltabig) < linelow(delta1243 + 1) Then
                                    暂存数2 = width_1(delta1243)
                                    Exit For
                                End If
                            Next

                            ' Piece (1) is cut for every entry from its shifted point, using its
                            ' column width and height2, each reduced by one pixel.
                            cloneBitmap_PDIC(selectfileadd, "_WW_" & deltabig.ToString("000") & "(1)",
                                    levelpdicup(deltabig),
                                    pos_down(deltabig),
                                    暂存数2 + (linelow(0) * 0.5) - 1,
                                     height2(deltabig) - 1)
                            myfile.Write(selectfileadd & "|" + deltabig.ToString("000") & "|" & dataexcel(deltabig) & "|" & IO.Path.GetFileNameWithoutExtension(aimfile) &
                                         "_WW_" + deltabig.ToString("000") & "(1).png" & vbCrLf)
                            ' Per-entry progress appears in the title only when CheckBox_NoShow is
                            ' unchecked; the per-page text after the page is always written.
                            If CheckBox_NoShow.CheckState = CheckState.Unchecked Then
                                Me.Text = (deltabig + 1).ToString() + " / " & upbound.ToString() & " | " & selectfileadd & "|" + deltabig.ToString("000") & "|" & dataexcel(deltabig) & "|" & IO.Path.GetFileNameWithoutExtension(aimfile) & "_WW_" + deltabig.ToString("000") & "(1).png"
                            End If

                        Next

                        '-----------本页最下面的一行 有些行高度不够 仍然有超出本页的词条---需要提取下一页的内容----请在PWW文本文件中标记 000 并不判定图片在本页是否是完整的一行
                        Dim lowestbackword As Integer = 0
                        Dim delta5 As Integer
                        For delta5 = LS - 1 To 0 Step -1
                            ' lowestbackword is the last entry's column; no entry starts in the
                            ' columns to its right, so they continue that entry to the bottom and
                            ' are numbered from (2) upward.
                            If levelpdicup(upbound - 1) > CInt(栏宽_标 * delta5 * 缩比) Then
                                lowestbackword = delta5
                                Exit For
                            End If
                        Next
                        For samerange = lowestbackword + 1 To LS - 1
                            cloneBitmap_PDIC(selectfileadd, "_WW_" & (upbound - 1).ToString("000") & "(" & (samerange - lowestbackword + 1).ToString() + ")",
                                     linelow(samerange) - linelow(0) * 0.5,
                                     pdic_up * 缩比,
                                     width_1(samerange) + (linelow(0) * 0.5) - 1,
                                     (pdic_down - pdic_up - 1) * 缩比)
                            myfile.Write(selectfileadd & "|" & (upbound - 1).ToString("000") & "|" & dataexcel(upbound - 1) & "|" & IO.Path.GetFileNameWithoutExtension(aimfile) & "_WW_" & (upbound - 1).ToString("000") & "(" & (samerange - lowestbackword + 1).ToString() + ").png" & vbCrLf)
                        Next
                        ' The writer was opened with append False, so rerunning a page replaces
                        ' its .PWWords; each branch closes it.
                        myfile.Close()
                    End If

                End If

                ' Per-page progress, overwritten by the completion message once the whole range is
                ' done.
                Me.Text = (delta_c + 1).ToString & " / " & (end1 - begin1 + 1).ToString()
            Next

            Me.Text = "所选页面的词条整体切图导出完成!"
        Else
            MessageBox.Show("错误!请检查输入的页面文件名!")
        End If


    End Sub


    ''' <summary>
    ''' Crops one rectangle from the image at root &amp; picname and saves it as the page name plus
    ''' suffix i, such as "_WW_003(1)", in PNG format under QT\PWW.
    ''' </summary>
    Private Sub cloneBitmap_PDIC(ByVal picname As String, ByVal i As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)

        ' The bounds are taken as the PictureBox size times 缩比. An out-of-range rectangle is
        ' listed in _file_err.txt and clipped to the right and bottom edges, as cloneBitmap does.
        If x > CInt(PictureBox1.Width * 缩比) Or y > CInt(PictureBox1.Height * 缩比) Or x + w > CInt(PictureBox1.Width * 缩比) Or y + h > CInt(PictureBox1.Height * 缩比) Then
            ' Only width and height are reduced, to the distance left to the scaled edge; e.g. a
            ' scaled width of 2000 with x = 1800 and w = 300 gives w = 200.
            w = Math.Min(w, CInt(PictureBox1.Width * 缩比) - x)
            h = Math.Min(h, CInt(PictureBox1.Height * 缩比) - y)
            Dim streamwrite = My.Computer.FileSystem.OpenTextFileWriter(root & "\QT\_file_err.txt", True, utf8WithoutBom)
            streamwrite.Write(Path.GetFileNameWithoutExtension(root & picname) + i + ".png" & vbCrLf)
            streamwrite.Close()
        End If

        ' Every requested crop, clipped or not, is appended to _file_log.txt as page, png name, x,
        ' y, w, h separated by tabs; this happens before the skip check, so the log lists crops
        ' even when no PNG is written.
        Dim logwrite = My.Computer.FileSystem.OpenTextFileWriter(root & "\QT\_file_log.txt", True, utf8WithoutBom)
        logwrite.Write(picname & vbTab & Path.GetFileNameWithoutExtension(root & picname) + i + ".png" + vbTab + x.ToString() + vbTab + y.ToString() + vbTab + w.ToString() + vbTab + h.ToString() + vbCrLf)
        logwrite.Close()

        ' With CheckBox4, CheckBox_NoDraw and CheckBox_NoShow all checked, the method returns
        ' after logging, without loading or saving any image.
        If CheckBox4.CheckState = CheckState.Checked AndAlso CheckBox_NoDraw.CheckState = CheckState.Checked AndAlso CheckBox_NoShow.CheckState = CheckState.Checked Then
            Exit Sub
        End If

        Dim new_rect As New System.Drawing.Rectangle(x, y, w, h)
        ' The page image is loaded again for each crop and disposed afterwards; white is made
        ' transparent before cloning, and the clone uses the pixel format read after that step.
        Dim newbitmap As New System.Drawing.Bitmap(root & picname)
        newbitmap.MakeTransparent(Color.White)
        Dim format As System.Drawing.Imaging.PixelFormat
        format = newbitmap.PixelFormat
        Dim cloned As System.Drawing.Bitmap
        cloned = newbitmap.Clone(new_rect, format)
        cloned.Save(Path.GetFullPath(root & "\QT\PWW\" & Path.GetFileNameWithoutExtension(root & picname) + i + ".png"), System.Drawing.Imaging.ImageFormat.Png)
        cloned.Dispose()
        newbitmap.Dispose()


    End Sub

    ''' <summary>
    ''' Closes the Form2 default instance, reloads root &amp; "wordslist.txt" into wordslist through
    ''' Readlines, then shows Form2 again, so it reopens only after the list has been refreshed.
    ''' </summary>
    Public Sub 重载校对ToolStripMenuItem_Click() Handles 重载校对ToolStripMenuItem.Click
        Form2.Close()

        Dim p2 = root & "wordslist.txt"

        Readlines(p2, wordslist)
        Form2.Show()
    End Sub
End Class
