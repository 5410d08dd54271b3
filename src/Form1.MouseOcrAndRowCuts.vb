' Lets the user mark dictionary rows on a scanned page shown in PictureBox1, then cut those rows
' out as PNG crops or OCR them with Tesseract. Mouse moves drive a crosshair, and Paint draws it
' along with the column lines LX(0..LS-1) and, in illustration mode, the polygon outlines. Clicks
' either place a row box snapped to a column or move a column line, or they build polygons.
' OpenFile sets root, which every file written under root\QT depends on. Split_OCR writes a .OCRed
' file whose lines LoadTextOcred maps back onto the row text boxes, and both sort the boxes the
' same way.
Imports System.IO
Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The new size is the source size times the factor, rounded by CInt: 1000x800 at 0.5 gives
    ''' 500x400. The destination rectangle is one pixel wider and taller than the bitmap, so the
    ''' drawn image runs past the right and bottom edges and the excess is clipped. The caller owns
    ''' and must dispose the result.
    ''' </summary>
    Public Function ResizingBitmap(ByVal 放大率 As Single, ByVal 来源画板 As Bitmap) As Bitmap
        Dim 画板 As Bitmap
        画板 = New Bitmap(CInt(来源画板.Width * 放大率), CInt(来源画板.Height * 放大率))
        Dim g As Graphics = Graphics.FromImage(画板)
        g.DrawImage(来源画板, 0, 0, 画板.Width + 1, 画板.Height + 1)
        g.Dispose()
        Return 画板
    End Function

    ''' <summary>
    ''' Only an OutOfMemoryException, which GDI+ raises for a file it cannot decode as an image,
    ''' gives False. Other exceptions, such as a missing file, propagate. The image is disposed at
    ''' once so the file is not held open.
    ''' </summary>
    Public Function IsValidImage(ByVal filename As String) As Boolean
        Try
            Dim newImage As Image = Image.FromFile(filename)
            newImage.Dispose()
        Catch ex As OutOfMemoryException
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' The title always shows the pointer in picture-box pixels. The crosshair point only follows
    ''' the mouse while a page is loaded, and every move repaints.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        Me.Text = e.X.ToString & "," & e.Y.ToString & " | 缩比: " & 缩比.ToString()
        If isPic = True Then
            xx = e.X
            yy = e.Y
            NewPoint = e.Location
        End If
        PictureBox1.Invalidate()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        If isPic = True Then
            ' A half-transparent blue dashed pen is used for the crosshair and for the outlines of
            ' finished polygons.
            Dim myPen = New Pen(Color.FromArgb(128, 0, 0, 255), 1)
            myPen.DashPattern = New Single() {2.0F, 2.0F}
            Dim polygon_Color = Color.FromArgb(64, 255, 255, 0)
            e.Graphics.DrawLine(myPen, 0, yy, PictureBox1.Width, yy)
            e.Graphics.DrawLine(myPen, xx, 0, xx, PictureBox1.Height)

            ' One red line is drawn for each column position LX(0..LS-1), with its width taken
            ' from NumericUpDown13.
            Dim penLine As New System.Drawing.Pen(Color.FromArgb(128, 255, 0, 50), Convert.ToSingle(NumericUpDown13.Value))
            For j = 0 To LS - 1
                e.Graphics.DrawLine(penLine, LX(j), 0, LX(j), PictureBox1.Height)
            Next

            ' Finished polygons are filled translucent yellow. The one being built is drawn in
            ' green, with a dashed segment from its last point to NewPoint, which MouseMove keeps
            ' at the cursor.
            If CheckBox_illustration.CheckState = CheckState.Checked Then
                ' draw polygons
                e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                For Each polygon In Polygons
                    Using polygon_brush = New SolidBrush(polygon_Color)
                        e.Graphics.FillPolygon(polygon_brush, polygon.ToArray)
                    End Using
                    e.Graphics.DrawPolygon(myPen, polygon.ToArray)
                Next
                ' draw current polygon
                If NewPolygon IsNot Nothing Then
                    ' DrawLines needs at least two points, so a one-point outline shows only the
                    ' dashed segment.
                    If NewPolygon.Count > 1 Then e.Graphics.DrawLines(Pens.Green, NewPolygon.ToArray)
                    If NewPolygon.Count > 0 Then
                        ' draw last dash line
                        Using dash_pen = New Pen(Color.Green)
                            dash_pen.DashPattern = New Single() {3, 3}
                            e.Graphics.DrawLine(dash_pen, NewPolygon(NewPolygon.Count - 1), NewPoint)
                        End Using
                    End If
                End If
            End If
            penLine.Dispose()
            myPen.Dispose()
        End If
    End Sub

    Sub Find_Column(ByVal xx)
        For i = 0 To LS - 1
            ' LX must hold LS column lines in ascending order. A point left of LX(0) goes to
            ' column 0, and one at or past the last line goes to the last column. For example,
            ' with LX {100, 600}, xx 350 gives Column_X 100.
            If xx >= LX(LS - 1) Then
                Column_X = LX(LS - 1)
                Column_W = 栏宽(LS - 1)
                Exit For
            ElseIf xx < LX(i + 1) Then
                Column_X = LX(i)
                Column_W = 栏宽(i)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' 起始x is rebuilt as an even grid starting at NumericUpDown6 with a pitch of 栏宽_标 + 中隔_標, and
    ''' the click is then placed in it the same way Find_Column does. Example: a start of 50, a
    ''' pitch of 500 and LS 2 give {50, 550}. An xx of 300 gives LN_START 0, and 700 gives 1.
    ''' </summary>
    Sub Find_Column_M(ByVal xx)
        Dim i As Integer
        起始x(0) = Convert.ToInt32(NumericUpDown6.Value)
        For i = 1 To LS - 1
            起始x(i) = 起始x(0) + (栏宽_标 + 中隔_标) * i
        Next i
        For i = 0 To LS - 1
            If xx >= 起始x(LS - 1) Then
                LN_START = (LS - 1)
                Exit For
            ElseIf xx < 起始x(i + 1) Then
                LN_START = i
                Exit For
            End If
        Next
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' Any runtime error in this handler is skipped and execution continues with the next
        ' statement. A checked CheckBox_NoDraw ignores clicks entirely.
        On Error Resume Next
        If CheckBox_NoDraw.CheckState = CheckState.Checked Then Exit Sub
        If isPic = True Then
            If CheckBox_illustration.CheckState = CheckState.Unchecked Then
                xx = e.X
                yy = e.Y
                Find_Column(xx)
                If e.Button = MouseButtons.Left Then
                    ' The new row's number is the count of picture-box controls divided by 3, plus
                    ' one. Its box sits at the column's x and the click's y, with the column's
                    ' width and a height from NumericUpDown12.
                    DrawPB(PictureBox1.Controls.Count / 3 + 1, "", Column_X, yy, Column_W, Convert.ToInt32(NumericUpDown12.Value))
                ElseIf e.Button = MouseButtons.Right Then
                    ' In "DELETE" mode a right click only steps ListBox3 to the next file.
                    If TextBox1.Text = "DELETE" Then
                        ListBox3.SelectedIndex = ListBox3.SelectedIndex + 1
                        Exit Sub
                    Else
                        DRAW_COORDS()
                        ' Find_Column_M reads NumericUpDown6 before it is overwritten below, so the
                        ' column index comes from the preset grid, not the click.
                        Find_Column_M(xx)
                        ' NumericUpDown5 and NumericUpDown6 briefly hold the click's y and x so
                        ' that Draw_Auto works from them. The saved values are put back
                        ' afterwards.
                        Dim X02, X06 As Decimal
                        X02 = NumericUpDown5.Value
                        X06 = NumericUpDown6.Value
                        NumericUpDown5.Value = yy
                        NumericUpDown6.Value = xx
                        ' The chosen column line jumps to the click's x before that column is
                        ' redrawn.
                        LX(LN_START) = xx
                        Draw_Auto(LN_START, LN_START)
                        NumericUpDown5.Value = X02
                        NumericUpDown6.Value = X06
                    End If
                End If
                isDraw = True
            Else
                If NewPolygon IsNot Nothing Then
                    If e.Button = MouseButtons.Right Then
                        ' A right click keeps the outline, and gives it its box, only if it has
                        ' at least two points. NewPolygon is cleared either way.
                        If NewPolygon.Count > 1 Then
                            Polygons.Add(NewPolygon)
                            DrawPPP(PictureBox1.Controls.Count / 3 + 1, "", NewPolygon(0).X, NewPolygon(0).Y, Polygons.Count)
                        End If
                        NewPolygon = Nothing
                    Else
                        ' A click on the same spot as the last point adds no duplicate vertex.
                        If NewPolygon(NewPolygon.Count - 1) <> e.Location Then
                            NewPolygon.Add(e.Location)
                        End If
                    End If
                Else
                    ' With no outline in progress, a click of either button starts a new one at
                    ' that point.
                    NewPolygon = New List(Of Point)  ' new line, start with draw line
                    NewPoint = e.Location
                    NewPolygon.Add(e.Location)
                End If
                PictureBox1.Invalidate()
            End If
        End If
    End Sub

    Private Sub 打开ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 打开ToolStripMenuItem.Click
        OpenFile("")
    End Sub

    ''' <summary>
    ''' An empty r asks for a folder, and any other value reuses the current root. The separator is
    ''' appended and doubled backslashes are collapsed. Cancelling exits with root unchanged. Any
    ''' error is shown in a message box.
    ''' </summary>
    Private Sub OpenFile(ByVal r As String)
        Try
            If r = "" Then
                Dim folder As String = ""
                If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    folder = FolderBrowserDialog1.SelectedPath & IO.Path.DirectorySeparatorChar
                    folder = folder.Replace("\\", "\")
                    Me.Text = folder
                Else
                    Exit Sub
                End If
                root = folder
            End If
            Dim wordslist_txt As String = root & "wordslist.txt"
            ' wordslist is reloaded from the folder on every open, and it is left empty when the
            ' file is absent.
            Readlines(wordslist_txt, wordslist)
            Dim di As New IO.DirectoryInfo(root)

            ListBox3.Items.Clear()
            ' Only .bmp, .jpg and .png files are listed, sorted by name.
            For Each fi As IO.FileInfo In di.GetFiles().OrderBy(Function(f) f.Name).Where(Function(f)
                                                                  Return f.Extension = ".bmp" OrElse f.Extension = ".jpg" OrElse f.Extension = ".png"
                                                              End Function)
                ListBox3.Items.Add(fi.Name)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The list gets the file's lines; a missing file leaves it empty.
    ''' </summary>
    Private Sub Readlines(ByVal path As String, ByVal list As List(Of String))
        list.Clear()
        If File.Exists(path) Then list.AddRange(File.ReadAllLines(path))
    End Sub

    Private Function OCR(ByVal pic As Bitmap) As String
        ' Errors are skipped here. Apostrophes are stripped from the recognised text before any
        ' other step.
        On Error Resume Next
        Dim page = OCR_engine.Process(pic)
        Dim txt As String = page.GetText()
        txt = txt.Replace("'", "").Trim()
        Dim txt_o As String = ""
        If CheckBox_OCR.CheckState = CheckState.Checked Then
            ' The first line is kept when it has more than one space-separated word, otherwise the
            ' last line when it does, otherwise the whole text. Example: "a" followed by "foo bar"
            ' yields "foo bar".
            If txt.Split(vbLf)(0).Split(" ").Count > 1 Then
                txt = txt.Split(vbLf)(0)
            Else
                If txt.Split(vbLf)(txt.Split(vbLf).Count - 1).Split(" ").Count > 1 Then
                    txt = txt.Split(vbLf)(txt.Split(vbLf).Count - 1)
                End If
            End If
            txt_o = text_Process(txt)
            If CheckBox3.CheckState = CheckState.Checked Then
                ' A second, English-only pass runs only when CheckBox3 is checked, the combo box
                ' is past its first item, the processed text has "h" after position 0, and it
                ' holds one of the listed accented letters. Example: "hola" has "h" at 0, so no
                ' second pass runs.
                If ComboBox1.SelectedIndex <> 0 AndAlso txt_o.IndexOf("h") > 0 AndAlso Regex.Replace(txt_o, "[á|é|í|ó|ú|ü|ñ|à|è|ì|ò|ù|ç]", "").Length <> txt_o.Length Then
                    ' A separate engine is created from ./tessdata for this pass and disposed
                    ' afterwards.
                    Dim OCR_engine2 = New Tesseract.TesseractEngine("./tessdata", "eng", Tesseract.EngineMode.TesseractOnly)
                    txt = ""
                    Dim o As String
                    Dim page2 = OCR_engine2.Process(pic)
                    txt = page2.GetText().Trim()
                    page2.Dispose()
                    OCR_engine2.Dispose()
                    If txt.Split(vbLf)(0).Split(" ").Count > 1 Then
                        txt = txt.Split(vbLf)(0)
                    Else
                        If txt.Split(vbLf)(txt.Split(vbLf).Count - 1).Split(" ").Count > 1 Then
                            txt = txt.Split(vbLf)(txt.Split(vbLf).Count - 1)
                        End If
                    End If
                    o = text_Process(txt)
                    ' The English result wins only if it has "b" where the first result had "h".
                    If o.Substring(txt_o.IndexOf("h"), 1) = "b" Then txt_o = o
                End If
            End If
        Else
            ' Without CheckBox_OCR, the trimmed raw text is returned with no replacement rules
            ' applied.
            txt_o = txt
        End If
        page.Dispose()
        Return txt_o
    End Function

    Private Function text_Process(ByVal txt As String) As String
        Dim txt_o As String = txt
        ' The rules run in file order, so each one sees the output of the rules before it.
        For o = 0 To line_Replace.Count - 1
            ' Each rule line holds tab-separated fields: a kind, a pattern and an optional
            ' replacement. A line with no tab stops at field 1, and a missing third field replaces
            ' the match with nothing. Kinds other than "N" for plain text and "R" for regex are
            ' ignored.
            Dim ll As Integer = line_Replace(o).Split(vbTab).Count
            Dim s0 As String = line_Replace(o).Split(vbTab)(0)
            Dim S1 As String = line_Replace(o).Split(vbTab)(1)
            Dim S2 As String = ""
            If ll = 3 Then S2 = line_Replace(o).Split(vbTab)(2)
            Select Case s0
                Case "N"
                    txt_o = txt_o.Replace(S1, S2)
                Case "R"
                    txt_o = Regex.Replace(txt_o, S1, S2)
            End Select
        Next
        ' Lowercasing is applied after all the replacements.
        If CheckBox0.CheckState = CheckState.Checked Then txt_o = txt_o.ToLower()
        Return txt_o
    End Function

    Private Function OCR_PIC(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As String
        Dim rect As Rectangle = New Rectangle(x, y, w, h)
        ' The crop is taken from a 32-bit copy: GDI+ under Mono cuts 1-bit pages wrongly.
        Dim page As Bitmap = New Bitmap(nfile)
        ' Copying the bitmap through the Bitmap constructor yields 32bpp ARGB whatever the file's
        ' format.
        Dim btmp_org As Bitmap = New Bitmap(page)
        page.Dispose()
        ' A row near the page's edge is cut where the page ends.
        rect.Intersect(New Rectangle(Point.Empty, btmp_org.Size))
        Dim cloned As Bitmap = btmp_org.Clone(rect, btmp_org.PixelFormat)
        Dim txt As String = OCR(cloned)
        btmp_org.Dispose()
        cloned.Dispose()
        Return txt
    End Function

    Private Sub cloneBitmap(ByVal option_n As Integer, ByVal i As String, ByVal x As Integer,
                            ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        ' The bounds are the displayed picture size times 缩比, in image pixels. The width and the
        ' height are clipped to the right and bottom edges, and the crop name is logged to
        ' _file_err.txt.
        If (x > PictureBox1.Width * 缩比) Or (y > PictureBox1.Height * 缩比) Or (x + w > PictureBox1.Width * 缩比) Or (y + h > PictureBox1.Height * 缩比) Then
            ' Example: with 缩比 2 and a 800-pixel-wide box the bound is 1600, so x 1500 with w 200
            ' is cut to w 100.
            w = Math.Min(w, PictureBox1.Width * 缩比 - x)
            h = Math.Min(h, PictureBox1.Height * 缩比 - y)
            Dim writer_err As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(root & "\QT\_file_err.txt", True, utf8WithoutBom)
            writer_err.Write(nfile_noExt & i & ".png" & vbCrLf)
            writer_err.Close()
        End If
        ' Every crop is logged as file|crop name|X|Y|W|H, whether or not an image is written.
        Dim writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(root & "\QT\_file_log.txt", True, utf8WithoutBom)
        writer.Write(ListBox3.SelectedItem.ToString & "|" & nfile_noExt & i & ".png|X:" & x.ToString() & "|Y:" & y.ToString() & "|W:" & w.ToString() & "|H:" & h.ToString() & vbNewLine)
        writer.Close()

        ' When CheckBox4 and NoDraw are both checked, only the log entries are written.
        If CheckBox4.CheckState = CheckState.Checked AndAlso CheckBox_NoDraw.CheckState = CheckState.Checked Then
        Else
            Dim rect As Rectangle = New Rectangle(x, y, w, h)
            Dim btmp_org As Bitmap = New Bitmap(nfile)
            ' White becomes transparent before cropping.
            btmp_org.MakeTransparent(Color.White)
            Dim _PixelFormat As PixelFormat
            ' With CheckBox4 checked, TextBox1 must hold "0", "1", "4" or "8" to choose the crop's
            ' pixel format. Otherwise the page's own format is kept.
            If CheckBox4.CheckState = CheckState.Checked Then
                If TextBox1.Text = "0" Then
                    _PixelFormat = PixelFormat.Format32bppArgb
                ElseIf TextBox1.Text = "1" Then
                    _PixelFormat = PixelFormat.Format1bppIndexed
                ElseIf TextBox1.Text = "4" Then
                    _PixelFormat = PixelFormat.Format4bppIndexed
                ElseIf TextBox1.Text = "8" Then
                    _PixelFormat = PixelFormat.Format8bppIndexed
                End If
            Else
                _PixelFormat = btmp_org.PixelFormat
            End If
            Dim cloned As Bitmap = btmp_org.Clone(rect, _PixelFormat)
            ' An option_n of 0 writes to QT\PSW and 1 writes to QT\PWW. Any other value writes
            ' nothing.
            If option_n = 0 Then
                cloned.Save(IO.Path.GetFullPath(root & "\QT\PSW\" & nfile_noExt & i & ".png"), System.Drawing.Imaging.ImageFormat.Png)
            ElseIf option_n = 1 Then
                cloned.Save(IO.Path.GetFullPath(root & "\QT\PWW\" & nfile_noExt & i & ".png"), System.Drawing.Imaging.ImageFormat.Png)
            End If
            cloned.Dispose()
            btmp_org.Dispose()
        End If
    End Sub

    Private Sub 导出文本ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 导出文本ToolStripMenuItem.Click
        ' The page data is saved before its rows are OCRed into the .OCRed file.
        Save_Pdic()
        ListBox3.SelectedIndex = ListBox3.SelectedIndex
        Split_OCR(0)
    End Sub

    Private Sub 导入文本ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 导入文本ToolStripMenuItem.Click
        LoadTextOcred()
    End Sub

    ''' <summary>
    ''' Split_OCR ends every line with CRLF, so splitting leaves an empty last element and UBound
    ''' equals the line count. That count must match the number of text boxes.
    ''' </summary>
    Private Sub LoadTextOcred()
        Dim path As String = root & "\QT\" & nfile_noExt & ".OCRed"
        Dim CSV As String
        Dim textreader As IO.TextReader = IO.File.OpenText(path)
        CSV = textreader.ReadToEnd
        Dim txt() As String
        txt = Split(CSV, vbCrLf)
        textreader.Close()
        Dim i As Integer = 0
        ' The boxes are sorted by the third and then the second "_" field of their names, the same
        ' order Split_OCR wrote them in, so line k returns to box k.
        Dim CtrlList = PictureBox1.Controls.OfType(Of TextBox)() _
                  .OrderBy(Function(tb) CInt(tb.Name.Split("_")(2))).ThenBy(Function(tb) CInt(tb.Name.Split("_")(1)))
        If CtrlList.Count = UBound(txt) Then
            For Each t In CtrlList
                ' Each line's text after the first backtick goes into its box. For example,
                ' "007|`foo" gives "foo".
                t.Text = txt(i).Split("`")(1)
                i = i + 1
            Next
        Else
            MsgBox("OCR文本文件行数不正确!")
        End If
    End Sub

    Private Sub OCR_to_TB_Page() Handles OCR到当前页ToolStripMenuItem.Click
        ' OCR output is written first and then loaded straight back into the boxes.
        Split_OCR(0)
        LoadTextOcred()
    End Sub

    Private Sub 词条单行切图ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 词条单行切图ToolStripMenuItem.Click
        Split_OCR(1)
    End Sub

    Private Sub Split_OCR(ByVal choice As Integer)
        ' h is (NumericUpDown8 + 2·|NumericUpDown9|)·缩比. For example, 30 and -5 at a 缩比 of 2 give
        ' 80.
        Dim N_Tbs As Integer = PictureBox1.Controls.Count / 3
        Dim h As Integer = (NumericUpDown8.Value + Math.Abs(NumericUpDown9.Value) * 2) * 缩比
        ' The crop width is NumericUpDown3 plus half of LX(0), minus NumericUpDown22, scaled to
        ' image pixels.
        Dim w As Integer = (NumericUpDown3.Value + LX(0) * 0.5 - NumericUpDown22.Value) * 缩比
        Dim TB_string(N_Tbs - 1) As String, TXT_X(N_Tbs - 1) As Integer, TXT_Y(N_Tbs - 1) As Integer
        Dim CtrlList = PictureBox1.Controls.OfType(Of TextBox)() _
                  .OrderBy(Function(tb) CInt(tb.Name.Split("_")(2))).ThenBy(Function(tb) CInt(tb.Name.Split("_")(1)))
        ' With no rows the arrays are empty and the loop does nothing, but the output file is
        ' still created and this title is replaced at the end.
        If N_Tbs = 0 Then Me.Text = "本页无画线词条!"
        Dim ii = 0
        If choice = 1 Then
            ' Choice 1 saves each row crop into QT\PSW and lists the crop names in a .PSWords
            ' file, which is overwritten on each run.
            Dim writer_P As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(root & "\QT\PSW\" & nfile_noExt & ".PSWords", False, utf8WithoutBom)
            For Each TB In CtrlList
                TB_string(ii) = TB.Text
                ' The crop origin is shifted left by 0.66 of NumericUpDown3 and half of LX(0),
                ' right by NumericUpDown22, and up by NumericUpDown9. Fix truncates toward zero.
                TXT_X(ii) = Fix((TB.Location.X - NumericUpDown3.Value * 0.66 - LX(0) * 0.5 + NumericUpDown22.Value) * 缩比)
                TXT_Y(ii) = Fix((TB.Location.Y - NumericUpDown9.Value) * 缩比)
                cloneBitmap(0, "_SW_" & ii.ToString("000"), TXT_X(ii), TXT_Y(ii), w, h)
                writer_P.Write(nfile_noExt & "_SW_" & ii.ToString("000") & ".png" & vbCrLf)
                Me.Text = "导出词条单行切图中..." & (ii + 1).ToString() & "/" & N_Tbs.ToString()
                ii = ii + 1
            Next
            writer_P.Close()
        ElseIf choice = 0 Then
            Dim writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(root & "\QT\" & nfile_noExt & ".OCRed", False, utf8WithoutBom)
            Dim line_Replace_file As String = My.Application.Info.DirectoryPath & "\_Replace.txt"
            ' The replacement rules are reread from the application folder before each OCR run, so
            ' edits take effect without a restart.
            Readlines(line_Replace_file, line_Replace)
            For Each TB In CtrlList
                TB_string(ii) = TB.Text
                TXT_X(ii) = Fix((TB.Location.X - NumericUpDown3.Value * 0.66 - LX(0) * 0.5 + NumericUpDown22.Value) * 缩比)
                TXT_Y(ii) = Fix((TB.Location.Y - NumericUpDown9.Value) * 缩比)
                ' The OCR crop is narrowed by dividing its width by 向右.
                Dim o As String = OCR_PIC(TXT_X(ii), TXT_Y(ii), w / 向右, h)
                ' Each line is written as a three-digit index, "|`" and the text, which is the
                ' format LoadTextOcred parses.
                writer.Write(ii.ToString("000") & "|`" & o & vbCrLf)
                Me.Text = "导出词条单行OCR文本中..." & (ii + 1).ToString() & "/" & N_Tbs.ToString()
                ii = ii + 1
            Next
            writer.Close()
        End If
        Me.Text = "导出完成!"
    End Sub

    Private Sub 词条整体切图ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 词条整体切图ToolStripMenuItem.Click
        ' The whole-entry crop is delegated in full to split_WHOLE_from_PDIC_FOR.
        split_WHOLE_from_PDIC_FOR()
    End Sub
End Class
