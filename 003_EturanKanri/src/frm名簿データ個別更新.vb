' Defines part of a data-entry form that derives from a shared base form and keeps this screen's
' own state: a screen state value starting at UnInitialized, an edited flag, caller arguments,
' server time, list sources, a title base and display colors. The constructor builds the designer
' controls, and Dispose releases the designer component container before handing off to the base
' form's cleanup.
Imports Microsoft.Office.Interop


''' <summary>
'''更新ボタンを廃止し、１人ずつの内容を表示後、直接書き込む
''' </summary>
''' <remarks></remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm名簿データ個別更新
    Inherits frm名簿データ個別更新ベース

#Region "フォーム共通"
    Public IsMoveCodeLock As Boolean = True 'txt移送元世帯コード_TextChangedロック
#End Region

    '---------------------------------------------------------------------------
    '　定数・構造体定義
    '---------------------------------------------------------------------------
#Region "コントロールのデフォルト値等の定義(コントロールごとに処理が入る場合)"
    ''' <summary>
    ''' Two distinct integer codes, 0 and 1, for the nationality choice.
    ''' </summary>
    Private Const NATIONALITY_JPN As Integer = 0
    Private Const NATIONALITY_OTHER As Integer = 1
#End Region
#Region "画面状態管理値の定義"
    ''' <summary>この画面独自の状態定義</summary>
    Private mFormState As FormState = FormState.UnInitialized
    Private mFlagEdited As Boolean = False '編集が行われたか

#End Region

    '---------------------------------------------------------------------------
    '　変数定義
    '---------------------------------------------------------------------------
#Region "呼出元引数"
    ''' <summary>
    ''' Stays Nothing until the caller's arguments are stored, so any reader must handle Nothing.
    ''' </summary>
    Private mData() As Object = Nothing

#End Region
#Region "抽出データ以外で画面上で使用するデータ等"
    Private mServerNow As Date '初期化時にデータをセットすること
    ''' <summary>
    ''' Both list sources start as Nothing and must be filled before they are bound to a control.
    ''' </summary>
    Private mRelationDataSource As ArrayList = Nothing
    Private mFixdKindDataSource As ArrayList = Nothing

#End Region

    '---------------------------------------------------------------------------
    '　フォーム表示・終了
    '　(外部操作関連をすべて記載)
    '---------------------------------------------------------------------------
#Region "フォームタイトル情報定数"
    Private FORM_TITLE_BASE As String = Nothing '初期化で設定すること

#End Region
#Region "表示色情報定数"
    Private COLOR_NORMAL As System.Drawing.Color    '初期化で設定すること
    Private COLOR_SHOWONLY As System.Drawing.Color  '初期化で設定すること

    Private COLOR_MODIFY As System.Drawing.Color    '初期化で設定すること
    Private COLOR_ADDNEW As System.Drawing.Color    '初期化で設定すること
#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control on the form is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form's Dispose still runs even if disposing the components
        ' throws.
        Try
            ' The container is Nothing when no designer components exist, and managed objects are
            ' released only when disposing is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

End Class
