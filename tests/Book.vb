Imports System.Reflection
Imports System.Threading
Imports Picture_Capture_Ralvirel

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: a book folder with two-column pages drawn here, and Form1 run on its own STA
''' thread as the program runs it, with every message box answered and its text kept.
''' </summary>
Public Module Book
    ' The headwords of column 0 and column 1 of every page; each has an indented line below it.
    Public ReadOnly Heads()() As String = {
        New String() {"abbey noun", "abide verb", "ability noun", "aboard adverb"},
        New String() {"abolish verb", "abound verb", "abroad adverb", "absent adjective"}}
    Public Messages As New List(Of String)

    ''' <summary>A book folder with the given pages, wordslist.txt and QT/PSW, QT/PWW.</summary>
    Public Function MakeBook(ParamArray pages() As String) As String
        Dim root As String = Path.Combine(Path.GetTempPath(), "book" & Guid.NewGuid.ToString("N").Substring(0, 8)) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(root & "QT/PSW")
        Directory.CreateDirectory(root & "QT/PWW")
        File.WriteAllText(root & "QT/_SpecialPages.txt", "")
        File.WriteAllLines(root & "wordslist.txt", {"abbey", "abide"})
        For Each p In pages
            MakePage(root & p)
        Next
        Return root
    End Function

    ''' <summary>An 800×600 page: headwords flush left at x 40 and 420, one indented line each.</summary>
    Public Sub MakePage(file As String)
        Using bmp As New Bitmap(800, 600), g As Graphics = Graphics.FromImage(bmp), font As New Font("DejaVu Sans", 21, FontStyle.Bold, GraphicsUnit.Pixel)
            g.Clear(Color.White)
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
            For c As Integer = 0 To 1
                For i As Integer = 0 To 3
                    g.DrawString(Heads(c)(i), font, Brushes.Black, 40 + c * 380, 40 + i * 58)
                    g.DrawString("tells what it means", font, Brushes.Black, 68 + c * 380, 69 + i * 58)
                Next
            Next
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>The page of MakePage in one bit per pixel, as a bilevel scan is stored.</summary>
    Public Sub MakeBilevelPage(file As String)
        MakePage(file)
        Using page As New Bitmap(file), bits As New Bitmap(page.Width, page.Height, Imaging.PixelFormat.Format1bppIndexed)
            Dim data = bits.LockBits(New Rectangle(Point.Empty, bits.Size), Imaging.ImageLockMode.WriteOnly, bits.PixelFormat)
            Dim row(data.Stride - 1) As Byte
            For y As Integer = 0 To page.Height - 1
                Array.Clear(row, 0, row.Length)
                For x As Integer = 0 To page.Width - 1
                    If page.GetPixel(x, y).R > 127 Then row(x \ 8) = row(x \ 8) Or CByte(128 >> (x Mod 8))
                Next
                Runtime.InteropServices.Marshal.Copy(row, 0, data.Scan0 + y * data.Stride, row.Length)
            Next
            bits.UnlockBits(data)
            page.Dispose()
            bits.Save(file, Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>The folder of the program, where _LastOpened.ini and _Replace.txt lie.</summary>
    Public ReadOnly Property ProgramDir As String
        Get
            Return Path.GetDirectoryName(GetType(Form1).Assembly.Location)
        End Get
    End Property

    ''' <summary>
    ''' Runs body with the program's own Form1 (the default instance), shown, on a new STA thread.
    ''' </summary>
    Public Sub Run(body As Action(Of Form1))
        Dim err As Exception = Nothing
        Messages.Clear()
        Dim t As New Thread(
            Sub()
                Dim answer As New Windows.Forms.Timer With {.Interval = 100}
                AddHandler answer.Tick, AddressOf Answer_Tick
                answer.Start()
                Try
                    Dim f As Form1 = Global.Picture_Capture_Ralvirel.My.MyProject.Forms.Form1
                    f.Show()
                    Application.DoEvents()
                    body(f)
                Catch ex As Exception
                    err = ex
                Finally
                    answer.Stop()
                    For Each o In Application.OpenForms.Cast(Of Form).ToList()
                        o.Dispose()
                    Next
                End Try
            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    Private Sub Answer_Tick(sender As Object, e As EventArgs)
        For Each o In Application.OpenForms.Cast(Of Form).ToList()
            If Not o.Modal Then Continue For
            Dim msg = o.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Messages.Add(If(msg Is Nothing, o.Text, msg.GetValue(o)))
            Dim buttons = AllControls(o).OfType(Of Button)()
            Dim b = buttons.FirstOrDefault(Function(x) x.Text.Replace("&", "") = "Yes")
            If b Is Nothing Then b = buttons.First(Function(x) x.Text.Replace("&", "") = "OK")
            b.PerformClick()
        Next
    End Sub

    Private Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>Calls a member of Form1 that the program calls itself.</summary>
    Public Function Calls(f As Form1, name As String, ParamArray args() As Object) As Object
        Return GetType(Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(f, args)
    End Function

    ''' <summary>Opens the book folder as 打开 does, and shows page index.</summary>
    Public Sub OpenBook(f As Form1, root As String, Optional page As Integer = 0)
        f.root = root
        Calls(f, "OpenFile", root)
        f.ListBox3.SelectedIndex = page
        Application.DoEvents()
    End Sub

    ''' <summary>The parameters that fit the pages MakePage draws.</summary>
    Public Sub Setup(f As Form1)
        f.NumericUpDown2.Value = 40
        f.NumericUpDown3.Value = 340
        f.NumericUpDown4.Value = 40
        f.NumericUpDown6.Value = 40
        f.NumericUpDown15.Value = 97
        f.NumericUpDown22.Value = 20
        f.NumericUpDown23.Value = 780
    End Sub

    ''' <summary>Raises a control's event as Windows Forms does, through its On... method.</summary>
    Public Sub Raise(c As Control, name As String, e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Public Sub Click(f As Form1, button As MouseButtons, x As Integer, y As Integer)
        Raise(f.PictureBox1, "OnMouseDown", New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    ''' <summary>Lets the message loop run until done() holds, for at most the given seconds.</summary>
    Public Sub WaitFor(done As Func(Of Boolean), seconds As Integer)
        Dim until As Date = Now.AddSeconds(seconds)
        While Not done() AndAlso Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>Writes lines as the program's files are written, each ending in CRLF.</summary>
    Public Sub WriteCrLf(file As String, lines As IEnumerable(Of String))
        IO.File.WriteAllText(file, String.Concat(lines.Select(Function(l) l & vbCrLf)))
    End Sub

    Public Function Markers(f As Form1) As List(Of TextBox)
        Return f.PictureBox1.Controls.OfType(Of TextBox).OrderBy(Function(t) t.Left).ThenBy(Function(t) t.Top).ToList()
    End Function
End Module
