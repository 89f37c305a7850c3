' Designer half of a form that derives from frmベース: it declares the grid columns, panels, label
' and button, creates some helper objects at construction and leaves others unset, and defines
' numeric code constants and folder-name constants. The constructor builds the controls, and
' Dispose releases the component container before handing off to the base form.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.ElTabelle
Imports Microsoft.Office.Interop

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm閲覧名簿抄本出力
    Inherits frmベース

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents 住所 As DataGridViewTextBoxColumn
    Friend WithEvents 備考 As DataGridViewTextBoxColumn
    Friend WithEvents pnl個人 As System.Windows.Forms.Panel
    Friend WithEvents pnl抄本 As System.Windows.Forms.Panel
    Friend WithEvents pnl一覧 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button

    Private mDebug As Boolean = False

    ''' <summary>
    ''' m管理 and mobj管理 are two separate C管理ベース instances, each created when the form is constructed.
    ''' </summary>
    Private m管理 As New C管理ベース
    Private m抽出 As New C抄本抽出

    'C003-03 2016/03/01 GetDataSet（C問い合わせ管理）の呼び出し結果は"yyyyMMdd"ですが、比較する項目は"yyyy/MM/dd"
    'ですので、要注意です。※各抽出部分の必要な期間を
    Private mobj閲覧申出データ As C閲覧申出管理.st閲覧申出 = New C閲覧申出管理.st閲覧申出
    ''' <summary>
    ''' These arrays are declared without a size, so they stay Nothing until an array is assigned;
    ''' check for Nothing before reading their length.
    ''' </summary>
    Private mobj選択閲覧範囲_投票区() As C閲覧申出管理.st閲覧範囲
    Private mobj選択閲覧範囲_町丁目() As C閲覧申出管理.st閲覧範囲

    Private mobj管理 As New C管理ベース
    ''' <summary>
    ''' Unlike the fields created with New, this manager and the ones below it stay Nothing until
    ''' assigned.
    ''' </summary>
    Private mobj詳細設定管理 As C詳細設定管理
    Private 選挙人台帳配列() As C選挙人台帳管理.st選挙人台帳
    Private mobj選挙人台帳管理 As C選挙人台帳管理
    Private mint台帳ＤＢ番号 As Integer = 4     'C003-09 2016/03/10 デバッグ中は「4」を初期設定にします。
    Private mobj選挙人台帳 As New C選挙人台帳管理.st選挙人台帳

    Private m検索条件 As stSearchCriteria
    Private m詳細設定 As st詳細設定

    Friend 申請連番 As String = ""          'C閲覧申出連絡票管理から検索時はC閲覧申出連絡票管理.st閲覧申出連絡票.申請連番を設定します。
    Friend 申請日 As String = ""            'C閲覧申出連絡票管理から検索時はC閲覧申出連絡票管理.st閲覧申出連絡票.申請日を設定します。
    Friend Is検索 As Boolean = True         '戻り値にC閲覧申出連絡票管理を設定する場合は、Falseにします。
    Friend 名簿登録日 As String = ""        '抽出済み名簿参考の場合は、C閲覧申出管理.st閲覧申出.名簿登録日=C閲覧申出管理.st閲覧申出.印刷日時とします。
    Friend 選択Index As Integer = -1        'C閲覧申出連絡票管理.st閲覧申出連絡票の名簿区分に対応する設定をします。

    Private mWeb As New clsListPage

    'WLWSコード用
    Private Const FLAG_SHOW_INDEX_DV該当 As Short = 0
    ''' <summary>
    ''' The four flag constants take the consecutive values 0 through 3.
    ''' </summary>
    Private Const FLAG_SHOW_INDEX_十一条該当 As Short = 1
    Private Const FLAG_SHOW_INDEX_抹消者該当 As Short = 2
    Private Const FLAG_SHOW_INDEX_転出者該当 As Short = 3

    '異動CODE
    Public Const CODE_CHANGES_国外転出 As Short = 11
    ''' <summary>
    ''' Change codes fall in groups of ten: 1x for moves out, 2x, 3x for removals and 4x for death
    ''' and loss of status. 在外移転 is 35 even though it is declared last.
    ''' </summary>
    Public Const CODE_CHANGES_県外転出 As Short = 12
    Public Const CODE_CHANGES_県内転出 As Short = 13
    Public Const CODE_CHANGES_十一条 As Short = 21
    Public Const CODE_CHANGES_誤載 As Short = 31
    Public Const CODE_CHANGES_四ヶ月抹消 As Short = 33
    Public Const CODE_CHANGES_死亡 As Short = 41
    Public Const CODE_CHANGES_国籍喪失 As Short = 42
    Public Const CODE_CHANGES_失踪宣告 As Short = 43
    Public Const CODE_CHANGES_在外移転 As Short = 35

#Region " 印刷関係 "

    '印刷テンプレートフォルダー名
    Private Const cSourceFolder As String = "\XLSDATA\"       'テンプレートフォルダー名
    ''' <summary>
    ''' Both folder names begin and end with a backslash, so they can sit between a base path and a
    ''' file name without adding separators.
    ''' </summary>
    Private Const cTempFolder As String = "\PRTTEMP\"         '印刷データ出力フォルダー名

#End Region

    Private mobj閲覧申出管理 As C閲覧申出管理
    Private mCom As CIdo

    ''' <summary>
    ''' InitializeComponent creates the controls, so it must run before any of them are used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this is in Finally, the base form is still disposed even if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
