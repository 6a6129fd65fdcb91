Imports NationalInstruments.UI


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call and False when the finalizer runs.
        ' Managed components may be released only in the first case. components is Nothing when
        ' the form holds no designer components, so the check avoids a null dereference.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class must be disposed on both paths, or the form's own window handle and
        ' resources are not released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents YSpdULbl5 As System.Windows.Forms.Label
    Friend WithEvents YDstLbl1 As System.Windows.Forms.Label
    Friend WithEvents YDstLbl2 As System.Windows.Forms.Label
    Friend WithEvents YDstLbl3 As System.Windows.Forms.Label
    Friend WithEvents YDstLbl4 As System.Windows.Forms.Label
    Friend WithEvents YDstLbl5 As System.Windows.Forms.Label
    Friend WithEvents YDstTxtBox1 As System.Windows.Forms.TextBox
    Friend WithEvents YDstTxtBox2 As System.Windows.Forms.TextBox
    Friend WithEvents YDstTxtBox3 As System.Windows.Forms.TextBox
    Friend WithEvents YDstTxtBox4 As System.Windows.Forms.TextBox
    Friend WithEvents YDstTxtBox5 As System.Windows.Forms.TextBox
    Friend WithEvents YDstULbl1 As System.Windows.Forms.Label
    Friend WithEvents YDstULbl2 As System.Windows.Forms.Label
    Friend WithEvents YDstULbl3 As System.Windows.Forms.Label
    Friend WithEvents YDstULbl4 As System.Windows.Forms.Label
    Friend WithEvents YDstULbl5 As System.Windows.Forms.Label
    Friend WithEvents StaLodLbl1 As System.Windows.Forms.Label
    Friend WithEvents StaLodLbl2 As System.Windows.Forms.Label
    Friend WithEvents StaLodLbl3 As System.Windows.Forms.Label
    Friend WithEvents StaLodLbl4 As System.Windows.Forms.Label
    Friend WithEvents StaLodLbl5 As System.Windows.Forms.Label
    Friend WithEvents StaLodTxtBox1 As System.Windows.Forms.TextBox
    Friend WithEvents StaLodTxtBox2 As System.Windows.Forms.TextBox
    Friend WithEvents StaLodTxtBox3 As System.Windows.Forms.TextBox
    Friend WithEvents StaLodTxtBox4 As System.Windows.Forms.TextBox
    Friend WithEvents StaLodTxtBox5 As System.Windows.Forms.TextBox
    Friend WithEvents StaLodULbl1 As System.Windows.Forms.Label
    Friend WithEvents StaLodULbl2 As System.Windows.Forms.Label
    Friend WithEvents StaLodULbl3 As System.Windows.Forms.Label
    Friend WithEvents StaLodULbl4 As System.Windows.Forms.Label
    Friend WithEvents StaLodULbl5 As System.Windows.Forms.Label
    Friend WithEvents EndLodLbl1 As System.Windows.Forms.Label
    Friend WithEvents EndLodLbl2 As System.Windows.Forms.Label
    Friend WithEvents EndLodLbl3 As System.Windows.Forms.Label
    Friend WithEvents EndLodLbl4 As System.Windows.Forms.Label
    Friend WithEvents EndLodLbl5 As System.Windows.Forms.Label
    Friend WithEvents EndLodTxtBox1 As System.Windows.Forms.TextBox
    Friend WithEvents EndLodTxtBox2 As System.Windows.Forms.TextBox
    Friend WithEvents EndLodTxtBox3 As System.Windows.Forms.TextBox
    Friend WithEvents EndLodTxtBox4 As System.Windows.Forms.TextBox
    Friend WithEvents EndLodTxtBox5 As System.Windows.Forms.TextBox
    Friend WithEvents EndLodULbl1 As System.Windows.Forms.Label
    Friend WithEvents EndLodULbl2 As System.Windows.Forms.Label
    Friend WithEvents EndLodULbl3 As System.Windows.Forms.Label
    Friend WithEvents EndLodULbl4 As System.Windows.Forms.Label
    Friend WithEvents EndLodULbl5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Together with XyCursor1 these make five cursors. They start Nothing like every other control
    ''' field.
    ''' </summary>
    Friend WithEvents XyCursor2 As NationalInstruments.UI.XYCursor
    Friend WithEvents XyCursor3 As NationalInstruments.UI.XYCursor
    Friend WithEvents XyCursor4 As NationalInstruments.UI.XYCursor
    Friend WithEvents XyCursor5 As NationalInstruments.UI.XYCursor

