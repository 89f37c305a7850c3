' Declares the controls and state for a form derived from frm受付系画面ベース: date-range and other text
' boxes, option check boxes, preview and print buttons, a panel, group boxes and a progress bar,
' plus ADODB recordsets, dates, counters and arrays of record structures. The constructor builds
' the controls through InitializeComponent. Dispose releases the designer component container
' before handing off to the base class.
Option Explicit On
Imports System.Runtime.InteropServices
Imports ADODB
Imports GrapeCity.Win.BaseGrid
Imports System.Management

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm申請書印刷
    Inherits EturanKanri.frm受付系画面ベース

    ''' <summary>
    ''' InitializeComponent creates and assigns every control field below, so it must run before any
    ''' of them is touched; until then they are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class Dispose run even if releasing the component
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose (disposing is True) and only
            ' if one was created, so the finalizer path never touches other managed objects.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to each control's events, and the binding follows the
    ''' control if the field is reassigned.
    ''' </summary>
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt日付終了 As System.Windows.Forms.TextBox
    Friend WithEvents txt日付開始 As System.Windows.Forms.TextBox
    Friend WithEvents chk2_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdPreview As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents pnlRePrint As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl支給番号 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chk1_5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkFubi As System.Windows.Forms.CheckBox
    Friend WithEvents chkCSV As System.Windows.Forms.CheckBox
    Friend WithEvents fram発送日 As System.Windows.Forms.GroupBox
    Friend WithEvents txt発送日 As System.Windows.Forms.TextBox
    Friend WithEvents lbl発送日 As System.Windows.Forms.Label
    Friend WithEvents job_bar As System.Windows.Forms.ProgressBar
    Friend WithEvents chkKumi As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chk3_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSin As System.Windows.Forms.CheckBox
    Friend WithEvents chkPDF As System.Windows.Forms.CheckBox
    Friend WithEvents chk60 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCName As System.Windows.Forms.CheckBox
    Friend WithEvents chkADD As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPNo2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPNo1 As System.Windows.Forms.TextBox
    Friend WithEvents fraSelNo As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkNotSin As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' These public fields start as empty strings rather than Nothing, so string comparisons on
    ''' them work even if the caller never sets them.
    ''' </summary>
    Public pバーコード As String = ""
    Public p国籍区分 As String = ""
    Public p支給番号 As String = ""
    ''' <summary>
    ''' Starts True, so that branch of behaviour is on unless something clears it.
    ''' </summary>
    Private d基盤連携 As Boolean = True

    Protected mstrエラー内容 As String
    ''' <summary>
    ''' Both recordsets start as Nothing, so code that closes or reads them must check for Nothing
    ''' first.
    ''' </summary>
    Protected mobjRecordSet As ADODB.Recordset = Nothing
    Protected mobjRecordSet2 As ADODB.Recordset = Nothing

    Private dServerNow As Date
    ''' <summary>
    ''' Dim at class level makes this field Private, the same as the explicitly Private fields
    ''' around it.
    ''' </summary>
    Dim wMDB As String = ""
    Private dPMode As String

    Private ErrorMSG As String
    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until ReDim sizes them, so reading Length or
    ''' UBound first throws.
    ''' </summary>
    Private d続柄コード() As String
    Private d発送日 As Date
    Private d開始日 As Date '開始日,終了日
    Private d終了日 As Date
    Private d個人世帯数 As Integer
    Private d複数世帯数 As Integer
    Private Max送付No As Integer
    Private bln住所市名付加 As Boolean
    Private d年金基準日 As Date
    Private LblPut As Boolean
    Private MultiRepo As Boolean
    Private RepoName As String
    Private PMaxCnt As Integer
    Private DaihyoCnt As Integer
    Private d外生年月日西暦 As Boolean
    Private RePrint As Boolean

    ''' <summary>
    ''' Like the other unbounded arrays here, this holds nothing until ReDim allocates it.
    ''' </summary>
    Private dシーケンス情報() As SeqInfo

    Private mIsUpdated As Boolean
    Private dPrintData() As PRINT_DATA
    Private dKyuufuData() As KYUUFU_DATA
    Private dJititaiData As JITITAI_DATA
    Private dFubiData() As FUBI_DATA
    Private 給付金区分Info() As mdlメイン.s給付金区分

End Class
