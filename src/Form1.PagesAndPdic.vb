' Loads a page image into PictureBox1, scaled to the panel width, and restores or draws its word
' markers. It also saves those markers to a .pdic file and cuts the page into one image per
' dictionary entry, listed in a .PWWords index. The shared scale 缩比 (source pixels per display
' pixel) links these steps: markers live in display pixels, while the .pdic file and the cut
' coordinates are in source pixels. Each word is counted as three child controls of PictureBox1,
' so the word count is taken as the control count divided by three. Selecting an item in ListBox3
' sets nfile_noExt, 缩比 and the markers that saving and cutting then read.
Option Explicit On
Imports System.IO
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cuts each entry's image, from its word down to the next word or the column end, with
    ''' spill-over to later columns. Columns before the first word and after the last are cut as
    ''' continuations of neighbouring entries.
    ''' </summary>
    Private Sub Split_Whole()
        Dim n_sum, i As Integer
        n_sum = PictureBox1.Controls.Count / 3

        Dim PPW(n_sum - 1) As String, PX(n_sum - 1) As Integer, PY(n_sum - 1) As Integer, H(n_sum - 1) As Integer

        ' Ordering by X then Y groups words column by column, top to bottom; the main loop relies
        ' on words of one column sharing an X and sitting next to each other.
        Dim B_Source = From pp As TextBox In PictureBox1.Controls.OfType(Of TextBox) Order By pp.Location.X, pp.Location.Y

        Dim iii As Integer = 0
        For Each pp In B_Source
            Dim P As System.Drawing.Point = pp.Location
            PPW(iii) = pp.Text
            ' Display positions become source pixels: the spin-box offsets and half of LX(0) are
            ' applied before multiplying by 缩比, and Fix drops the fraction.
            PX(iii) = Fix(((P.X - NumericUpDown3.Value * 0.66) - LX(0) * 0.5 + NumericUpDown22.Value) * 缩比)
            PY(iii) = Fix((P.Y - NumericUpDown9.Value) * 缩比)
            iii += 1
        Next

        ' ----------------------

        Dim FILEPATHS As String = root & "\QT\_SpecialPages.txt"
        Dim tr As TextReader = File.OpenText(FILEPATHS)
        ' Each line of _SpecialPages.txt is page name, start line and end line split by tabs; for
        ' a matching page, a non-empty field overrides the spin-box default.
        Dim RSP() As String = Split(tr.ReadToEnd(), vbCrLf)
        tr.Close()
        Dim LN_START0 As Integer = NumericUpDown4.Value
        Dim LN_END0 As Integer = NumericUpDown5.Value
        For i = 0 To UBound(RSP)
            If nfile_noExt = RSP(i).Split(vbTab)(0) Then
                If RSP(i).Split(vbTab)(1) <> "" Then LN_START0 = RSP(i).Split(vbTab)(1)
                If RSP(i).Split(vbTab)(2) <> "" Then LN_END0 = RSP(i).Split(vbTab)(2)
                Exit For
            End If
        Next

        ' The index is overwritten each run, and every cut image adds one line: page|entry
        ' number|word|image file.
        Dim ftd As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(root & "\QT\PWW\" & nfile_noExt & ".PWWords", False, utf8WithoutBom)

        ' ---- 整体切图 ----

        If n_sum = 0 Then
            ' With no words on the page, every column is cut whole and credited to the previous
            ' page's last entry (_上页末词条_).
            For i1 As Integer = 0 To LS - 1
                ' When CheckBox0 is checked a column ends at LN_END0, otherwise at the picture's
                ' bottom; the same choice recurs in every cut below.
                If Me.CheckBox0.CheckState = CheckState.Checked Then
                    cloneBitmap(1, "_WW_000(0-" & (i1 + 1).ToString & ")", ((LX(i1) - LX(0) * 0.5) * 缩比), LN_START0 * 缩比, ((栏宽(i1) + LX(0) * 0.5) * 缩比) - 1, (LN_END0 - LN_START0 - 1) * 缩比)
                Else
                    cloneBitmap(1, "_WW_000(0-" & (i1 + 1).ToString & ")", ((LX(i1) - LX(0) * 0.5) * 缩比), LN_START0 * 缩比, ((栏宽(i1) + LX(0) * 0.5) * 缩比) - 1, (PictureBox1.Height - LN_START0 - 1) * 缩比)
                End If
                ftd.Write(nfile_noExt & "|" & i1.ToString("000") & "|_上页末词条_|" & nfile_noExt & "_WW_000(0-" & (i1 + 1).ToString & ").png" & vbCrLf)
                Me.Text = "导出单词整体切图中..." & (i1 + 1).ToString & "/" & LS.ToString
            Next
            Me.Text = "导出单词整体切图完成!"
            ftd.Close()
            ' Returning here skips the per-word cuts, which would index the empty arrays.
            Exit Sub
        End If
        ' ---- no 整体切图 -----

        Dim N_OverPage As Integer = 0
        ' Finds the first word's column, for example with 栏宽_标 400, 缩比 1.5, LS 3 and PX(0) 700:
        ' 700 > 1200 fails, 700 > 600 holds, so N_OverPage = 1.
        For i2 As Integer = LS - 1 To 0 Step -1
            If PX(0) > (栏宽_标 * i2) * 缩比 Then
                N_OverPage = i2
                Exit For
            End If
        Next

        ' ---------------
        For i2c As Integer = 0 To N_OverPage - 1
            ' Columns left of the first word's column belong wholly to the previous page's last
            ' entry and are numbered (0-1), (0-2) and so on.
            If Me.CheckBox0.CheckState = CheckState.Checked Then
                cloneBitmap(1, "_WW_000(0-" & (i2c + 1).ToString & ")", ((LX(i2c) - LX(0) * 0.5) * 缩比), LN_START0 * 缩比, ((栏宽(i2c) + LX(0) * 0.5) * 缩比) - 1, (LN_END0 - LN_START0 - 1) * 缩比)
            Else
                cloneBitmap(1, "_WW_000(0-" & (i2c + 1).ToString & ")", ((LX(i2c) - LX(0) * 0.5) * 缩比), LN_START0 * 缩比, ((栏宽(i2c) + LX(0) * 0.5) * 缩比) - 1, (PictureBox1.Height - LN_START0 - 1) * 缩比)
            End If
            ftd.Write(nfile_noExt & "|000|_上页末词条_|" & nfile_noExt & "_WW_000(0-" & (i2c + 1).ToString & ").png" & vbCrLf)
            Me.Text = nfile_noExt & "|000|_上页末词条_|" & nfile_noExt & "_WW_000(0-" & (i2c + 1).ToString & ").png" & vbCrLf
        Next

        ' Text above the first word in its column counts as the previous entry's tail, but only
        ' when more than one line height of it lies below the column top.
        If PY(0) - LN_START0 * 缩比 > 行高 * 缩比 Then
            cloneBitmap(1, "_WW_000(0-" & (N_OverPage + 1).ToString & ")", PX(0), LN_START0 * 缩比, (栏宽(N_OverPage) + LX(0) * 0.5) * 缩比 - 1, PY(0) - (LN_START0 - NumericUpDown9.Value) * 缩比)
            ftd.Write(nfile_noExt & "|000|_上页末词条_|" & nfile_noExt & "_WW_000(0-" & (N_OverPage + 1).ToString & ").png" & vbCrLf)
            Me.Text = nfile_noExt & "|000|_上页末词条_|" & nfile_noExt & "_WW_000(0-" & (N_OverPage + 1).ToString & ").png" & vbCrLf
        End If


        ' H(i) is the cut height: down to the next word in the same column, or else to the
        ' column's end.
        For i = 0 To n_sum - 1
            If i = n_sum - 1 Then
                If Me.CheckBox0.CheckState = CheckState.Checked Then
                    H(n_sum - 1) = LN_END0 * 缩比 - PY(n_sum - 1)
                Else
                    H(n_sum - 1) = PictureBox1.Height * 缩比 - PY(n_sum - 1)
                End If
            ElseIf PX(i) <> PX(i + 1) Then
                If Me.CheckBox0.CheckState = CheckState.Checked Then
                    H(i) = LN_END0 * 缩比 - PY(i)
                Else
                    H(i) = PictureBox1.Height * 缩比 - PY(i)
                End If

                ' When the next word opens a new column more than one line below its top, the
                ' stretch above it continues the current entry and is saved as its (2) image.
                If PY(i + 1) - LN_START0 * 缩比 > 行高 * 缩比 Then
                    ' Column_W is read right after Find_Column for the column at this x.
                    Find_Column(PX(i + 1))
                    cloneBitmap(1, "_WW_" & i.ToString("000") & "(2)", PX(i + 1), LN_START0 * 缩比, (Column_W + LX(0) * 0.5) * 缩比 - 1, PY(i + 1) - (LN_START0 - NumericUpDown9.Value) * 缩比)
                    ftd.Write(nfile_noExt & "|" & i.ToString("000") & "|" & PPW(i) & "|" & nfile_noExt & "_WW_" & i.ToString("000") & "(2).png" & vbCrLf)
                    Me.Text = nfile_noExt & "|" & i.ToString("000") & "|" & PPW(i) & "|" & nfile_noExt & "_WW_" & i.ToString("000") & "(2).png" & vbCrLf
                End If
            Else
                ' Same column: for example, PY 300 and 420 give a height of 120.
                H(i) = PY(i + 1) - PY(i)
            End If
            Me.Text = nfile_noExt & "|" & i.ToString("000") & "|" & PPW(i) & "|" & nfile_noExt & "_WW_" & i.ToString("000") & "(1).png" & vbCrLf
            Find_Column(PX(i))
            ' The -1 on the height makes the cut stop one pixel above the next word's top.
            cloneBitmap(1, "_WW_" & i.ToString("000") & "(1)", PX(i), PY(i), (Column_W + LX(0) * 0.5) * 缩比 - 1, H(i) - 1)
            ftd.Write(nfile_noExt & "|" & i.ToString("000") & "|" & PPW(i) & "|" & nfile_noExt & "_WW_" & i.ToString("000") & "(1).png" & vbCrLf)
            Me.Text = "导出单词整体切图中..." & (i + 1).ToString & "/" & n_sum.ToString
        Next

        ' ---- no 整体切图 -----
        Dim N_ENDoverPage As Integer = 0
        ' Finds the last word's column the same way; every column to its right is cut whole as
        ' that word's continuation. With LS 3 and the last word in column 0, columns 1 and 2
        ' become (2) and (3).
        For i2 As Integer = LS - 1 To 0 Step -1
            If PX(n_sum - 1) > 栏宽_标 * i2 * 缩比 Then
                N_ENDoverPage = i2
                Exit For
            End If
        Next


        For i2b As Integer = N_ENDoverPage + 1 To LS - 1
            If Me.CheckBox0.CheckState = CheckState.Checked Then
                cloneBitmap(1, "_WW_" & (n_sum - 1).ToString("000") & "(" & (i2b - N_ENDoverPage + 1).ToString & ")", ((LX(i2b) - LX(0) * 0.5) * 缩比), LN_START0 * 缩比, ((栏宽(i2b) + LX(0) * 0.5) * 缩比) - 1, (LN_END0 - LN_START0 - 1) * 缩比)
            Else
                cloneBitmap(1, "_WW_" & (n_sum - 1).ToString("000") & "(" & (i2b - N_ENDoverPage + 1).ToString & ")", ((LX(i2b) - LX(0) * 0.5) * 缩比), LN_START0 * 缩比, ((栏宽(i2b) + LX(0) * 0.5) * 缩比) - 1, (PictureBox1.Height - LN_START0 - 1) * 缩比)
            End If
            ftd.Write(nfile_noExt & "|" & (n_sum - 1).ToString("000") & "|" & PPW(n_sum - 1) & "|" & nfile_noExt & "_WW_" & (n_sum - 1).ToString("000") & "(" & (i2b - N_ENDoverPage + 1).ToString & ").png" & vbCrLf)
        Next
        ftd.Close()
        Me.Text = "导出完成!"
    End Sub

    ''' <summary>
    ''' Clears Polygons and word markers. op_N 0 removes TextBoxes, PictureBoxes and Labels, op_N 1
    ''' only empties the TextBox texts, and op_N 2 leaves the controls as they are.
    ''' </summary>
    Private Sub RemoveDrawn(op_N As Integer, LN_START As Integer, LN_END As Integer)
        ' **************************
        ' op_N: 0-重新切图  1-重新取坐标 2-重新逐个取
        ' DELETE DRAWN Rectangles
        Polygons.Clear()
        ' The whole-page branch runs when LN_END is 0 or the two column numbers differ, so
        ' RemoveDrawn(0, 0, LS - 1) still clears everything with a single column, where LS - 1 is
        ' 0. Equal nonzero numbers select column LN_START alone.
        If LN_END = 0 Or LN_START <> LN_END Then
            If op_N = 0 Then
                ' The loops run backwards because RemoveAt shifts later indices down; a forward
                ' loop would skip the control after each removed one.
                For i As Integer = PictureBox1.Controls.Count - 1 To 0 Step -1
                    If TypeOf PictureBox1.Controls(i) Is TextBox Then
                        PictureBox1.Controls.RemoveAt(i)
                    End If
                Next

                For i As Integer = PictureBox1.Controls.Count - 1 To 0 Step -1
                    If TypeOf PictureBox1.Controls(i) Is PictureBox Then
                        PictureBox1.Controls.RemoveAt(i)
                    End If
                Next

                For i As Integer = PictureBox1.Controls.Count - 1 To 0 Step -1
                    If TypeOf PictureBox1.Controls(i) Is Label Then
                        PictureBox1.Controls.RemoveAt(i)
                    End If
                Next
            ElseIf op_N = 1 Then
                For i As Integer = PictureBox1.Controls.Count - 1 To 0 Step -1
                    If TypeOf PictureBox1.Controls(i) Is TextBox Then
                        PictureBox1.Controls(i).Text = ""
                    End If
                Next
            End If
        Else
            ' --------------
            For i As Integer = PictureBox1.Controls.Count - 1 To 0 Step -1
                If TypeOf PictureBox1.Controls(i) Is TextBox Then
                    ' Only markers within 0.7 of a standard column width of the line LX(LN_START)
                    ' are removed: TextBoxes to its right and PictureBoxes on either side.
                    If PictureBox1.Controls(i).Location.X - LX(LN_START) > 0 AndAlso PictureBox1.Controls(i).Location.X - LX(LN_START) < 0.7 * 栏宽_标 Then PictureBox1.Controls.RemoveAt(i)
                End If
            Next

            For i As Integer = PictureBox1.Controls.Count - 1 To 0 Step -1
                If TypeOf PictureBox1.Controls(i) Is PictureBox Then
                    Dim Q As System.Drawing.Point = PictureBox1.Controls(i).Location
                    If Math.Abs(Q.X - LX(LN_START)) < 0.7 * 栏宽_标 Then PictureBox1.Controls.RemoveAt(i)
                End If
            Next
        End If
        ' --------------
    End Sub

    ''' <summary>
    ''' Loads the chosen page in this order: clear old markers, scroll to the top, check that it is
    ''' an image, scale it, then restore saved words or draw fresh column lines.
    ''' </summary>
    Private Sub ListBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox3.SelectedIndexChanged
        Try
            RemoveDrawn(0, 0, LS - 1)

            SplitContainer2.Panel2.VerticalScroll.Value = 0

            Dim nfile0 As String = ListBox3.SelectedItem.trim
            nfile = root & nfile0
            nfile_noExt = Replace(Path.GetFileNameWithoutExtension(nfile), root, "")

            now_file = root & nfile0

            If Not IsValidImage(now_file) Then
                MsgBox("非图片")
                Exit Sub
            End If

            Dim img0 As Bitmap = New Bitmap(nfile)
            ' For example, a 2000-pixel-wide image in a 1020-pixel panel gives 缩比 = 2000 / 1000 =
            ' 2 and is shown at half size; narrower images stay at 1.0.
            If img0.Width < SplitContainer2.Panel2.Width - 20 Then
                缩比 = 1.0
            Else
                缩比 = img0.Width / (SplitContainer2.Panel2.Width - 20)
            End If
            Dim img1 As Bitmap = ResizingBitmap(1 / 缩比, img0)
            ' The original is disposed once the scaled copy exists, so the Bitmap no longer holds
            ' the file.
            img0.Dispose()
            PictureBox1.Image = img1


            Me.Text = nfile
            isPic = True

            OpenTetIfExist(now_file)

            ' OpenTetIfExist already draws the coordinates when a .pdic exists, so they are drawn
            ' here only when it doesn't.
            If Not pdicExists Then DRAW_COORDS()
            NoVisibility()


        Catch ex As Exception
            ' Any error while loading is shown in a message box rather than ending the program.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the words of the page's .pdic back at their places (the file holds source pixels),
    ''' with each column line moved to the one its words were saved under.
    ''' </summary>
    Private Sub OpenTetIfExist(ByVal f As String)
        ' The .pdic lies in root and is named after the page; pdicExists tells the caller whether
        ' the coordinates were already drawn.
        Dim pdic As String = root & nfile_noExt & ".pdic"
        pdicExists = File.Exists(pdic)
        If Not pdicExists Then Exit Sub
        DRAW_COORDS()
        Dim lines As New List(Of String)
        Readlines(pdic, lines)
        For i As Integer = 0 To lines.Count - 1
            Dim a() As String = lines(i).Split("#"c)
            ' Lines with fewer than three #-fields, blank ones included, are skipped.
            If a.Length < 3 Then Continue For
            ' Ceiling undoes the Fix of Save_Pdic, so saving again gives the same numbers.
            Dim x As Integer = Math.Ceiling(a(1) / 缩比 - 0.001)
            ' For example, with 缩比 1.5 a display x of 1001 was saved as Fix(1501.5) = 1501.
            ' Reading it back gives 1000.667, which rounds up to 1001 again.
            Dim y As Integer = Math.Ceiling(a(2) / 缩比 - 0.001)
            ' The column of a word follows 栏宽_标, as in the whole-entry cuts.
            Dim c As Integer = 0
            ' c is the last column j whose edge 栏宽_标 * j lies left of x: with 栏宽_标 400, x 900 and
            ' LS 3, both 900 > 400 and 900 > 800 hold, so c = 2.
            For j As Integer = 1 To LS - 1
                If x > 栏宽_标 * j Then c = j
            Next
            LX(c) = x
            DrawPB(i, a(0), x, y, 栏宽_标, NumericUpDown12.Value)
        Next
    End Sub

    Private Sub 另存ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 另存ToolStripMenuItem.Click
        ' CheckBox_illustration picks the format: word positions go to .pdic, otherwise Save_PPP
        ' runs.
        If CheckBox_illustration.CheckState = CheckState.Unchecked Then
            Save_Pdic()
        Else
            Save_PPP()
        End If
    End Sub

    ''' <summary>
    ''' Writes one line per word marker to the page's .pdic, sorted by column and then height, in
    ''' the layout that OpenTetIfExist reads back.
    ''' </summary>
    Public Sub Save_Pdic()
        Try
            Dim w As Integer = PictureBox1.Width
            ' ------------
            Dim LI As String = ListBox3.Items(ListBox3.SelectedIndex)
            Dim fileName0 As String = Path.GetFileNameWithoutExtension(root & LI)
            ' ------------
            Dim FP As String
            ' FP and FN name the neighbouring pages in ListBox3, with @ marking that there is no
            ' page before the first or after the last.
            If ListBox3.SelectedIndex = 0 Then
                FP = "@"
            Else
                Dim LI_p As String = ListBox3.Items(ListBox3.SelectedIndex - 1)
                FP = Path.GetFileNameWithoutExtension(root & LI_p)
            End If

            Dim FN As String
            If ListBox3.SelectedIndex = ListBox3.Items.Count - 1 Then
                FN = "@"
            Else
                Dim LI_n As String = ListBox3.Items(ListBox3.SelectedIndex + 1)
                FN = Path.GetFileNameWithoutExtension(root & LI_n)
            End If
            ' ------------
            Dim ftd As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(root & nfile_noExt & ".pdic", False, utf8WithoutBom)

            Dim i As Integer = 0
            ' One slot is made per three controls, matching one TextBox per word.
            Dim S(PictureBox1.Controls.Count / 3 - 1) As String
            For j As Integer = PictureBox1.Controls.Count - 1 To 0 Step -1
                If TypeOf PictureBox1.Controls(j) Is TextBox Then
                    Find_Column(PictureBox1.Controls(j).Location.X)
                    ' With CheckBox4 checked the words are blanked on screen before saving, so
                    ' only their positions are kept.
                    If Me.CheckBox4.CheckState = CheckState.Checked Then PictureBox1.Controls(j).Text = ""
                    ' The fields are x and y in source pixels padded to five digits, then x and y
                    ' as percentages of the display width, then page, previous page, next page and
                    ' text. For example, Column_X 668 with 缩比 1.5 and width 1000 gives 01002 and
                    ' 66.8.
                    S(i) = Fix(Column_X * 缩比).ToString("00000") & "#" & Fix(PictureBox1.Controls(j).Location.Y * 缩比).ToString("00000") & "#" & (Fix(Column_X / w * 10000) / 100).ToString & "#" & (Fix(PictureBox1.Controls(j).Location.Y / w * 10000) / 100).ToString & "#" & fileName0 & "#" & FP & "#" & FN & "#" & PictureBox1.Controls(j).Text
                    i += 1
                End If
            Next

            ' The zero padding makes the string sort match the numeric one: 01002 sorts before
            ' 01500, just as 1002 comes before 1500, so entries order by column x and then y.
            Array.Sort(S)
            For i = 0 To S.Count - 1
                ' The text moves to the front and CInt strips the padding, giving
                ' word#x#y#x%#y%#page#previous#next.
                S(i) = S(i).Split("#"c)(7) & "#" & CInt(S(i).Split("#"c)(0)).ToString & "#" & CInt(S(i).Split("#"c)(1)).ToString & "#" & S(i).Split("#"c)(2) & "#" & S(i).Split("#"c)(3) & "#" & S(i).Split("#"c)(4) & "#" & S(i).Split("#"c)(5) & "#" & S(i).Split("#"c)(6) & vbCrLf
                ftd.Write(S(i))
            Next
            ftd.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
