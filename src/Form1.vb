' Holds the main window's state for an OCR tool: designer-declared controls, a Tesseract engine
' created along with the form, and shared fields for layout measurements, word lists and polygons
' drawn with the mouse. The constructor must build the controls before anything uses them, and
' Dispose releases the component container.
Imports System.Text
Imports System.Drawing.Imaging
Imports Tesseract

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The WithEvents controls below stay Nothing until InitializeComponent assigns them, so that
    ''' call must come before any control is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the component container
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents 导入文本ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents OCR到当前页ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CheckBox_AutoOCR As CheckBox
    Friend WithEvents CheckBox_Auto_Split As CheckBox
    Friend WithEvents CheckBox0 As CheckBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents 清除画线ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 清除文本ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents NumericUpDown17 As NumericUpDown
    Friend WithEvents NumericUpDown18 As NumericUpDown
    Friend WithEvents NumericUpDown20 As NumericUpDown
    Friend WithEvents NumericUpDown19 As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents NumericUpDown21 As NumericUpDown
    Friend WithEvents NumericUpDown23 As NumericUpDown
    Friend WithEvents NumericUpDown22 As NumericUpDown
    Friend WithEvents CheckBox_illustration As CheckBox
    Friend WithEvents 重载校对ToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' Passing False leaves out the UTF-8 byte order mark when this encoding writes text.
    ''' </summary>
    Dim utf8WithoutBom As New System.Text.UTF8Encoding(False)
    ''' <summary>
    ''' The engine is built during field initialization. The relative "./tessdata" path is resolved
    ''' against the process's current working directory.
    ''' </summary>
    Public OCR_engine As TesseractEngine = New TesseractEngine("./tessdata", "eng", EngineMode.Default)
    Public line_Replace As New List(Of String)
    Dim xx, yy As Integer

    Dim Column_X, Column_W As Integer

    Public nfile As String = "", nfile_noExt As String = ""
    Public 缩比 As Single = 0
    Dim isPic As Boolean = False
    Public root As String = ""
    Public now_file As String
    Dim isDraw As Boolean = False
    Dim pdicExists As Boolean = False
    Dim bmp_source As System.Drawing.Bitmap


    Public wordslist As New List(Of String)
    Public LS As Integer
    Public LN_START As Integer = 0
    ''' <summary>
    ''' This runs when LS is still 0, so LN_END starts at -1. Later changes to LS do not update it.
    ''' </summary>
    Public LN_END As Integer = LS - 1

    Public 中隔_标, 栏宽_标, 起始y, 缩进, 行高, 向上 As Integer
    Public 向右 As Single
    Public 阈值 As Integer

    ''' <summary>
    ''' These arrays stay Nothing until code assigns them, so indexing them earlier throws.
    ''' </summary>
    Public LX(), 左下x(), 左下y(), 起始x(), 中隔(), 栏宽(), 误差() As Integer
    Public 斜率() As Double

    Private Polygons As New List(Of List(Of Point))
    ''' <summary>
    ''' Nothing means no polygon is being drawn. Finished point lists are kept in Polygons.
    ''' </summary>
    Private NewPolygon As List(Of Point) = Nothing ' 当前正在绘制的多边形
    Private NewPoint As Point ' 当前鼠标位置

End Class
