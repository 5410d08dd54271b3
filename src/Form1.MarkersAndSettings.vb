' Manages the word markers drawn over the page image in PictureBox1, and saves and restores the
' program's settings. DrawPB and DrawPPP each build a trio of controls: a text box, a coloured bar
' and a number label. The bar and the label keep the text box's Handle in their Tag, and that link
' is how Tb_KeyDown finds them to delete them and how Tb_MouseOver finds the word for a bar. The
' Tb_* handlers colour, scroll and show tooltips for the boxes. Settings travel in '@'-separated
' text files, _LastOpened.ini next to the program and _Mysettings.ini in the book folder.
' Form1_Load reads them back in a fixed order, and IsPoint tests how bright a pixel window is.
Imports System.IO

Partial Public Class Form1
    Inherits Form


    Public Sub Tb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The scroll position is read before anything is removed, so the panel can be put back at
        ' the same place once the trio is gone.
        Dim former_VS = SplitContainer2.Panel2.VerticalScroll.Value

        If e.KeyCode = Keys.Oemtilde Then '按`键时消除所在文本框.
            ' The loop runs backwards so removing a control does not shift controls not yet visited.
            ' Exit For stops at the first match, so one key press removes one bar.
            For nn As Integer = PictureBox1.Controls.Count - 1 To 0 Step -1 '将画线去除.

                If TypeOf PictureBox1.Controls(nn) Is PictureBox Then
                    ' A bar belongs to this box when its Tag holds the box's Handle, as DrawPB and
                    ' DrawPPP set it.
                    If PictureBox1.Controls(nn).Tag = sender.handle Then
                        PictureBox1.Controls(nn).Dispose()

                        If sender.name.contains("_POLYGON_") Then '若为polygon, 需消除其在内存中的数值.
                            ' The number after "#" is the 1-based polygon number that DrawPPP puts
                            ' in the name, so "_POLYGON_#3" removes Polygons(2). Only the part
                            ' after the first "#" is read, so nfile_noExt must not contain "#".
                            ' The boxes of later polygons move down one number with their list
                            ' place.
                            Dim k As Integer = sender.Name.Split("#")(1)
                            Polygons.RemoveAt(k - 1)
                            For Each c As Control In PictureBox1.Controls
                                ' The renumbering runs only when a bar was found and removed, so
                                ' polygon names stay in step with their places in Polygons.
                                If c.Name.Contains("_POLYGON_#") AndAlso c.Name.Split("#")(1) > k Then c.Name = c.Name.Split("#")(0) & "#" & (c.Name.Split("#")(1) - 1)
                            Next
                        End If

                        Exit For
                    End If
                End If
            Next

            ' This is a separate pass, so the label is removed even when no bar matched.
            For nn As Integer = PictureBox1.Controls.Count - 1 To 0 Step -1 '将标号去除.

                If TypeOf PictureBox1.Controls(nn) Is Label Then
                    If PictureBox1.Controls(nn).Tag = sender.handle Then
                        PictureBox1.Controls(nn).Dispose()
                        Exit For
                    End If
                End If
            Next

            ' The box is disposed last, because both loops above compare against its handle.
            sender.Dispose()
            SplitContainer2.Panel2.VerticalScroll.Value = former_VS
            If CheckBox_illustration.CheckState = CheckState.Unchecked Then Save_Pdic() 'PPT模式不需要Save.
        ElseIf (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down) Then
            ' Enter and Down move focus to the next control, and Up moves back one. Focus moves as
            ' the Tab key moves it: SendKeys does not reach the controls under Mono.
            SelectNextControl(sender, True, True, True, True)
        ElseIf e.KeyCode = Keys.Up Then
            SelectNextControl(sender, False, True, True, True)
        ElseIf e.KeyCode = Keys.PageUp Then
            ' Page Up moves focus back five controls. Page Down moves to the next ListBox3 item, if
            ' there is one.
            For k As Integer = 1 To 5
                ' ActiveControl is read again on each pass, so each step starts from the control
                ' the step before it focused.
                SelectNextControl(SplitContainer2.ActiveControl, False, True, True, True)
            Next
        ElseIf e.KeyCode = Keys.PageDown Then
            ' At the last item nothing happens.
            If ListBox3.SelectedIndex < ListBox3.Items.Count - 1 Then ListBox3.SelectedIndex += 1
        End If
    End Sub

    Public Sub Line_Height(ByVal sender As Object, ByVal e As EventArgs) Handles NumericUpDown12.ValueChanged
        ' Every PictureBox child takes the new height, polygon bars included. Load_MySettings(1)
        ' also runs this when it changes NumericUpDown12.
        For nn As Integer = PictureBox1.Controls.Count - 1 To 0 Step -1

            If TypeOf PictureBox1.Controls(nn) Is PictureBox Then
                PictureBox1.Controls(nn).Height = CInt(NumericUpDown12.Value)
            End If
        Next
    End Sub

    Private Sub DrawPB(ByVal i As Integer, ByVal p As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        '将图片上写文字的例程.
        Dim MyTextBox(i) As TextBox
        ' The text box fills the right third of the marker cell. With x = 100 and w = 300, it
        ' starts at 298 and is CInt(100.5) = 100 wide, since CInt rounds half to even.
        MyTextBox(i) = New TextBox()
        MyTextBox(i).ImeMode = Windows.Forms.ImeMode.On
        MyTextBox(i).Height = CInt(h * 0.9)
        MyTextBox(i).Left = CInt(x + w * 0.66)
        MyTextBox(i).Top = y
        MyTextBox(i).Width = CInt(w * 0.335)
        MyTextBox(i).Text = p
        MyTextBox(i).BorderStyle = BorderStyle.None
        ' The name carries i, y and x, so boxes with the same number at different places get
        ' different names.
        MyTextBox(i).Name = "MyTextBox" & i.ToString & "_" & y.ToString & "_" & x.ToString
        MyTextBox(i).BackColor = Color.FromArgb(240, 240, 240)
        MyTextBox(i).Font = New Font("Microsoft YaHei", 12, FontStyle.Regular)
        PictureBox1.Controls.Add(MyTextBox(i))

        AddHandler MyTextBox(i).TextChanged, AddressOf Tb_Leave
        AddHandler MyTextBox(i).Leave, AddressOf Tb_Leave
        AddHandler MyTextBox(i).KeyDown, AddressOf Tb_KeyDown
        AddHandler MyTextBox(i).GotFocus, AddressOf Tb_Focus
        AddHandler MyTextBox(i).MouseMove, AddressOf Tb_MouseOver
        AddHandler MyTextBox(i).MouseLeave, AddressOf Tb_MouseLeave

        Dim myPictureBox(i) As PictureBox
        myPictureBox(i) = New PictureBox()
        myPictureBox(i).Name = i.ToString("000")
        ' The bar covers 95% of the cell width from x, so it lies under the text box.
        myPictureBox(i).SetBounds(x, y, CInt(w * 0.95), h)

        ' The text "YELLOW" in TextBox1 picks a light translucent yellow; any other text picks a
        ' stronger translucent red.
        If TextBox1.Text = "YELLOW" Then '画图片.
            myPictureBox(i).BackColor = Color.FromArgb(96, 230, 255, 0)
        Else
            myPictureBox(i).BackColor = Color.FromArgb(128, 255, 0, 0)
        End If

        PictureBox1.Controls.Add(myPictureBox(i))
        ' Reading Handle after the box is added gives the value that Tb_KeyDown and Tb_MouseOver
        ' look up.
        myPictureBox(i).Tag = MyTextBox(i).Handle
        AddHandler myPictureBox(i).MouseMove, AddressOf Tb_MouseOver
        AddHandler myPictureBox(i).MouseLeave, AddressOf Tb_MouseLeave

        Dim MylabelNum(i) As Label
        MylabelNum(i) = New Label()
        MylabelNum(i).Height = 12
        ' The number label sits just right of the cell, at x + w.
        MylabelNum(i).Left = x + w
        MylabelNum(i).Top = y
        MylabelNum(i).Width = 36
        MylabelNum(i).Text = i.ToString
        MylabelNum(i).BorderStyle = BorderStyle.None
        MylabelNum(i).Name = "MyTextBoxNum" & i.ToString
        MylabelNum(i).BackColor = Color.FromArgb(240, 240, 240)
        MylabelNum(i).Font = New Font("Microsoft YaHei", 8, FontStyle.Regular)
        PictureBox1.Controls.Add(MylabelNum(i))
        MylabelNum(i).Tag = MyTextBox(i).Handle

        ' A new box is coloured at once from its starting text, as if it had just lost focus.
        Tb_Leave(MyTextBox(i), EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' True when the word is a line of wordslist.txt.
    ''' </summary>
    Private Function FindDic(ByVal word As String) As Boolean
        Return wordslist.Contains(word)
    End Function

    ''' <summary>
    ''' Gives a marker box the colour of the text it holds now; DrawPB colours new boxes with it.
    ''' </summary>
    Private Sub Tb_Leave(ByVal sender As Object, ByVal e As EventArgs)
        Dim t As String = sender.Text
        ' The dictionary is checked before the "|" test, so a listed word that starts with "|" is
        ' coloured green, not orange.
        If t = "" Then
            sender.BackColor = Color.FromArgb(240, 240, 240)
        ElseIf FindDic(t) Then
            sender.BackColor = Color.FromArgb(179, 253, 221)
        ElseIf t.StartsWith("|") Then
            sender.BackColor = Color.Orange
        Else
            sender.BackColor = Color.FromArgb(252, 229, 232)
        End If
    End Sub

    Private Sub Tb_Focus(ByVal sender As Object, ByVal e As EventArgs)
        ' Mono's ScrollControlIntoView overshoots for a box inside PictureBox1 (each call adds the
        ' scroll the panel already has), so the panel is scrolled by the box's place here.
        Dim p As Panel = SplitContainer2.Panel2, t As Integer = PictureBox1.Top + sender.Top
        ' t is the box's top in panel client coordinates, since the child positions already
        ' include the scroll offset. A box above the view gives d = t (negative), and a box below
        ' gives how far its bottom overshoots. For example, with client height 400, t = 450 and
        ' height 20: Max(0, 70) = 70, then Min(450, 70) = 70.
        Dim d As Integer = Math.Min(t, Math.Max(0, t + sender.Height - p.ClientSize.Height))
        ' The AutoScrollPosition getter returns negative offsets, but the setter takes positive
        ' ones. So a current Y of -100 and d = 70 sets 170, which scrolls down 70.
        If d <> 0 Then p.AutoScrollPosition = New Point(-p.AutoScrollPosition.X, d - p.AutoScrollPosition.Y)
    End Sub

    ''' <summary>
    ''' Shows the marker's word over its box or its bar; a bar's Tag is the Handle of its box.
    ''' </summary>
    Private Sub Tb_MouseOver(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Only text boxes and bars are hooked to this handler. For a bar, the word comes from the
        ' box whose Handle is in its Tag.
        Dim t As String = If(TypeOf sender Is TextBox, sender, Control.FromHandle(sender.Tag)).Text
        ' The tip is set only when the text differs, so repeated MouseMove events leave the tip
        ' that is showing alone.
        If ToolTip1.GetToolTip(sender) <> t Then ToolTip1.SetToolTip(sender, t)
    End Sub

    Private Sub Tb_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolTip1.Hide(sender)
    End Sub

    Private Sub DrawPPP(ByVal i As Integer, ByVal p As String, ByVal x As Integer, ByVal y As Integer, ByVal poly_N As Integer)
        '将图片上写文字的例程.
        Dim MyTextBox(i) As TextBox
        MyTextBox(i) = New TextBox()

        MyTextBox(i).Height = 20
        MyTextBox(i).Left = x
        MyTextBox(i).Top = y
        MyTextBox(i).Width = CInt(栏宽_标 * 0.5)
        ' For polygon 3 with p = "abc", the text is nfile_noExt|P_03|1|nfile_noExt|abc.
        MyTextBox(i).Text = nfile_noExt & "|P_" & poly_N.ToString("00") & "|1|" & nfile_noExt & "|" & p
        MyTextBox(i).BorderStyle = BorderStyle.FixedSingle
        ' The number after "#" is the plain poly_N, not padded, and Tb_KeyDown parses it back as
        ' an integer.
        MyTextBox(i).Name = nfile_noExt & "_POLYGON_#" & poly_N.ToString
        MyTextBox(i).BackColor = Color.FromArgb(240, 240, 240)
        MyTextBox(i).Font = New Font("Microsoft YaHei", 9, FontStyle.Regular)
        PictureBox1.Controls.Add(MyTextBox(i))
        AddHandler MyTextBox(i).KeyDown, AddressOf Tb_KeyDown

        Dim myPictureBox(i) As PictureBox
        myPictureBox(i) = New PictureBox()
        myPictureBox(i).Name = i.ToString("000")
        ' The bar matches the box width and is one pixel taller, with a border, so it frames the
        ' box.
        myPictureBox(i).SetBounds(x, y, CInt(栏宽_标 * 0.5), 21)
        myPictureBox(i).BackColor = Color.FromArgb(96, 230, 255, 0)
        myPictureBox(i).BorderStyle = BorderStyle.FixedSingle '标线下方框.

        PictureBox1.Controls.Add(myPictureBox(i))
        myPictureBox(i).Tag = MyTextBox(i).Handle

        Dim MylabelNum(i) As Label
        MylabelNum(i) = New Label()
        MylabelNum(i).Height = 20
        MylabelNum(i).Left = CInt(x + 栏宽_标 * 0.5)
        MylabelNum(i).Top = y
        MylabelNum(i).Width = 20
        MylabelNum(i).Text = i.ToString '标号位置.
        MylabelNum(i).BorderStyle = BorderStyle.None
        MylabelNum(i).Name = "MyPPTextBoxNum" & i.ToString
        MylabelNum(i).BackColor = Color.LimeGreen
        MylabelNum(i).Tag = MyTextBox(i).Handle

        PictureBox1.Controls.Add(MylabelNum(i))

        '将文字提到最前.
        myPictureBox(i).BringToFront()
        ' Each BringToFront puts its control on top, so the label ends topmost and the box sits
        ' over its bar.
        MyTextBox(i).BringToFront()
        MylabelNum(i).BringToFront()
    End Sub

    Private Sub PPP_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
    End Sub


    ''' <summary>
    ''' Reopens the book folder, its parameters and the page that _LastOpened.ini names.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Step 0 fills root from _LastOpened.ini. With no saved root, the form opens empty.
        ' Otherwise the folder is opened first, then its parameters are loaded, then the saved
        ' page is selected in ListBox3.
        Load_MySettings(0)
        If root = "" Then Exit Sub
        OpenFile(root)
        Load_MySettings(1)
        Load_MySettings(2)
    End Sub

    Private Sub 载入参数ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 载入参数ToolStripMenuItem.Click
        Load_MySettings(1)
    End Sub

    Sub Load_MySettings(ByVal Option_Num As Integer) 'Option_Num: 1: root; 0: 使用最新目录; 2: file.

        ' _LastOpened.ini holds "root@page". Option 0 takes the first field, and option 2 takes
        ' the second.
        If Option_Num = 0 Then
            Dim f_LastOpened As String = My.Application.Info.DirectoryPath & "\_LastOpened.ini"

            If My.Computer.FileSystem.FileExists(f_LastOpened) Then
                Dim Ts_LastOpened As TextReader = File.OpenText(f_LastOpened)
                Dim ss_LastOpened As String = Ts_LastOpened.ReadToEnd

                Ts_LastOpened.Close()
                root = ss_LastOpened.Split("@"c)(0)
            End If
        ElseIf Option_Num = 2 Then '打开已分类的文件. 
            Dim f_LastOpened As String = My.Application.Info.DirectoryPath & "\_LastOpened.ini"

            If My.Computer.FileSystem.FileExists(f_LastOpened) Then
                Dim Ts_LastOpened As TextReader = File.OpenText(f_LastOpened)
                Dim ss_LastOpened As String = Ts_LastOpened.ReadToEnd

                Ts_LastOpened.Close()

                ' A page name not found in ListBox3 gives IndexOf = -1, which clears the
                ' selection.
                ListBox3.SelectedIndex = ListBox3.Items.IndexOf(ss_LastOpened.Split("@"c)(1))
                NoVisibility()
            End If
        ElseIf Option_Num = 1 Then

            ' Fields 0 and 1 hold the root and the page. Fields 2 to 17 feed NumericUpDown1 to 16,
            ' and field 18 feeds ComboBox1. The Form2 fields that Save_MySettings writes after
            ' these are not read here.
            Dim f As String = root & "\_Mysettings.ini"

            If My.Computer.FileSystem.FileExists(f) Then
                Dim Ts As TextReader = File.OpenText(f)
                Dim ss As String = Ts.ReadToEnd

                Ts.Close()
                ' Setting Value throws when the stored number lies outside the control's Minimum
                ' and Maximum.
                NumericUpDown1.Value = CDec(ss.Split("@"c)(2))
                NumericUpDown2.Value = CDec(ss.Split("@"c)(3))
                NumericUpDown3.Value = CDec(ss.Split("@"c)(4))
                NumericUpDown4.Value = CDec(ss.Split("@"c)(5))
                NumericUpDown5.Value = CDec(ss.Split("@"c)(6))
                NumericUpDown6.Value = CDec(ss.Split("@"c)(7))
                NumericUpDown7.Value = CDec(ss.Split("@"c)(8))
                NumericUpDown8.Value = CDec(ss.Split("@"c)(9))
                NumericUpDown9.Value = CDec(ss.Split("@"c)(10))
                NumericUpDown10.Value = CDec(ss.Split("@"c)(11))
                NumericUpDown11.Value = CDec(ss.Split("@"c)(12))
                NumericUpDown12.Value = CDec(ss.Split("@"c)(13))
                NumericUpDown13.Value = CDec(ss.Split("@"c)(14))
                NumericUpDown14.Value = CDec(ss.Split("@"c)(15))
                NumericUpDown15.Value = CDec(ss.Split("@"c)(16))
                NumericUpDown16.Value = CDec(ss.Split("@"c)(17))

                ComboBox1.SelectedIndex = Convert.ToInt32(ss.Split("@"c)(18))
            End If
        End If

        ' The title is set whichever option ran and whether or not a file existed.
        Me.Text = "参数已载入!"
    End Sub

    Private Sub 保存参数ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 保存参数ToolStripMenuItem.Click
        Save_MySettings()
    End Sub


    Private Sub Save_MySettings()

        Dim Num, ss As String

        ss = ""

        ' Both files are overwritten, not appended to, and are written as UTF-8 without a byte
        ' order mark.
        Dim f As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(root & "\_Mysettings.ini", False, utf8WithoutBom) '无BOM.

        Dim f2 As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(My.Application.Info.DirectoryPath & "\_LastOpened.ini", False, utf8WithoutBom)

        '-------------------------------------------------------------------
        ss = root + "@" + ListBox3.SelectedItem
        f2.Write(ss)
        f2.Close()

        ' Field order must match the indices in Load_MySettings. A value that contains "@" would
        ' shift every later field.
        Num = root + "@" + ListBox3.SelectedItem + "@" + NumericUpDown1.Value.ToString + "@" _
            + NumericUpDown2.Value.ToString + "@" _
            + NumericUpDown3.Value.ToString + "@" _
            + NumericUpDown4.Value.ToString + "@" _
            + NumericUpDown5.Value.ToString + "@" _
            + NumericUpDown6.Value.ToString + "@" _
            + NumericUpDown7.Value.ToString + "@" _
            + NumericUpDown8.Value.ToString + "@" _
            + NumericUpDown9.Value.ToString + "@" _
            + NumericUpDown10.Value.ToString + "@" _
            + NumericUpDown11.Value.ToString + "@" _
            + NumericUpDown12.Value.ToString + "@" _
            + NumericUpDown13.Value.ToString + "@" _
            + NumericUpDown14.Value.ToString + "@" _
            + NumericUpDown15.Value.ToString + "@" _
            + NumericUpDown16.Value.ToString + "@" _
            + ComboBox1.SelectedIndex.ToString + "@" _
            + Form2.F2_Font_Name + "@" _
            + Form2.F2_Font_Size.ToString + "@" _
            + Form2.TextBox1.Text + "@" _
            + Form2.TextBox2.Text + "@" _
            + Form2.TextBox3.Text + "@" _
            + Form2.TextBox4.Text + "@" _
            + Form2.TextBox5.Text + "@" _
            + Form2.TextBox6.Text + "@" _
            + Form2.TextBox7.Text + "@" _
            + Form2.TextBox8.Text + "@" _
            + Form2.TextBox9.Text + "@" _
            + Form2.TextBox10.Text + "@" _
            + Form2.F2_Font_Style
        f.Write(Num)
        f.Close()

        Me.Text = "已保存!"
    End Sub

    Private Sub 智能画线ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 智能画线ToolStripMenuItem.Click
        Draw_Auto(0, LS - 1) '调用根据已有书本数据自动打线的例程.
    End Sub

    Private Function IsPoint(b, IsPointx, IsPointy, area_x, area_y) As Boolean '待判定的坐标.
        Dim dc As Color
        Dim C As Integer = 0
        Dim IsP As Boolean = False

        ' Rows run from half the window height above IsPointy to half below it, and columns run
        ' from IsPointx + 1 to IsPointx + area_x.
        For k = -area_y * 0.5 To area_y * 0.5 Step 1

            For m = 1 To area_x Step 1

                ' If any sampled row falls off the top or bottom of the bitmap, the answer is
                ' False.
                If IsPointy + k < 0 Or IsPointy + k > b.height - 1 Then
                    IsP = False
                    Return IsP
                End If

                dc = b.GetPixel(IsPointx + m, IsPointy + k)
                C = C + dc.R + dc.G + dc.B '得出前景.
            Next
        Next

        ' The sum is turned into a brightness percentage of pure white. For example, a ratio of
        ' 0.2 gives 20, and with NumericUpDown15 at 30 the window counts as dark, so the result is
        ' True.
        If CInt(C / (area_x * area_y * 255 * 3) * 100) > NumericUpDown15.Value Then IsP = False Else IsP = True
        C = 0
        Return IsP
    End Function

End Class
