' Runs the form's page-by-page batch work and imports word lists into per-page .pdic files. A
' timer, with its period taken from NumericUpDown16, calls four mode routines on each tick. The
' draw, OCR and split modes each move ListBox3 on by one item, act on that page and stop the timer
' after the last item, so ListBox3.SelectedIndex is the shared cursor; the save mode only saves
' the current page. Button2 uses the text of TextBox1 to choose between a split pass, row or
' column brightness exports to text files under root, and rewriting .pdic files from root +
' "_WordsOfPages.txt" for the page range named in TextBox2 and TextBox3. Save_PPP writes polygon
' overlays, and NoVisibility shows or hides the overlay controls on PictureBox1.
Imports Tesseract
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one line per polygon overlay control to root + nfile_noExt + ".PPP" and replaces any
    ''' existing file. A control whose name contains "_POLYGON_" must carry a 1-based number after
    ''' its first "#", which picks its point list from Polygons. Each point is multiplied by 缩比 and
    ''' truncated with Fix, so (10.6, 4.2) with 缩比 = 2 becomes "21,8". A line holds the number, a
    ''' tab, the control text, a tab, then "|x,y" for each point.
    ''' </summary>
    Public Sub Save_PPP()
        Try
            Dim file_W As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(root + nfile_noExt + ".PPP", False, utf8WithoutBom)
            Dim l_ns As String = ""
            ' Write file.
            For Each c In PictureBox1.Controls
                If c.name.contains("_POLYGON_") = True Then
                    Dim LineNr1 As Integer = CInt(c.name.split("#")(1))
                    For Each pt In Polygons(LineNr1 - 1)
                        l_ns = l_ns + "|" + Fix(pt.X * 缩比).ToString + "," + Fix(pt.Y * 缩比).ToString
                    Next
                    l_ns = LineNr1.ToString + vbTab + c.text + vbTab + l_ns + vbNewLine
                    file_W.Write(l_ns)
                    ' Cleared so the next polygon starts empty; without this, each line would
                    ' repeat the points of every earlier polygon.
                    l_ns = ""
                End If
            Next
            file_W.Close()
        Catch ex As Exception
            ' Any exception, such as a control name with no "#" part or a number past the end of
            ' Polygons, ends the loop and is only reported in a message box.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub CheckBox_NoShow_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_NoShow.CheckedChanged
        NoVisibility()
    End Sub
    ''' <summary>
    ''' Sets the TextBox, PictureBox and Label children of PictureBox1 from CheckBox_NoShow, where
    ''' checked hides them. TextBoxes are also resized from 栏宽_标. When TextBox1 holds "TB" they get
    ''' 0.2 times that value and keep their current visibility; otherwise they get 0.335 times it
    ''' and follow the checkbox. Other control types are left alone.
    ''' </summary>
    Private Sub NoVisibility()
        Dim NodeVisibility As Boolean = CheckBox_NoShow.CheckState <> CheckState.Checked
        For k = PictureBox1.Controls.Count - 1 To 0 Step -1
            If TypeOf PictureBox1.Controls(k) Is TextBox Then
                If TextBox1.Text = "TB" Then
                    PictureBox1.Controls(k).Width = 0.2 * 栏宽_标
                Else
                    PictureBox1.Controls(k).Visible = NodeVisibility
                    PictureBox1.Controls(k).Width = 0.335 * 栏宽_标
                End If
            End If
            If TypeOf PictureBox1.Controls(k) Is PictureBox Then
                PictureBox1.Controls(k).Visible = NodeVisibility
            End If
            If TypeOf PictureBox1.Controls(k) Is Label Then
                PictureBox1.Controls(k).Visible = NodeVisibility
            End If
        Next
    End Sub
    ''' <summary>
    ''' Both clear items call RemoveDrawn over 0 to LS - 1 and differ only in the first argument: 0
    ''' here and 1 for the text item.
    ''' </summary>
    Private Sub 清除画线ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 清除画线ToolStripMenuItem.Click
        RemoveDrawn(0, 0, LS - 1)
    End Sub

    Private Sub 清除文本ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 清除文本ToolStripMenuItem.Click
        RemoveDrawn(1, 0, LS - 1)
    End Sub

    ''' <summary>
    ''' The routines run in this order, and each checked one unchecks the modes after it. So when
    ''' several boxes are checked, only the first of save, draw, OCR and split does its work on a
    ''' tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Save_Pdic_Auto()
        Draw_Auto_Pages()
        OCR_Auto_Pages()
        Split_Auto_Pages()
    End Sub

    ''' <summary>
    ''' Save mode saves the current page on each tick without moving through the list, and it never
    ''' stops the timer itself. Nothing is saved while PictureBox1 has no child controls.
    ''' </summary>
    Private Sub Save_Pdic_Auto()
        If CheckBox_Save.CheckState = CheckState.Checked Then
            CheckBox_AutoDraw.CheckState = CheckState.Unchecked
            CheckBox_AutoOCR.CheckState = CheckState.Unchecked
            CheckBox_Auto_Split.CheckState = CheckState.Unchecked
            If PictureBox1.Controls.Count > 0 Then
                Save_Pdic()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draw mode selects the next ListBox3 item on each tick. With nothing selected, SelectedIndex
    ''' is -1, so the first item is chosen; with an empty list, Count - 1 is also -1, so the timer
    ''' stops at once. The step that lands on the last item still processes it, and the tick after
    ''' that ends the run.
    ''' </summary>
    Private Sub Draw_Auto_Pages()
        If CheckBox_AutoDraw.CheckState = CheckState.Checked Then
            CheckBox_Save.CheckState = CheckState.Unchecked
            CheckBox_AutoOCR.CheckState = CheckState.Unchecked
            CheckBox_Auto_Split.CheckState = CheckState.Unchecked
            Dim selectedindx As Integer = ListBox3.SelectedIndex
            If selectedindx = ListBox3.Items.Count - 1 Then
                Timer1.Enabled = False
                CheckBox_AutoDraw.CheckState = CheckState.Unchecked
                Text = "所有页面自动画线已完成!"
            Else
                ListBox3.SelectedIndex = selectedindx + 1
                ' With CheckBox4 checked, the page is only saved and Draw_Auto over 0 to LS - 1 is
                ' skipped.
                If CheckBox4.CheckState = CheckState.Checked Then
                    Save_Pdic()
                Else
                    Draw_Auto(0, LS - 1)
                    Save_Pdic()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' OCR mode uses the same cursor and stop rule as draw mode. It calls NoVisibility to reapply
    ''' the visibility and width rules to the overlay controls present after the selection change,
    ''' then runs OCR_to_TB_Page, then saves.
    ''' </summary>
    Private Sub OCR_Auto_Pages()
        If CheckBox_AutoOCR.CheckState = CheckState.Checked Then
            CheckBox_Save.CheckState = CheckState.Unchecked
            CheckBox_AutoDraw.CheckState = CheckState.Unchecked
            CheckBox_Auto_Split.CheckState = CheckState.Unchecked
            Dim selectedindx As Integer = ListBox3.SelectedIndex
            If selectedindx = ListBox3.Items.Count - 1 Then
                Timer1.Enabled = False
                CheckBox_AutoOCR.CheckState = CheckState.Unchecked
                Text = "所有页面自动OCR已完成!"
            Else
                ListBox3.SelectedIndex = selectedindx + 1
                NoVisibility()
                OCR_to_TB_Page()
                Save_Pdic()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Split mode uses the same cursor and stop rule but calls split_WHOLE_from_PDIC_FOR with no
    ''' Save_Pdic afterwards.
    ''' </summary>
    Private Sub Split_Auto_Pages()
        If CheckBox_Auto_Split.CheckState = CheckState.Checked Then
            CheckBox_Save.CheckState = CheckState.Unchecked
            CheckBox_AutoDraw.CheckState = CheckState.Unchecked
            CheckBox_AutoOCR.CheckState = CheckState.Unchecked
            Dim selectedindx As Integer = ListBox3.SelectedIndex
            If selectedindx = ListBox3.Items.Count - 1 Then
                Timer1.Enabled = False
                CheckBox_Auto_Split.CheckState = CheckState.Unchecked
                Text = "所有页面导出切图已完成!"
            Else
                ListBox3.SelectedIndex = selectedindx + 1
                NoVisibility()
                split_WHOLE_from_PDIC_FOR()
            End If
        End If
    End Sub

  Private Sub 校对ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 校对ToolStripMenuItem.Click
    Form2.Show()
  End Sub

  ''' <summary>
  ''' A TesseractEngine takes its language when it is constructed, so a new engine is built from
  ''' ./tessdata for the chosen language code. The old engine is disposed before it is replaced.
  ''' </summary>
  Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
    OCR_engine.Dispose()
    OCR_engine = New TesseractEngine("./tessdata", ComboBox1.SelectedItem.ToString(), EngineMode.TesseractOnly)
  End Sub
  ''' <summary>
  ''' Shared handler for the four mode boxes and the interval control. The timer runs while any mode
  ''' is checked, and NumericUpDown16 is read as seconds, so 3 gives an Interval of 3000 ms. The
  ''' first checked mode in the order save, draw, OCR, split also runs once right away instead of
  ''' waiting a full interval. When an auto routine unchecks a checked box, this handler is raised
  ''' again from inside that routine.
  ''' </summary>
  Private Sub CheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles NumericUpDown16.ValueChanged, CheckBox_Save.CheckStateChanged, CheckBox_AutoDraw.CheckStateChanged, CheckBox_AutoOCR.CheckStateChanged, CheckBox_Auto_Split.CheckStateChanged
        If CheckBox_Save.CheckState = CheckState.Checked Or CheckBox_AutoDraw.CheckState = CheckState.Checked Or CheckBox_AutoOCR.CheckState = CheckState.Checked Or CheckBox_Auto_Split.CheckState = CheckState.Checked Then
            Timer1.Enabled = True
            Timer1.Interval = NumericUpDown16.Value * 1000
        Else
            Timer1.Enabled = False
            Exit Sub
        End If
        If CheckBox_Save.CheckState = CheckState.Checked Then
            Save_Pdic_Auto()
        ElseIf CheckBox_AutoDraw.CheckState = CheckState.Checked Then
            Draw_Auto_Pages()
        ElseIf CheckBox_AutoOCR.CheckState = CheckState.Checked Then
            OCR_Auto_Pages()
        ElseIf CheckBox_Auto_Split.CheckState = CheckState.Checked Then
            Split_Auto_Pages()
        End If
    End Sub


  ''' <summary>
  ''' FindString selects the first ListBox3 item that begins with TextBox1's text, ignoring case, so
  ''' a partial page name is enough.
  ''' </summary>
  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    If TextBox1.Text <> String.Empty Then
      Dim foundIndex As Integer = ListBox3.FindString(TextBox1.Text)
      If foundIndex <> -1 Then
        ListBox3.SetSelected(foundIndex, True)
        NoVisibility()
      Else
        MessageBox.Show("请输入正确的页面文件名!")
      End If
    Else
      MessageBox.Show("请输入正确的页面文件名!")
    End If
  End Sub
    ''' <summary>
    ''' The action depends on TextBox1. "START" runs the split only when CheckBox4 and
    ''' CheckBox_NoDraw are both checked; "TOP" and "RIGHT" export brightness profiles. Every other
    ''' case imports words: through CreatePdicfromEXT when both boxes are checked, or onto existing
    ''' .pdic lines otherwise.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If CheckBox4.CheckState = CheckState.Checked AndAlso CheckBox_NoDraw.CheckState = CheckState.Checked AndAlso TextBox1.Text = "START" Then
            split_WHOLE_from_PDIC_FOR()
        ElseIf TextBox1.Text = "TOP" Then
            ' Each page in ListBox3 is visited by selecting it, and nfile is read after each
            ' selection. The image is drawn scaled to the size of PictureBox1, so every page is
            ' measured on the same pixel grid.
            Dim file_TOP As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(root + "_PIC_LINE_PX_DATA.txt", False, utf8WithoutBom)
            For m As Integer = 0 To ListBox3.Items.Count - 1
                ListBox3.SelectedIndex = m
                Dim btm1 = New Bitmap(PictureBox1.Width, PictureBox1.Height)
                Dim g1 As Graphics = Graphics.FromImage(btm1)
                Dim bmp1 = New Bitmap(nfile)
                Dim image_org1 = bmp1.GetThumbnailImage(btm1.Size.Width, btm1.Size.Height, Nothing, Nothing)
                g1.DrawImage(image_org1, 0, 0, btm1.Size.Width, btm1.Size.Height)
                ' Rows run from TextBox2 to TextBox3 inclusive, both parsed as integers. The loop
                ' ends at the first row past the bottom of PictureBox1.
                For i As Integer = CInt(TextBox2.Text) To CInt(TextBox3.Text)  '每张照片X轴的逐行色差比较
                    If i >= PictureBox1.Height Then
                        Exit For
                    Else
                        Dim pointColor1 As Color
                        Dim pointY1 As Integer = 0
                        ' Column 0 is skipped, so each row sums Width - 1 pixels.
                        For j As Integer = 1 To PictureBox1.Width - 1   '每行在x轴上色差累积
                            pointColor1 = btm1.GetPixel(j, i)
                            pointY1 += CInt(pointColor1.R) + pointColor1.G + pointColor1.B
                        Next

                        ' The value is the row's mean R+G+B divided by its maximum of 765 and
                        ' scaled to 0..1000. An all-white row gives 1000, an all-black row gives
                        ' 0, and a row averaging 382.5 per pixel gives 500.
                        file_TOP.Write(nfile_noExt & vbTab & i.ToString & vbTab & CInt(pointY1 / 765 / (PictureBox1.Width - 1) * 1000).ToString & vbNewLine)
                    End If
                Next
                btm1.Dispose()
                g1.Dispose()
                bmp1.Dispose()
                image_org1.Dispose()
            Next
            file_TOP.Close()
        ElseIf TextBox1.Text = "RIGHT" Then
            ' Same export turned by 90 degrees: TextBox2 and TextBox3 now name columns, each
            ' column sums rows 1 to Height - 1, and the scan stops at the first column past the
            ' right edge.
            Dim file_right As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(root + "_PIC_RIGHT_PX_DATA.txt", False, utf8WithoutBom)
            For m = 0 To ListBox3.Items.Count - 1
                ListBox3.SelectedIndex = m
                Dim btm1 = New Bitmap(PictureBox1.Width, PictureBox1.Height)
                Dim g1 As Graphics = Graphics.FromImage(btm1)
                Dim bmp1 = New Bitmap(nfile)
                Dim image_org1 = bmp1.GetThumbnailImage(btm1.Size.Width, btm1.Size.Height, Nothing, Nothing)
                g1.DrawImage(image_org1, 0, 0, btm1.Size.Width, btm1.Size.Height)
                For i As Integer = CInt(TextBox2.Text) To CInt(TextBox3.Text)  '每张照片X轴的逐行色差比较
                    If i >= PictureBox1.Width Then
                        Exit For
                    Else
                        Dim pointColor1 As Color
                        Dim pointY1 As Integer = 0
                        For j As Integer = 1 To PictureBox1.Height - 1   '每行在y轴上色差累积
                            pointColor1 = btm1.GetPixel(i, j)
                            pointY1 += CInt(pointColor1.R) + pointColor1.G + pointColor1.B
                        Next

                        file_right.Write(nfile_noExt & vbTab & i.ToString & vbTab & CInt(pointY1 / 765 / (PictureBox1.Height - 1) * 1000).ToString & vbNewLine)
                    End If
                Next
                btm1.Dispose()
                g1.Dispose()
                bmp1.Dispose()
                image_org1.Dispose()
            Next
            file_right.Close()
        Else
            If CheckBox4.CheckState = CheckState.Checked AndAlso CheckBox_NoDraw.CheckState = CheckState.Checked Then
                CreatePdicfromEXT()

            Else
                If TextBox2.Text <> String.Empty AndAlso TextBox3.Text <> String.Empty Then
                    Dim i, j As Integer
                    i = ListBox3.FindString(TextBox2.Text)
                    j = ListBox3.FindString(TextBox3.Text)
                    ' i and j are the first prefix matches for the two names. Both must match an
                    ' item, and the start page must not come after the end page.
                    If i <> -1 AndAlso j <> -1 AndAlso i <= j Then
                        Dim R As Integer
                        R = MessageBox.Show("本操作会替代所选范围内页面的所有词条! 是否继续?", "注意!!!", MessageBoxButtons.YesNo)
                        If R = DialogResult.No Then
                            Exit Sub
                        ElseIf R = DialogResult.Yes Then
                            Dim fpath As String = root + "_WordsOfPages.txt"
                            If My.Computer.FileSystem.FileExists(fpath) Then
                                Dim file_R As TextReader = File.OpenText(fpath)
                                Dim words_lines() As String = Split(file_R.ReadToEnd, vbNewLine)
                                file_R.Close()
                                ' G is the index in the word list where the current page's words
                                ' begin, and G_T is the running total for the final message. Both
                                ' advance by the page's .pdic line count.
                                Dim G As Integer = 0
                                Dim G_T As Integer = 0
                                For k = 0 To j - i
                                    Dim pdicpath As String = root + ListBox3.Items(i + k)
                                    ' The .pdic file sits in the same folder as the page entry
                                    ' under root and has the same base name.
                                    Dim pdic_file As String = System.IO.Path.GetDirectoryName(pdicpath) & "\" & System.IO.Path.GetFileNameWithoutExtension(pdicpath) & ".pdic"
                                    If My.Computer.FileSystem.FileExists(pdic_file) Then
                                        ' Pending edits are written before the first .pdic is read
                                        ' back, so the rewrite starts from the latest state. Later
                                        ' saves would put the words on screen back over a page
                                        ' already done.
                                        If k = 0 Then Save_Pdic()
                                        Dim pdic_R As TextReader = File.OpenText(pdic_file)
                                        Dim pdic_lines() As String = Split(pdic_R.ReadToEnd, vbNewLine)
                                        pdic_R.Close()
                                        Dim pdic_W As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(pdic_file, False, utf8WithoutBom)
                                        For n As Integer = 0 To pdic_lines.Count - 1
                                            If pdic_lines(n) <> "" Then
                                                Dim a_l = pdic_lines(n).IndexOf("#")
                                                ' Any text before the first "#" is treated as an old
                                                ' word and dropped. When "#" is at index 0, the line
                                                ' is kept whole.
                                                If a_l > 0 Then
                                                    pdic_lines(n) = pdic_lines(n).Substring(a_l, pdic_lines(n).Length - a_l)
                                                End If
                                                ' With CheckBox4 checked, the old words are only
                                                ' stripped and no new ones are added.
                                                If CheckBox4.CheckState = CheckState.Checked Then
                                                    pdic_W.Write("" + pdic_lines(n) + vbNewLine)
                                                Else
                                                    ' Words are paired by line position: word G + n goes
                                                    ' onto .pdic line n. Lines past the end of the word
                                                    ' list are written without a word.
                                                    pdic_W.Write(If(G + n < words_lines.Count, words_lines(G + n), "") + pdic_lines(n) + vbNewLine)
                                                End If
                                            End If
                                        Next
                                        If CheckBox4.CheckState = CheckState.Checked Then
                                            Save_Pdic()
                                        End If

                                        pdic_W.Close()
                                        ' Splitting on vbNewLine leaves an empty last element when
                                        ' the file ends with a newline, so Count - 1 is the line
                                        ' count. For example, "#a" + vbNewLine + "#b" + vbNewLine
                                        ' splits into three parts and moves G on by 2. Blank lines
                                        ' inside the file are skipped above but still use up a
                                        ' word position.
                                        G_T += pdic_lines.Count - 1
                                        G += pdic_lines.Count - 1
                                    Else
                                        MessageBox.Show("本页面无.pdic文件, 请先画线!" + vbNewLine & ListBox3.Items(i + k))
                                    End If
                                Next
                                MessageBox.Show("选定范围内页面: " + ListBox3.Items(i) + " 至 " + ListBox3.Items(j) + vbNewLine + "词条已全部导入, 共计: " + G_T.ToString + vbNewLine + "请重新点击页面查看")
                            Else
                                MessageBox.Show("不存在单词列表_WordsOfPages.txt!")
                            End If

                        End If
                    Else
                        MessageBox.Show("错误!请检查输入的页面文件名!")
                    End If
                Else
                    MessageBox.Show("请输入正确的页面文件名!")
                End If
            End If
        End If
    End Sub

  ''' <summary>
  ''' Builds .pdic content from the word list for pages i to j of ListBox3, named by prefix in
  ''' TextBox2 and TextBox3. Each page's existing .pdic is replaced by the next run of word lines,
  ''' starting at G. G then moves past that run, so pages take consecutive runs in list order.
  ''' </summary>
  Private Sub CreatePdicfromEXT()
    If TextBox2.Text <> String.Empty AndAlso TextBox3.Text <> String.Empty Then
      Dim i, j As Integer
      i = ListBox3.FindString(TextBox2.Text)
      j = ListBox3.FindString(TextBox3.Text)
      If i <> -1 AndAlso j <> -1 AndAlso i <= j Then
        Dim R As Integer
        R = MessageBox.Show("本操作会新建所选范围页面的PDIC! 是否继续?", "注意!!!", MessageBoxButtons.YesNo)
        If R = DialogResult.No Then
          Exit Sub
        ElseIf R = DialogResult.Yes Then
          Dim fpath As String = root + "_WordsOfPages.txt"
          If My.Computer.FileSystem.FileExists(fpath) Then
            Dim file_R As TextReader = File.OpenText(fpath)
            Dim words_lines() As String = Split(file_R.ReadToEnd, vbNewLine)
            file_R.Close()
            Dim G As Integer = 0
            For k = 0 To j - i
              Dim pdicpath As String = root + ListBox3.Items(i + k)
              Dim pdic_file As String = System.IO.Path.GetDirectoryName(pdicpath) & "\" & System.IO.Path.GetFileNameWithoutExtension(pdicpath) & ".pdic"
              ' A page without a .pdic is reported and skipped, and G stays where it is, so the
              ' next page gets the run meant for this one.
              If Not My.Computer.FileSystem.FileExists(pdic_file) Then
                MessageBox.Show("本页面无.pdic文件, 请先画线!" + vbNewLine & ListBox3.Items(i + k))
                Continue For
              End If
              Dim pdic_R As TextReader = File.OpenText(pdic_file)
              Dim pdic_lines() As String = Split(pdic_R.ReadToEnd, vbNewLine)
              pdic_R.Close()
              ' A .pdic whose text has no newline splits into a single element. Such a page is
              ' left unchanged and takes no words, so the following page receives the run instead.
              If pdic_lines.Count > 1 Then
                Dim pdic_W As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(pdic_file, False, utf8WithoutBom)
                ' Once the words are used up, this loop writes nothing, and the page is left with
                ' an empty .pdic because the writer above has already replaced the file.
                For n As Integer = G To words_lines.Count - 1
                  If words_lines(n) <> "" Then
                    ' Field 5 of each "#"-separated line decides which page a word belongs to.
                    ' Each line needs at least six fields, and consecutive lines sharing it go to
                    ' the same page; the last line of the file ends its page too.
                    If n + 1 < words_lines.Count AndAlso words_lines(n + 1) <> "" AndAlso words_lines(n).Split("#")(5) = words_lines(n + 1).Split("#")(5) Then
                      pdic_W.Write(words_lines(n) + vbNewLine)
                    Else
                      pdic_W.Write(words_lines(n) + vbNewLine)
                      G = n + 1
                      Exit For
                    End If
                  End If
                Next
                pdic_W.Close()
              End If
            Next
            ' The total shown is the number of split elements in the word file, blank ones
            ' included. A file of three word lines ending with a newline reports 4.
            MessageBox.Show("选定范围内页面: " + ListBox3.Items(i) + " 至 " + ListBox3.Items(j) + vbNewLine + "词条已全部导入, 共计: " + words_lines.Count.ToString + vbNewLine + "请重新点击页面查看")
          Else
            MessageBox.Show("不存在单词列表_WordsOfPages.txt!")
          End If
        End If
      Else
        MessageBox.Show("错误!请检查输入的页面文件名!")
      End If
    Else
      MessageBox.Show("请输入正确的页面文件名!")
    End If
  End Sub
End Class
