Imports Picture_Capture_Ralvirel

''' <summary>One short test a job of JOBS.md, through Form1 as the program joins it.</summary>
Public Class JobsTests

    ''' <summary>
    ''' Both files lie beside the program assembly, so every test shares them. xUnit makes a new
    ''' instance of this class for each test, and the assembly attribute in Book turns off parallel
    ''' runs, so the constructor below runs before each test with no other test touching these files
    ''' at the same time.
    ''' </summary>
    Private ReadOnly LastOpened As String = Path.Combine(ProgramDir, "_LastOpened.ini")
    Private ReadOnly ReplaceRules As String = Path.Combine(ProgramDir, "_Replace.txt")

    ''' <summary>
    ''' Deleting both files first means no book reopened and no replace rules applied are left over
    ''' from an earlier test. File.Delete does nothing when the file is absent, so the first test
    ''' needs no check.
    ''' </summary>
    Public Sub New()
        File.Delete(LastOpened)
        File.Delete(ReplaceRules)
    End Sub

    ''' <summary>Opens a book, sets the parameters and marks the page with 智能画线.</summary>
    Private Sub Marked(f As Form1, root As String, Optional page As Integer = 0)
        ' The order matters: the parameters are set first, then the book is opened at the given
        ' page index, then 智能画线 is clicked. The marking therefore works on that page with values
        ' that fit MakePage's layout.
        Setup(f)
        OpenBook(f, root, page)
        f.智能画线ToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub J01_Start_reopens_the_last_book_its_parameters_and_page()
        ' This first run comes right after the constructor deleted _LastOpened.ini, so it must
        ' list no pages and raise no message box.
        Run(Sub(f)
                Assert.Equal(0, f.ListBox3.Items.Count)
                Assert.Empty(Messages)
            End Sub)
        Dim root = MakeBook("p001.png", "p002.png")
        Run(Sub(f)
                ' Page index 1 is marked and saved, then 保存参数 writes _LastOpened.ini and
                ' _Mysettings.ini for the next run to read back.
                Marked(f, root, 1)
                f.另存ToolStripMenuItem.PerformClick()
                f.保存参数ToolStripMenuItem.PerformClick()
            End Sub)
        ' The pdic is read between runs so that the third run's save can be compared with it
        ' character for character.
        Dim saved = File.ReadAllText(root & "p002.pdic")
        ' A new run starts from Form1's default instance again. It is expected to reopen the same
        ' root and page list, the 340 from Setup, page p002 at its 800 px width, and its 8 saved
        ' markers (4 headwords in each of 2 columns).
        Run(Sub(f)
                Assert.Equal(root, f.root)
                Assert.Equal({"p001.png", "p002.png"}, f.ListBox3.Items.Cast(Of String))
                Assert.Equal(340D, f.NumericUpDown3.Value)
                Assert.Equal("p002.png", f.ListBox3.SelectedItem)
                Assert.Equal(800, f.PictureBox1.Image.Width)
                Assert.Equal(8, Markers(f).Count)
                ' Saving again without edits must reproduce the pdic exactly, so reloading markers
                ' must not shift any position they were saved with.
                f.另存ToolStripMenuItem.PerformClick()
                Assert.Equal(saved, File.ReadAllText(root & "p002.pdic"))
            End Sub)
    End Sub

    <Fact>
    Public Sub J02_Open_lists_the_pages_and_reads_the_words_list()
        ' The page list should hold only the two images. The .jpg checks that a second image type
        ' is accepted, and notes.txt, wordslist.txt and the QT folder must all be left out.
        Dim root = MakeBook("p001.png", "p002.jpg")
        File.WriteAllText(root & "notes.txt", "")
        Run(Sub(f)
                ' SelectedPath is given without its trailing separator, yet f.root is expected to
                ' end with one again, as MakeBook's root does.
                f.FolderBrowserDialog1.SelectedPath = root.TrimEnd(Path.DirectorySeparatorChar)
                f.打开ToolStripMenuItem.PerformClick()
                Assert.Equal(root, f.root)
                Assert.Equal({"p001.png", "p002.jpg"}, f.ListBox3.Items.Cast(Of String))
                Assert.Equal({"abbey", "abide"}, f.wordslist)
                ' Reopening after wordslist.txt is gone must empty wordslist rather than keep the
                ' old words, while the page list stays at 2.
                File.Delete(root & "wordslist.txt")
                Calls(f, "OpenFile", root)
                Assert.Empty(f.wordslist)
                Assert.Equal(2, f.ListBox3.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub J03_A_page_is_shown_with_its_column_lines_or_its_saved_markers()
        Dim root = MakeBook("p001.png", "p002.png")
        ' A .png that is not an image is still listed. Selecting it later must raise exactly one
        ' message box, 非图片, which Book's timer answers.
        File.WriteAllText(root & "p003.png", "not an image")
        Run(Sub(f)
                Marked(f, root)
                ' At 800 px the page is shown at scale 1.0. The column lines LX are expected at 42
                ' and 422, two px right of MakePage's headword x of 40 and 420.
                Assert.Equal(1.0F, f.缩比)
                Assert.Equal({42, 422}, f.LX)
                ' Markers sorts by Left, then Top, so index 2 is the third headword of column 0.
                Markers(f)(2).Text = "ability"
                f.另存ToolStripMenuItem.PerformClick()
                ' Page index 1 has no saved pdic and shows no markers. Going back to page 0 must
                ' reload all 8 markers, including the edited text, and the same column lines.
                f.ListBox3.SelectedIndex = 1
                Assert.Empty(Markers(f))
                f.ListBox3.SelectedIndex = 0
                Assert.Equal(8, Markers(f).Count)
                Assert.Equal("ability", Markers(f)(2).Text)
                Assert.Equal({42, 422}, f.LX)
                f.ListBox3.SelectedIndex = 2
                Assert.Equal({"非图片"}, Messages)
                ' p004.png is p001 with a gray band from x 100 to 700 and y 300 to 400 across both
                ' columns. OpenFile is called again so the new file is listed, and the second
                ' column line must still be found between 410 and 425 despite the band.
                Using page As New Bitmap(root & "p001.png"), g = Graphics.FromImage(page)
                    g.FillRectangle(Brushes.Gray, 100, 300, 600, 100)
                    page.Save(root & "p004.png")
                End Using
                Calls(f, "OpenFile", root)
                f.ListBox3.SelectedIndex = 3
                Assert.InRange(f.LX(1), 410, 425)
            End Sub)
    End Sub

    <Fact>
    Public Sub J03_A_scaled_page_saves_the_same_pdic_after_reopening()
        Dim root = MakeBook("p.png")
        ' wide.png is the page stretched 2.5 times to 2000×1500. It sorts after p.png, so it is
        ' page index 1.
        Using page As New Bitmap(root & "p.png"), wide As New Bitmap(page, 2000, 1500)
            wide.Save(root & "wide.png", Imaging.ImageFormat.Png)
        End Using
        Run(Sub(f)
                f.CheckBox_M.Checked = True
                OpenBook(f, root, 1)
                ' A 缩比 above 1.5 means the page is shown reduced. The two clicks are in
                ' PictureBox1 coordinates, so the saved pdic must pass through that scale on the
                ' way out and on the way back.
                Assert.True(f.缩比 > 1.5F)
                Click(f, MouseButtons.Left, 100, 77)
                Click(f, MouseButtons.Left, 500, 201)
                f.另存ToolStripMenuItem.PerformClick()
                Dim saved = File.ReadAllText(root & "wide.pdic")
                ' Turning away and back reloads the markers from wide.pdic. Saving them again must
                ' give the same text, so converting between shown and image coordinates must not
                ' drift by rounding.
                f.ListBox3.SelectedIndex = 0
                f.ListBox3.SelectedIndex = 1
                Assert.Equal(2, Markers(f).Count)
                f.另存ToolStripMenuItem.PerformClick()
                Assert.Equal(saved, File.ReadAllText(root & "wide.pdic"))
            End Sub)
    End Sub

    <Fact>
    Public Sub J04_Auto_marking_puts_a_marker_above_each_headword_of_each_column()
        Dim root = MakeBook("p001.png", "p002.png")
        Run(Sub(f)
                Marked(f, root)
                ' Each marker is expected at its column line + 224 and within 8 px below its
                ' headword's y. For example, marker 5 (column 1, row 1) has Left 422 + 224 = 646
                ' and Top between 98 and 106.
                Dim m = Markers(f)
                Assert.Equal(8, m.Count)
                For i As Integer = 0 To 7
                    Assert.Equal(If(i < 4, 42, 422) + 224, m(i).Left)
                    Assert.InRange(m(i).Top, 40 + (i Mod 4) * 58, 48 + (i Mod 4) * 58)
                Next
                ' 24 controls for 8 markers means each marker brings two controls besides its
                ' TextBox. J07 shows that one of them is a PictureBox bar.
                Assert.Equal(24, f.PictureBox1.Controls.Count)
                ' With CheckBox_M checked and new values in NumericUpDown5 and NumericUpDown3,
                ' marking page index 1 is expected to give only 4 markers and exactly one message
                ' box.
                f.CheckBox_M.Checked = True
                f.NumericUpDown5.Value = 40
                f.NumericUpDown3.Value = 400
                f.ListBox3.SelectedIndex = 1
                f.智能画线ToolStripMenuItem.PerformClick()
                Assert.Equal(4, Markers(f).Count)
                Assert.Single(Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub J05_Mouse_marks_a_column_remarks_it_and_turns_the_page()
        Dim root = MakeBook("p001.png", "p002.png")
        Run(Sub(f)
                Setup(f)
                OpenBook(f, root)
                ' A right click at x 421 marks that column: all four markers get Left 421 + 224 =
                ' 645.
                Click(f, MouseButtons.Right, 421, 100)
                Assert.Equal(4, Markers(f).Count)
                Assert.All(Markers(f), Sub(t) Assert.Equal(421 + 224, t.Left))
                Click(f, MouseButtons.Left, 500, 300)
                Assert.Equal("MyTextBox5_300_421", Markers(f).Last.Name)
                ' With CheckBox_NoDraw checked, the left click adds no marker, so the count stays
                ' at 5.
                f.CheckBox_NoDraw.Checked = True
                Click(f, MouseButtons.Left, 100, 300)
                Assert.Equal(5, Markers(f).Count)
                f.CheckBox_NoDraw.Checked = False
                ' With DELETE in TextBox1, a right click is expected to turn to the next page,
                ' index 1.
                f.TextBox1.Text = "DELETE"
                Click(f, MouseButtons.Right, 100, 300)
                Assert.Equal(1, f.ListBox3.SelectedIndex)
            End Sub)
    End Sub

    <Fact>
    Public Sub J06_An_illustration_outline_is_drawn_and_saved()
        Dim root = MakeBook("p001.png")
        Run(Sub(f)
                Setup(f)
                OpenBook(f, root)
                ' In illustration mode each left click adds an outline point, and the right click
                ' closes the outline into control p001_POLYGON_#1, whose text names page, label
                ' P_01 and page again.
                f.CheckBox_illustration.Checked = True
                Click(f, MouseButtons.Left, 100, 100)
                Click(f, MouseButtons.Left, 200, 100)
                Click(f, MouseButtons.Left, 200, 180)
                Click(f, MouseButtons.Right, 150, 150)
                Assert.Equal("p001|P_01|1|p001|", f.PictureBox1.Controls("p001_POLYGON_#1").Text)
                f.另存ToolStripMenuItem.PerformClick()
                ' Each PPP line is tab-separated: a 1, the outline's text, then every point
                ' written as "|x,y", ending in CRLF.
                Assert.Equal("1" & vbTab & "p001|P_01|1|p001|" & vbTab & "|100,100|200,100|200,180" & vbCrLf, File.ReadAllText(root & "p001.PPP"))
                For Each p In {New Point(300, 300), New Point(400, 300), New Point(400, 380)}
                    Click(f, MouseButtons.Left, p.X, p.Y)
                Next
                Click(f, MouseButtons.Right, 350, 350)
                Dim second = f.PictureBox1.Controls("p001_POLYGON_#2")
                ' Oemtilde on outline #1 removes it. The save then writes only the second outline,
                ' under its label P_02.
                Raise(f.PictureBox1.Controls("p001_POLYGON_#1"), "OnKeyDown", New KeyEventArgs(Keys.Oemtilde))
                f.另存ToolStripMenuItem.PerformClick()
                Assert.Equal("1" & vbTab & "p001|P_02|1|p001|" & vbTab & "|300,300|400,300|400,380" & vbCrLf, File.ReadAllText(root & "p001.PPP"))
                Raise(second, "OnKeyDown", New KeyEventArgs(Keys.Oemtilde))
                f.另存ToolStripMenuItem.PerformClick()
                ' With both outlines removed, the PPP file is still written, and it is empty:
                ' ReadAllText would throw if the file were deleted.
                Assert.Equal("", File.ReadAllText(root & "p001.PPP"))
                Assert.Empty(Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub J07_Marker_boxes_colour_their_words_and_answer_keys_and_hover()
        Dim root = MakeBook("p001.png", "p002.png")
        Run(Sub(f)
                Marked(f, root)
                Dim m = Markers(f)
                ' Expected background colours: light grey for empty text, green for abbey (in
                ' wordslist), orange for text starting with |, and pink for abbot (not in
                ' wordslist).
                For Each c In {("", Color.FromArgb(240, 240, 240)), ("abbey", Color.FromArgb(179, 253, 221)),
                               ("|abbey noun", Color.FromArgb(255, 165, 0)), ("abbot", Color.FromArgb(252, 229, 232))}
                    m(0).Text = c.Item1
                    Assert.Equal(c.Item2.ToArgb, m(0).BackColor.ToArgb)
                Next
                ' A marker's bar is the PictureBox whose Tag equals the marker's Handle. Moving
                ' the mouse over it must set the bar's tooltip to the marker's text.
                Dim bar = f.PictureBox1.Controls.OfType(Of PictureBox).First(Function(b) b.Tag.Equals(m(1).Handle))
                m(1).Text = "abide"
                Raise(bar, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 1, 0))
                Assert.Equal("abide", f.ToolTip1.GetToolTip(bar))
                ' Oemtilde deletes the marker together with its two other controls, so 24 becomes
                ' 21. p001.pdic is written at once with 7 lines, although this test never clicked
                ' save.
                Raise(m(1), "OnKeyDown", New KeyEventArgs(Keys.Oemtilde))
                Assert.Equal(7, Markers(f).Count)
                Assert.Equal(21, f.PictureBox1.Controls.Count)
                Assert.Equal(7, File.ReadAllLines(root & "p001.pdic").Length)
                ' m still holds the list from before the deletion, so m(1) is gone. Enter on m(0)
                ' must move to m(2), the next marker down column 0, and Up must come back to m(0).
                Raise(m(0), "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Assert.Same(m(2), f.SplitContainer2.ActiveControl)
                Raise(m(2), "OnKeyDown", New KeyEventArgs(Keys.Up))
                Assert.Same(m(0), f.SplitContainer2.ActiveControl)
                m(7).Select()
                Raise(m(7), "OnKeyDown", New KeyEventArgs(Keys.PageUp))
                Assert.Same(m(2), f.SplitContainer2.ActiveControl)
                ' Four more markers are added in column 0 so that Down has enough boxes to step
                ' through.
                For Each y In {100, 158, 216, 274}
                    Click(f, MouseButtons.Left, 100, y)
                Next
                ' Shrinking the window to 250 px leaves Panel2 too small to show every marker.
                ' Each of the ten Down presses must move focus and scroll the new box fully inside
                ' Panel2's client area.
                f.WindowState = FormWindowState.Normal
                f.Height = 250
                Dim p = f.SplitContainer2.Panel2
                m(0).Select()
                For i As Integer = 1 To 10
                    Dim box As Control = f.SplitContainer2.ActiveControl
                    Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Down))
                    Assert.NotSame(box, f.SplitContainer2.ActiveControl)
                    box = f.SplitContainer2.ActiveControl
                    Dim r = p.RectangleToClient(box.Parent.RectangleToScreen(box.Bounds))
                    Assert.True(p.ClientRectangle.Contains(r), $"{i}: {r}")
                Next
                ' The first PageDown turns to page index 1. The book has only two pages, so a
                ' second PageDown must leave the index at 1.
                Raise(m(2), "OnKeyDown", New KeyEventArgs(Keys.PageDown))
                Assert.Equal(1, f.ListBox3.SelectedIndex)
                Raise(m(2), "OnKeyDown", New KeyEventArgs(Keys.PageDown))
                Assert.Equal(1, f.ListBox3.SelectedIndex)
            End Sub)
    End Sub

    <Fact>
    Public Sub J08_Save_writes_the_words_sorted_by_column_then_row()
        Dim root = MakeBook("p001.png", "p002.png")
        Run(Sub(f)
                Marked(f, root)
                Dim m = Markers(f)
                m(0).Text = "abbey"
                m(4).Text = "abolish"
                f.另存ToolStripMenuItem.PerformClick()
                Dim lines = File.ReadAllLines(root & "p001.pdic")
                Assert.Equal(8, lines.Length)
                Assert.Equal("abbey#42#" & m(0).Top & "#5.25#" & Fix(m(0).Top / 800 * 10000) / 100 & "#p001#@#p002", lines(0))
                Assert.StartsWith("abolish#422#" & m(4).Top & "#", lines(4))
                ' Sorting by x*10000+y must leave the order unchanged, so column 0's lines come
                ' before column 1's, each column top to bottom. Every y here stays below 10000, so
                ' the key cannot mix columns.
                Assert.Equal(lines.OrderBy(Function(l) CInt(l.Split("#"c)(1)) * 10000 + CInt(l.Split("#"c)(2))), lines)
            End Sub)
    End Sub

    <Fact>
    Public Sub J09_Clear_removes_the_markers_or_empties_their_words()
        Dim root = MakeBook("p001.png")
        Run(Sub(f)
                Marked(f, root)
                Markers(f)(0).Text = "abbey"
                ' 清除文本 keeps all 8 markers and empties their text. 清除画线 removes every control from
                ' PictureBox1, bars included.
                f.清除文本ToolStripMenuItem.PerformClick()
                Assert.Equal(8, Markers(f).Count)
                Assert.All(Markers(f), Sub(t) Assert.Equal("", t.Text))
                f.清除画线ToolStripMenuItem.PerformClick()
                Assert.Equal(0, f.PictureBox1.Controls.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub J10_OCR_exports_the_read_lines_with_the_rules_and_imports_them()
        Dim root = MakeBook("p001.png")
        ' _Replace.txt holds tab-separated rules: an N rule from abbey to ABBEY, and an R rule
        ' whose regex adds a period after a final noun or verb. The expected lines show the R rule
        ' applied and abbey left unchanged.
        File.WriteAllLines(ReplaceRules, {"N" & vbTab & "abbey" & vbTab & "ABBEY", "R" & vbTab & " (noun|verb)$" & vbTab & " $1."})
        Run(Sub(f)
                Marked(f, root)
                f.CheckBox0.Checked = True
                f.导出文本ToolStripMenuItem.PerformClick()
                ' Each OCRed line is a three-digit marker index, then "|`", then the read text.
                Dim lines = File.ReadAllLines(root & "QT/p001.OCRed")
                Assert.Equal({"000|`abbey noun.", "001|`abide verb.", "002|`ability noun.", "003|`aboard adverb",
                              "004|`abolish verb.", "005|`abound verb.", "006|`abroad adverb", "007|`absent adjective"}, lines)
                ' Importing must drop the five leading characters ("000|`") and fill the markers
                ' in the order of the file's lines.
                f.导入文本ToolStripMenuItem.PerformClick()
                Assert.Equal(lines.Select(Function(l) l.Substring(5)), Markers(f).Select(Function(t) t.Text))
                ' A file with one line for eight markers must be refused, with the message below
                ' as the only message box.
                File.WriteAllText(root & "QT/p001.OCRed", "000|`one" & vbCrLf)
                f.导入文本ToolStripMenuItem.PerformClick()
                Assert.Equal({"OCR文本文件行数不正确!"}, Messages)
                f.清除文本ToolStripMenuItem.PerformClick()
                ' After clearing, OCR into the current page must fill marker 0 directly, with the
                ' R rule already applied.
                f.OCR到当前页ToolStripMenuItem.PerformClick()
                Assert.Equal("abbey noun.", Markers(f)(0).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub J10_OCR_reads_a_bilevel_page()
        Dim root = MakeBook()
        ' The page is stored at one bit per pixel, and no rule file exists (the constructor
        ' deleted it). OCR must still read the eight headwords exactly as drawn, without periods.
        MakeBilevelPage(root & "p001.png")
        Run(Sub(f)
                Marked(f, root)
                f.OCR到当前页ToolStripMenuItem.PerformClick()
                Assert.Equal(Heads(0).Concat(Heads(1)), Markers(f).Select(Function(t) t.Text))
            End Sub)
    End Sub

    <Fact>
    Public Sub J11_Row_cuts_are_written_per_marker()
        Dim root = MakeBook("p001.png")
        Run(Sub(f)
                Marked(f, root)
                ' A ninth marker at y 590, close to the 600 px bottom, gives nine row cuts, 000 to
                ' 008, each listed in p001.PSWords.
                Click(f, MouseButtons.Left, 100, 590)
                f.词条单行切图ToolStripMenuItem.PerformClick()
                Assert.Equal(Enumerable.Range(0, 9).Select(Function(i) "p001_SW_" & i.ToString("000") & ".png"), File.ReadAllLines(root & "QT/PSW/p001.PSWords"))
                Using cut As New Bitmap(root & "QT/PSW/p001_SW_008.png"), low As New Bitmap(root & "QT/PSW/p001_SW_004.png")
                    ' For this layout every cut is expected 341 px wide, with cut 004 only 13 px
                    ' tall against 32 for cut 008.
                    Assert.Equal(New Size(341, 32), cut.Size)
                    Assert.Equal(New Size(341, 13), low.Size)
                End Using
                ' Export must then write one OCRed line per marker, 9 in all, counting the added
                ' one.
                f.导出文本ToolStripMenuItem.PerformClick()
                Assert.Equal(9, File.ReadAllLines(root & "QT/p001.OCRed").Length)
            End Sub)
    End Sub

    <Fact>
    Public Sub J12_Whole_entry_cuts_follow_the_pdic_of_each_page_in_the_range()
        Dim root = MakeBook("p001.png", "p002.png", "p003.png")
        File.WriteAllText(root & "QT/_SpecialPages.txt", "p001" & vbTab & vbTab & "650")
        Run(Sub(f)
                ' p002 and then p001 are each marked and saved, so both pages of the range p001 to
                ' p002 have a pdic before the whole entry cut runs.
                Marked(f, root, 1)
                f.另存ToolStripMenuItem.PerformClick()
                f.ListBox3.SelectedIndex = 0
                f.智能画线ToolStripMenuItem.PerformClick()
                f.另存ToolStripMenuItem.PerformClick()
                f.TextBox2.Text = "p001"
                f.TextBox3.Text = "p002"
                f.词条整体切图ToolStripMenuItem.PerformClick()
                For Each p In {"p001", "p002"}
                    Dim lines = File.ReadAllLines(root & "QT/PWW/" & p & ".PWWords")
                    Assert.Equal(8, lines.Length)
                    ' Each PWWords line holds the page file, a three-digit entry index, an empty
                    ' field, and the cut file. The cut name ends in a part number in brackets.
                    Assert.Equal(p & ".png|000||" & p & "_WW_000(1).png", lines(0))
                    Assert.True(File.Exists(root & "QT/PWW/" & p & "_WW_007(1).png"))
                Next
                Using cut As New Bitmap(root & "QT/PWW/p001_WW_000(1).png")
                    Assert.Equal(New Size(380, 59), cut.Size)
                End Using

                ' Four columns; the entry of column 1 runs on through the whole of column 2.
                WriteCrLf(root & "p003.pdic", {"a#20#100#2.5#12.5#p003#p002#@", "b#220#100#27.5#12.5#p003#p002#@", "c#620#100#77.5#12.5#p003#p002#@"})
                f.CheckBox_M.Checked = True
                f.NumericUpDown1.Value = 4
                f.NumericUpDown3.Value = 180
                f.NumericUpDown2.Value = 20
                f.NumericUpDown6.Value = 20
                f.ListBox3.SelectedIndex = 2
                f.TextBox2.Text = ""
                f.词条整体切图ToolStripMenuItem.PerformClick()
                ' The last seven characters of a line such as p003_WW_001(2).png are "(2).png", so
                ' Substring(Length - 7, 3) yields "(2)". Entry 001 (word b at x 220) is expected
                ' in three parts, listed as (2), (3), (1).
                Assert.Equal({"(2)", "(3)", "(1)"}, File.ReadAllLines(root & "QT/PWW/p003.PWWords").Where(Function(l) l.Contains("|001|")).Select(Function(l) l.Substring(l.Length - 7, 3)))
                Using cut As New Bitmap(root & "QT/PWW/p003_WW_001(2).png")
                    ' Part 2 covers a whole column and is expected to be 199×559.
                    Assert.Equal(New Size(199, 559), cut.Size)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub J13_Parameters_are_saved_and_loaded_back()
        Dim root = MakeBook("p001.png")
        Run(Sub(f)
                Setup(f)
                OpenBook(f, root)
                ' Index 3 of ComboBox1 is the item "fra", as the end of this test checks.
                f.ComboBox1.SelectedIndex = 3
                f.保存参数ToolStripMenuItem.PerformClick()
                ' _LastOpened.ini holds the root, then @, then the file name of the shown page.
                Assert.Equal(root & "@p001.png", File.ReadAllText(LastOpened))
                Dim fields = File.ReadAllText(root & "_Mysettings.ini").Split("@"c)
                ' _Mysettings.ini has 32 fields split on @: root, page, a 2, then Setup's 40, 340
                ' and 40. Form2_Load reads fields 19 to 31 of the same file, which are the last of
                ' the 32.
                Assert.Equal({root, "p001.png", "2", "40", "340", "40"}, fields.Take(6))
                Assert.Equal(32, fields.Length)
                ' This test never set NumericUpDown16, so the expected 5 is simply the value it
                ' held when saved. Loading must undo all three changes.
                f.NumericUpDown3.Value = 500
                f.NumericUpDown16.Value = 9
                f.ComboBox1.SelectedIndex = 0
                f.载入参数ToolStripMenuItem.PerformClick()
                Assert.Equal(340D, f.NumericUpDown3.Value)
                Assert.Equal(5D, f.NumericUpDown16.Value)
                Assert.Equal("fra", f.ComboBox1.SelectedItem)
            End Sub)
    End Sub

    <Fact>
    Public Sub J14_Proofreading_lists_the_words_list_and_reloads_it()
        Dim root = MakeBook("p001.png")
        Run(Sub(f)
                OpenBook(f, root)
                ' _Mysettings.ini does not exist yet, so Form2_Load skips it, keeps its 12-point
                ' default and lists Form1.wordslist.
                f.校对ToolStripMenuItem.PerformClick()
                Dim f2 As Form2 = Global.Picture_Capture_Ralvirel.My.MyProject.Forms.Form2
                Assert.True(f2.Visible)
                Assert.Equal({"abbey", "abide"}, f2.ListBox1.Items.Cast(Of String))
                Assert.Equal(12.0F, f2.ListBox1.Font.Size)
                ' Form2's TextBox1 and font fields are set before 保存参数, so they go into the fields
                ' Form2_Load reads.
                f2.TextBox1.Text = "p001 done"
                f2.F2_Font_Size = 16
                f2.F2_Font_Style = "Bold+Italic"
                f.保存参数ToolStripMenuItem.PerformClick()
                File.WriteAllLines(root & "wordslist.txt", {"abbot"})
                ' 重载校对 must leave a shown Form2 again. Its Load reads the saved size and style
                ' back, and "Bold+Italic" is split on + and each part parsed into FontStyle.
                f.重载校对ToolStripMenuItem.PerformClick()
                f2 = Global.Picture_Capture_Ralvirel.My.MyProject.Forms.Form2
                Assert.True(f2.Visible)
                Assert.Equal({"abbot"}, f2.ListBox1.Items.Cast(Of String))
                Assert.Equal("p001 done", f2.TextBox1.Text)
                Assert.Equal(16.0F, f2.ListBox1.Font.Size)
                Assert.Equal(FontStyle.Bold Or FontStyle.Italic, f2.ListBox1.Font.Style)
            End Sub)
    End Sub

    <Fact>
    Public Sub J15_Automatic_modes_work_each_next_page_and_stop_at_the_last()
        Dim root = MakeBook("p001.png", "p002.png")
        Run(Sub(f)
                Setup(f)
                OpenBook(f, root)
                f.NumericUpDown16.Value = 1
                ' Each mode is started from page 0 through OnClick. Timer1 must then run, go to
                ' the next page, and at the last page uncheck the box and stop.
                For Each mode In {f.CheckBox_AutoDraw, f.CheckBox_AutoOCR, f.CheckBox_Auto_Split}
                    f.ListBox3.SelectedIndex = 0
                    Raise(mode, "OnClick", EventArgs.Empty)
                    Assert.True(f.Timer1.Enabled)
                    ' WaitFor pumps messages so that Timer1's ticks run on this thread. The 10
                    ' seconds bound the wait if a mode never ends.
                    WaitFor(Function() Not mode.Checked, 10)
                    Assert.False(mode.Checked)
                    Assert.False(f.Timer1.Enabled)
                    Assert.Equal(1, f.ListBox3.SelectedIndex)
                Next
                ' Only p002.pdic is expected, because each run begins on page 0 and works the next
                ' page. Its first word, "abbey noun", shows that AutoOCR filled the markers, since
                ' every page draws the same headwords.
                Assert.StartsWith("abbey noun#42#", File.ReadAllLines(root & "p002.pdic")(0))
                Assert.Equal(8, File.ReadAllLines(root & "QT/PWW/p002.PWWords").Length)
                Assert.False(File.Exists(root & "p001.pdic"))
            End Sub)
    End Sub

    <Fact>
    Public Sub J16_Go_to_page_selects_the_named_page_or_says_it_is_unknown()
        Dim root = MakeBook("p001.png", "p002.png")
        Run(Sub(f)
                Setup(f)
                OpenBook(f, root)
                f.TextBox1.Text = "p002"
                ' Button1 selects the page whose name without extension is in TextBox1. An empty
                ' name and an unknown one must each give the same message.
                f.Button1.PerformClick()
                Assert.Equal(1, f.ListBox3.SelectedIndex)
                f.TextBox1.Text = ""
                f.Button1.PerformClick()
                f.TextBox1.Text = "p009"
                f.Button1.PerformClick()
                Assert.Equal({"请输入正确的页面文件名!", "请输入正确的页面文件名!"}, Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub J17_Page_profiles_list_the_brightness_of_rows_and_columns()
        Dim root = MakeBook("p001.png", "p002.png")
        Run(Sub(f)
                Setup(f)
                OpenBook(f, root)
                ' TextBox2 and TextBox3 set the range 40 to 49. For TOP and RIGHT, Button2 writes
                ' one tab-separated line per page and position: 2 pages × 10 = 20 lines.
                f.TextBox2.Text = "40"
                f.TextBox3.Text = "49"
                For Each c In {("TOP", "_PIC_LINE_PX_DATA.txt"), ("RIGHT", "_PIC_RIGHT_PX_DATA.txt")}
                    f.TextBox1.Text = c.Item1
                    f.Button2.PerformClick()
                    Dim lines = File.ReadAllLines(root & c.Item2)
                    Assert.Equal(20, lines.Length)
                    Assert.Equal("p001" & vbTab & "40" & vbTab & "1000", lines(0))
                    Assert.StartsWith("p002" & vbTab & "49" & vbTab, lines(19))
                    Assert.InRange(CInt(lines(19).Split(vbTab)(2)), 1, 999)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub J18_Words_of_pages_go_into_the_pdic_files_of_the_range()
        Dim root = MakeBook("p001.png", "p002.png", "p003.png")
        Run(Sub(f)
                Marked(f, root, 1)
                ' The copy gives p001 the same 8 lines as p002, so both pages of the range have a
                ' pdic for the words to go into.
                Markers(f)(0).Text = "a"
                f.另存ToolStripMenuItem.PerformClick()
                Dim drawn = File.ReadAllLines(root & "p002.pdic")
                File.Copy(root & "p002.pdic", root & "p001.pdic")
                f.ListBox3.SelectedIndex = 0
                ' Sixteen words for 16 lines: p001 is expected to take w1 to w8 and p002 w9 to
                ' w16. Every line keeps what follows its first #.
                WriteCrLf(root & "_WordsOfPages.txt", Enumerable.Range(1, 16).Select(Function(i) "w" & i))
                f.TextBox2.Text = "p001"
                f.TextBox3.Text = "p002"
                f.Button2.PerformClick()
                ' The confirmation comes first and is answered Yes; the summary of the range
                ' follows and is answered OK.
                Assert.Equal("本操作会替代所选范围内页面的所有词条! 是否继续?", Messages(0))
                Assert.StartsWith("选定范围内页面: p001.png 至 p002.png", Messages(1))
                Assert.Equal("w9" & drawn(0).Substring(drawn(0).IndexOf("#")), File.ReadAllLines(root & "p002.pdic")(0))
                Assert.StartsWith("w1#42#", File.ReadAllLines(root & "p001.pdic")(0))
                Assert.Equal(8, File.ReadAllLines(root & "p001.pdic").Length)
                ' Twelve words for sixteen lines: the last four lines are left without a word.
                WriteCrLf(root & "_WordsOfPages.txt", Enumerable.Range(1, 12).Select(Function(i) "w" & i))
                f.Button2.PerformClick()
                Assert.Equal(drawn.Skip(4).Select(Function(l) l.Substring(l.IndexOf("#"))), File.ReadAllLines(root & "p002.pdic").Skip(4))

                ' Now the words file holds whole pdic lines. The first three of p002's lines get
                ' their page fields rewritten by Replace, and the other five are kept as they are.
                ' The range is widened to p003, which has no pdic.
                f.CheckBox4.Checked = True
                f.CheckBox_NoDraw.Checked = True
                WriteCrLf(root & "_WordsOfPages.txt", drawn.Take(3).Select(Function(l) "new" & l.Replace("#p002#p001#", "#p001#@#")).Concat(drawn.Skip(3)))
                f.TextBox3.Text = "p003"
                f.Button2.PerformClick()
                Assert.Contains("本页面无.pdic文件, 请先画线!" & vbNewLine & "p003.png", Messages)
                ' p001 is expected to end with the 3 rewritten lines and p002 with the other 5.
                ' p003, lacking a pdic, gives the message checked above.
                Assert.Equal(3, File.ReadAllLines(root & "p001.pdic").Length)
                Assert.Equal(5, File.ReadAllLines(root & "p002.pdic").Length)

                ' With START, the PWWords files are expected to hold 4 and 6 lines, one more than
                ' the 3 and 5 pdic lines of each page.
                f.TextBox1.Text = "START"
                f.Button2.PerformClick()
                Assert.Equal(4, File.ReadAllLines(root & "QT/PWW/p001.PWWords").Length)
                Assert.Equal(6, File.ReadAllLines(root & "QT/PWW/p002.PWWords").Length)
            End Sub)
    End Sub

    <Fact>
    Public Sub J19_OCR_reads_with_the_chosen_language()
        Dim root = MakeBook("p001.png")
        Run(Sub(f)
                Marked(f, root)
                f.ComboBox1.SelectedIndex = 3
                f.OCR到当前页ToolStripMenuItem.PerformClick()
                ' The French legacy model reads b as h where the English one does not.
                Assert.Equal("ahhey noun", Markers(f)(0).Text)
                ' Column 1's headwords are expected exactly as drawn, so the French reading
                ' differs only where the comment above says.
                Assert.Equal(Heads(1), Markers(f).Skip(4).Select(Function(t) t.Text))
            End Sub)
    End Sub

    <Fact>
    Public Sub J20_J21_Markers_hide_and_their_bars_take_the_line_height()
        Dim root = MakeBook("p001.png")
        Run(Sub(f)
                Marked(f, root)
                ' CheckBox_NoShow must hide and then show every control on PictureBox1, markers
                ' and bars alike. NumericUpDown12 must then set every bar's height at once, here
                ' to 6.
                f.CheckBox_NoShow.Checked = True
                Assert.All(f.PictureBox1.Controls.Cast(Of Control), Sub(c) Assert.False(c.Visible))
                f.CheckBox_NoShow.Checked = False
                Assert.All(f.PictureBox1.Controls.Cast(Of Control), Sub(c) Assert.True(c.Visible))
                f.NumericUpDown12.Value = 6
                Assert.All(f.PictureBox1.Controls.OfType(Of PictureBox), Sub(b) Assert.Equal(6, b.Height))
            End Sub)
    End Sub
End Class
