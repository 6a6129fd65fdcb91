Imports NationalInstruments.UI


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only managed resources are released, and only when disposing is True; components stays
        ' Nothing when the designer placed no component that needs a container, so the null check
        ' prevents a NullReferenceException.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, after the container is disposed, so the form's own
        ' window handle and child controls are still released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These controls are numbered 1 to 5, the same count as the elements of each array below,
    ''' because an upper bound of 4 gives indices 0 to 4. Being WithEvents, any handler with a
    ''' Handles clause on one of them is attached when the field is assigned.
    ''' </summary>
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
    ''' Together with XyCursor1 these make five cursors, one per data slot.
    ''' </summary>
    Friend WithEvents XyCursor2 As NationalInstruments.UI.XYCursor
    ''' <summary>
    ''' Like XyCursor2, these are WithEvents fields, so their event handlers bind automatically once
    ''' InitializeComponent assigns them.
    ''' </summary>
    Friend WithEvents XyCursor3 As NationalInstruments.UI.XYCursor
    Friend WithEvents XyCursor4 As NationalInstruments.UI.XYCursor
    Friend WithEvents XyCursor5 As NationalInstruments.UI.XYCursor

#Region "Declarations"

    ''' <summary>
    ''' These Integer fields read 0 until something assigns them, so 0 cannot be told apart from a
    ''' value that was never set.
    ''' </summary>
    Private DevType As Integer   'Device type
    Private RomVer As Integer   'ROM version
    Private RomRelease As Integer   'ROM release
    Private Serial As Integer   'Serial number

    ''' <summary>
    ''' HEADER_LEN is exactly two BLOCK_LEN pages, since 256 = 2 × 128. As Const members of a class
    ''' with no access modifier, both are private to MainForm.
    ''' </summary>
    Const BLOCK_LEN As Integer = 128        ' Define length of page
    Const HEADER_LEN As Integer = 256       ' Define length of header

    ''' <summary>
    ''' All four flags start as False, so a new form begins with the measurement not complete, the
    ''' cursor hidden and neither move button active.
    ''' </summary>
    Private MeasEnd As Boolean              ' Measurement Complete
    Private CursorEnable As Boolean         ' Cursor display
    Private MovLeftBtnFlag As Boolean       ' Moving Left Button
    Private MovRightBtnFlag As Boolean      ' Moving Right Button
    ''' <summary>
    ''' CursorPos starts at 0.0 until it is set.
    ''' </summary>
    Private CursorPos As Double          'Cursorposition

    ''' <summary>
    ''' A single As clause gives both names the Point type. Point and Rectangle are structures, so
    ''' they start at the origin and as an empty rectangle rather than Nothing.
    ''' </summary>
    Private mousePoint1, mousePoint2 As Point ' マウスのクリック位置
    Private mouseRectangle As Rectangle ' マウスドラッグにしたがって大きくなる長方形

    Private lWidth As Integer               'メインフォームの左座標を拾う
    Private lHeight As Integer              'メインフォームの上端座標を拾う

    ''' <summary>
    ''' One control per loadable file, filled in MainForm_Load.
    ''' </summary>
    Private OpenFileBtn(4) As Button
    ''' <summary>
    ''' Each array holds five elements and starts full of Nothing. Indexing an element before it is
    ''' filled with a control throws a NullReferenceException.
    ''' </summary>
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
    ''' Fname is Nothing until assigned, so string members called on it before then throw.
    ''' </summary>
    Private Fname As String

#End Region

#Region "Form Initialize"

    ''' <summary>
    ''' InitializeComponent creates the designer controls and assigns the WithEvents fields. Any
    ''' code that touches those controls must therefore run after this call, not before it.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
#End Region

End Class