#Region "Declarations"

    ''' <summary>
    ''' These Integer fields start at 0 until set. A 0 here means the value was never filled, so it
    ''' cannot be told apart from a real value of 0.
    ''' </summary>
    Private DevType As Integer   'Device type
    Private RomVer As Integer   'ROM version
    Private RomRelease As Integer   'ROM release
    Private Serial As Integer   'Serial interface

    ''' <summary>
    ''' A Const at class level with no access modifier is Private. The values are fixed at compile
    ''' time, so every use sees the same 128 and 256.
    ''' </summary>
    Const BLOCK_LEN As Integer = 128        ' Define length of page
    Const HEADER_LEN As Integer = 256       ' Define length of header

    ''' <summary>
    ''' These Boolean fields start False. Measurement starts as not complete, the cursor starts
    ''' hidden and neither move button starts held.
    ''' </summary>
    Private MeasEnd As Boolean              ' Measurement Complete
    Private CursorEnable As Boolean         ' Cursor display
    Private MovLeftBtnFlag As Boolean       ' Moving Left Button
    Private MovRightBtnFlag As Boolean      ' Moving Right Button
    ''' <summary>
    ''' Starts at 0.0 until a position is stored.
    ''' </summary>
    Private CursorPos As Double          'Cursorposition

    ''' <summary>
    ''' In VB this one declaration makes both variables of type Point, not just mousePoint2. Both
    ''' start at (0, 0) until a click sets them.
    ''' </summary>
    Private mousePoint1, mousePoint2 As Point ' マウスのクリック位置
    ''' <summary>
    ''' Rectangle is a structure, so this starts as an empty rectangle at (0, 0) with zero size
    ''' rather than Nothing.
    ''' </summary>
    Private mouseRectangle As Rectangle ' マウスドラッグにしたがって大きくなる長方形

    Private lWidth As Integer               'メインフォームの左座標を拾う
    Private lHeight As Integer              'メインフォームの上端座標を拾う

    ''' <summary>
    ''' Each of these arrays is declared with upper bound 4, so it has five slots, indices 0 to 4,
    ''' one per loadable file. Every slot is Nothing until something assigns a control to it, so an
    ''' index outside 0 to 4 throws and an unfilled slot throws on member access.
    ''' </summary>
    Private OpenFileBtn(4) As Button
    Private DFileChkBox(4) As CheckBox
    Private DFileTxtBox(4) As TextBox
    Private YSpdLbl(4) As Label
    Private YSpdTxtBox(4) As TextBox
    Private YSpdULbl(4) As Label
    Private YDstLbl(4) As Label
    Private YDstTxtBox(4) As TextBox
    Private YDstULbl(4) As Label
    Private StaLodLbl(4) As Label
    Private StaLodTxtBox(4) As TextBox
    Private StaLodULbl(4) As Label
    Private EndLodLbl(4) As Label
    Private EndLodTxtBox(4) As TextBox
    Private EndLodULbl(4) As Label

    ''' <summary>
    ''' Starts as Nothing, not an empty string. String checks that must treat both the same should
    ''' use String.IsNullOrEmpty.
    ''' </summary>
    Private Fname As String

#End Region

#Region "Form Initialize"

    ''' <summary>
    ''' The control fields above stay Nothing until InitializeComponent runs. Any setup that reads
    ''' or wires them, including filling the per-file arrays, has to come after this call.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
#End Region

End Class
