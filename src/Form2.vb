Imports System.IO

Public Class Form2

    ''' <summary>
    ''' The font of the word list. Save_MySettings writes these three fields into _Mysettings.ini,
    ''' the style as FontStyle names joined with "+".
    ''' </summary>
    Public F2_Font_Name As String = "Microsoft YaHei"
    Public F2_Font_Size As Single = 12
    Public F2_Font_Style As String = "Regular"

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fields 19 to 31 of _Mysettings.ini are this window's, in the order Save_MySettings writes them.
        Dim f As String = Form1.root & "\_Mysettings.ini"
        If File.Exists(f) Then
            Dim ss() As String = File.ReadAllText(f).Split("@"c)
            F2_Font_Name = ss(19)
            F2_Font_Size = CSng(ss(20))
            Dim tbs() As TextBox = {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10}
            For i As Integer = 0 To 9
                tbs(i).Text = ss(21 + i)
            Next
            F2_Font_Style = ss(31)
        End If

        Dim style As FontStyle = FontStyle.Regular
        For Each s As String In F2_Font_Style.Split("+"c)
            style = style Or [Enum].Parse(GetType(FontStyle), s)
        Next
        ListBox1.Font = New Font(F2_Font_Name, F2_Font_Size, style)
        ListBox1.Items.AddRange(Form1.wordslist.ToArray)
    End Sub
End Class
