<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmメインメニュー
    Inherits frmベース

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmメインメニュー))
        Me.cmd口座情報入力 = New EturanKanri.ButtonMainMenu()
        Me.lblSystemMode0 = New System.Windows.Forms.Label()
        Me.cmd個別受付 = New EturanKanri.ButtonMainMenu()
        Me.cmd審査OK = New EturanKanri.ButtonMainMenu()
        Me.cmd審査NG = New EturanKanri.ButtonMainMenu()
        Me.cmd振込NG = New EturanKanri.ButtonMainMenu()
        Me.cmd振込OK = New EturanKanri.ButtonMainMenu()
        Me.cmd状況監視 = New EturanKanri.ButtonMainMenu()
        Me.cmd口座情報入力銀行 = New EturanKanri.ButtonMainMenu()
        Me.cmd口座情報入力ゆうちょ = New EturanKanri.ButtonMainMenu()
        Me.cmd現金支給 = New EturanKanri.ButtonMainMenu()
        Me.cmd再発行 = New EturanKanri.ButtonMainMenu()
        Me.cmd申請勧奨不達一括 = New EturanKanri.ButtonMainMenu()
        Me.cmd受付一括 = New EturanKanri.ButtonMainMenu()
        Me.cmd審査OK一括 = New EturanKanri.ButtonMainMenu()
        Me.cmd審査NG一括 = New EturanKanri.ButtonMainMenu()
        Me.lblSystemMode1 = New System.Windows.Forms.Label()
        Me.cmd状況監視一括 = New EturanKanri.ButtonMainMenu()
        Me.cmd再発行一括 = New EturanKanri.ButtonMainMenu()
        Me.cmd返戻一括 = New EturanKanri.ButtonMainMenu()
        Me.cmd返金済 = New EturanKanri.ButtonMainMenu()
        Me.cmd返金口座登録 = New EturanKanri.ButtonMainMenu()
        Me.cmd返金対象 = New EturanKanri.ButtonMainMenu()
        Me.cmd給付情報作成 = New EturanKanri.ButtonMainMenu()
        Me.cmd住基口座データ取り込み = New EturanKanri.ButtonMainMenu()
        Me.cmd変更印刷 = New EturanKanri.ButtonMainMenu()
        Me.cmd引抜き対象者印刷 = New EturanKanri.ButtonMainMenu()
        Me.cmd給付対象者印刷 = New EturanKanri.ButtonMainMenu()
        Me.cmd返金受領印刷 = New EturanKanri.ButtonMainMenu()
        Me.cmd返金依頼印刷 = New EturanKanri.ButtonMainMenu()
        Me.cmd勧奨通知印刷 = New EturanKanri.ButtonMainMenu()
        Me.cmd審査済一覧 = New EturanKanri.ButtonMainMenu()
        Me.cmd受付状況詳細 = New EturanKanri.ButtonMainMenu()
        Me.cmd宛名ラベル印刷 = New EturanKanri.ButtonMainMenu()
        Me.cmd申請書印刷 = New EturanKanri.ButtonMainMenu()
        Me.cmd支給状況印刷 = New EturanKanri.ButtonMainMenu()
        Me.cmd受付状況一覧 = New EturanKanri.ButtonMainMenu()
        Me.cmd交付決定書印刷 = New EturanKanri.ButtonMainMenu()
        Me.cmd振込データ出力 = New EturanKanri.ButtonMainMenu()
        Me.cmd詳細設定 = New EturanKanri.ButtonMainMenu()
        Me.cmd銀行マスタ = New EturanKanri.ButtonMainMenu()
        Me.cmd項目名登録 = New EturanKanri.ButtonMainMenu()
        Me.cmd返戻 = New EturanKanri.ButtonMainMenu()
        Me.cmd終了 = New System.Windows.Forms.Button()
        Me.TabMenu = New EturanKanri.TabMainMenu()
        Me.TabPage受付 = New EturanKanri.TabMainMenuPage()
        Me.cmd履歴参照 = New EturanKanri.ButtonMainMenu()
        Me.TabPage一括受付 = New EturanKanri.TabMainMenuPage()
        Me.cmd受付日等修正一括 = New EturanKanri.ButtonMainMenu()
        Me.cmd画像受付 = New EturanKanri.ButtonMainMenu()
        Me.TabPage返金 = New EturanKanri.TabMainMenuPage()
        Me.TabPageデータ連携 = New EturanKanri.TabMainMenuPage()
        Me.cmd異動データ取り込み = New EturanKanri.ButtonMainMenu()
        Me.cmd名簿データ個別更新 = New EturanKanri.ButtonMainMenu()
        Me.cmd給付情報個別更新 = New EturanKanri.ButtonMainMenu()
        Me.cmd給付情報全更新 = New EturanKanri.ButtonMainMenu()
        Me.cmd給付情報一括更新 = New EturanKanri.ButtonMainMenu()
        Me.cmdホストデータ取り込み = New EturanKanri.ButtonMainMenu()
        Me.cmd支給番号付番 = New EturanKanri.ButtonMainMenu()
        Me.TabPage帳票出力 = New EturanKanri.TabMainMenuPage()
        Me.TabPageマスタ登録 = New EturanKanri.TabMainMenuPage()
        Me.TabMenu.SuspendLayout()
        Me.TabPage受付.SuspendLayout()
        Me.TabPage一括受付.SuspendLayout()
        Me.TabPage返金.SuspendLayout()
        Me.TabPageデータ連携.SuspendLayout()
        Me.TabPage帳票出力.SuspendLayout()
        Me.TabPageマスタ登録.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd口座情報入力
        '
        Me.cmd口座情報入力.BackColor = System.Drawing.Color.White
        Me.cmd口座情報入力.BackDisabledImage = My.Resources.Resources.メニューボタン175_55_不可
        Me.cmd口座情報入力.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd口座情報入力.BackEnabledImage = My.Resources.Resources.メニューボタン175_55_可
        Me.cmd口座情報入力.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd口座情報入力.BackgroundImage = My.Resources.Resources.メニューボタン175_55_可
        Me.cmd口座情報入力.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd口座情報入力.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd口座情報入力.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd口座情報入力.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd口座情報入力.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd口座情報入力.Location = New System.Drawing.Point(70, 343)
        Me.cmd口座情報入力.Name = "cmd口座情報入力"
        Me.cmd口座情報入力.Size = New System.Drawing.Size(175, 55)
        Me.cmd口座情報入力.TabIndex = 6
        Me.cmd口座情報入力.Text = "口座情報入力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（全金融機関）"
        Me.cmd口座情報入力.UseVisualStyleBackColor = False
        '
        'lblSystemMode0
        '
        Me.lblSystemMode0.BackColor = System.Drawing.Color.Transparent
        Me.lblSystemMode0.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystemMode0.Image = CType(resources.GetObject("lblSystemMode0.Image"), System.Drawing.Image)
        Me.lblSystemMode0.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblSystemMode0.Location = New System.Drawing.Point(26, 26)
        Me.lblSystemMode0.Name = "lblSystemMode0"
        Me.lblSystemMode0.Size = New System.Drawing.Size(200, 60)
        Me.lblSystemMode0.TabIndex = 87
        '
        'cmd個別受付
        '
        Me.cmd個別受付.BackColor = System.Drawing.Color.White
        Me.cmd個別受付.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd個別受付.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd個別受付.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd個別受付.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd個別受付.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd個別受付.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd個別受付.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd個別受付.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd個別受付.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd個別受付.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd個別受付.Location = New System.Drawing.Point(188, 125)
        Me.cmd個別受付.Name = "cmd個別受付"
        Me.cmd個別受付.Size = New System.Drawing.Size(140, 40)
        Me.cmd個別受付.TabIndex = 1
        Me.cmd個別受付.Text = "受付"
        Me.cmd個別受付.UseVisualStyleBackColor = False
        '
        'cmd審査OK
        '
        Me.cmd審査OK.BackColor = System.Drawing.Color.White
        Me.cmd審査OK.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd審査OK.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査OK.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd審査OK.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査OK.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd審査OK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査OK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd審査OK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd審査OK.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd審査OK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd審査OK.Location = New System.Drawing.Point(88, 200)
        Me.cmd審査OK.Name = "cmd審査OK"
        Me.cmd審査OK.Size = New System.Drawing.Size(140, 40)
        Me.cmd審査OK.TabIndex = 2
        Me.cmd審査OK.Text = "審査OK"
        Me.cmd審査OK.UseVisualStyleBackColor = False
        '
        'cmd審査NG
        '
        Me.cmd審査NG.BackColor = System.Drawing.Color.White
        Me.cmd審査NG.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd審査NG.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査NG.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd審査NG.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査NG.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd審査NG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査NG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd審査NG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd審査NG.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd審査NG.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd審査NG.Location = New System.Drawing.Point(288, 200)
        Me.cmd審査NG.Name = "cmd審査NG"
        Me.cmd審査NG.Size = New System.Drawing.Size(140, 40)
        Me.cmd審査NG.TabIndex = 3
        Me.cmd審査NG.Text = "審査NG"
        Me.cmd審査NG.UseVisualStyleBackColor = False
        '
        'cmd振込NG
        '
        Me.cmd振込NG.BackColor = System.Drawing.Color.White
        Me.cmd振込NG.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd振込NG.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd振込NG.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd振込NG.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd振込NG.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd振込NG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd振込NG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd振込NG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd振込NG.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd振込NG.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd振込NG.Location = New System.Drawing.Point(288, 426)
        Me.cmd振込NG.Name = "cmd振込NG"
        Me.cmd振込NG.Size = New System.Drawing.Size(140, 40)
        Me.cmd振込NG.TabIndex = 9
        Me.cmd振込NG.Text = "振込NG"
        Me.cmd振込NG.UseVisualStyleBackColor = False
        '
        'cmd振込OK
        '
        Me.cmd振込OK.BackColor = System.Drawing.Color.White
        Me.cmd振込OK.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd振込OK.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd振込OK.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd振込OK.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd振込OK.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd振込OK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd振込OK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd振込OK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd振込OK.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd振込OK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd振込OK.Location = New System.Drawing.Point(88, 426)
        Me.cmd振込OK.Name = "cmd振込OK"
        Me.cmd振込OK.Size = New System.Drawing.Size(140, 40)
        Me.cmd振込OK.TabIndex = 8
        Me.cmd振込OK.Text = "振込OK"
        Me.cmd振込OK.UseVisualStyleBackColor = False
        '
        'cmd状況監視
        '
        Me.cmd状況監視.BackColor = System.Drawing.Color.White
        Me.cmd状況監視.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd状況監視.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd状況監視.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd状況監視.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd状況監視.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd状況監視.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd状況監視.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd状況監視.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd状況監視.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd状況監視.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd状況監視.Location = New System.Drawing.Point(505, 102)
        Me.cmd状況監視.Name = "cmd状況監視"
        Me.cmd状況監視.Size = New System.Drawing.Size(140, 40)
        Me.cmd状況監視.TabIndex = 10
        Me.cmd状況監視.Text = "状況監視"
        Me.cmd状況監視.UseVisualStyleBackColor = False
        '
        'cmd口座情報入力銀行
        '
        Me.cmd口座情報入力銀行.BackColor = System.Drawing.Color.White
        Me.cmd口座情報入力銀行.BackDisabledImage = My.Resources.Resources.メニューボタン175_55_不可
        Me.cmd口座情報入力銀行.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd口座情報入力銀行.BackEnabledImage = My.Resources.Resources.メニューボタン175_55_可
        Me.cmd口座情報入力銀行.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd口座情報入力銀行.BackgroundImage = My.Resources.Resources.メニューボタン175_55_可
        Me.cmd口座情報入力銀行.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd口座情報入力銀行.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd口座情報入力銀行.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd口座情報入力銀行.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd口座情報入力銀行.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd口座情報入力銀行.Location = New System.Drawing.Point(70, 268)
        Me.cmd口座情報入力銀行.Name = "cmd口座情報入力銀行"
        Me.cmd口座情報入力銀行.Size = New System.Drawing.Size(175, 55)
        Me.cmd口座情報入力銀行.TabIndex = 4
        Me.cmd口座情報入力銀行.Text = "口座情報入力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（銀行振込）"
        Me.cmd口座情報入力銀行.UseVisualStyleBackColor = False
        '
        'cmd口座情報入力ゆうちょ
        '
        Me.cmd口座情報入力ゆうちょ.BackColor = System.Drawing.Color.White
        Me.cmd口座情報入力ゆうちょ.BackDisabledImage = My.Resources.Resources.メニューボタン175_55_不可
        Me.cmd口座情報入力ゆうちょ.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd口座情報入力ゆうちょ.BackEnabledImage = My.Resources.Resources.メニューボタン175_55_可
        Me.cmd口座情報入力ゆうちょ.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd口座情報入力ゆうちょ.BackgroundImage = My.Resources.Resources.メニューボタン175_55_可
        Me.cmd口座情報入力ゆうちょ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd口座情報入力ゆうちょ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd口座情報入力ゆうちょ.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd口座情報入力ゆうちょ.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd口座情報入力ゆうちょ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd口座情報入力ゆうちょ.Location = New System.Drawing.Point(270, 268)
        Me.cmd口座情報入力ゆうちょ.Name = "cmd口座情報入力ゆうちょ"
        Me.cmd口座情報入力ゆうちょ.Size = New System.Drawing.Size(175, 55)
        Me.cmd口座情報入力ゆうちょ.TabIndex = 5
        Me.cmd口座情報入力ゆうちょ.Text = "口座情報入力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（ゆうちょ振込）"
        Me.cmd口座情報入力ゆうちょ.UseVisualStyleBackColor = False
        '
        'cmd現金支給
        '
        Me.cmd現金支給.BackColor = System.Drawing.Color.White
        Me.cmd現金支給.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd現金支給.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd現金支給.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可強調
        Me.cmd現金支給.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd現金支給.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可強調
        Me.cmd現金支給.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd現金支給.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd現金支給.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd現金支給.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd現金支給.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd現金支給.Location = New System.Drawing.Point(288, 350)
        Me.cmd現金支給.Name = "cmd現金支給"
        Me.cmd現金支給.Size = New System.Drawing.Size(140, 40)
        Me.cmd現金支給.TabIndex = 7
        Me.cmd現金支給.Text = "現金支給"
        Me.cmd現金支給.UseVisualStyleBackColor = False
        '
        'cmd再発行
        '
        Me.cmd再発行.BackColor = System.Drawing.Color.White
        Me.cmd再発行.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd再発行.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd再発行.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd再発行.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd再発行.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd再発行.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd再発行.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd再発行.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd再発行.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd再発行.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd再発行.Location = New System.Drawing.Point(505, 215)
        Me.cmd再発行.Name = "cmd再発行"
        Me.cmd再発行.Size = New System.Drawing.Size(140, 40)
        Me.cmd再発行.TabIndex = 11
        Me.cmd再発行.Text = "再発行"
        Me.cmd再発行.UseVisualStyleBackColor = False
        '
        'cmd申請勧奨不達一括
        '
        Me.cmd申請勧奨不達一括.BackColor = System.Drawing.Color.White
        Me.cmd申請勧奨不達一括.BackDisabledImage = My.Resources.Resources.メニューボタン200_40_不可
        Me.cmd申請勧奨不達一括.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd申請勧奨不達一括.BackEnabledImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd申請勧奨不達一括.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd申請勧奨不達一括.BackgroundImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd申請勧奨不達一括.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd申請勧奨不達一括.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd申請勧奨不達一括.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd申請勧奨不達一括.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd申請勧奨不達一括.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd申請勧奨不達一括.Location = New System.Drawing.Point(121, 166)
        Me.cmd申請勧奨不達一括.Name = "cmd申請勧奨不達一括"
        Me.cmd申請勧奨不達一括.Size = New System.Drawing.Size(200, 40)
        Me.cmd申請勧奨不達一括.TabIndex = 1
        Me.cmd申請勧奨不達一括.Text = "申請勧奨通知不達"
        Me.cmd申請勧奨不達一括.UseVisualStyleBackColor = False
        '
        'cmd受付一括
        '
        Me.cmd受付一括.BackColor = System.Drawing.Color.White
        Me.cmd受付一括.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd受付一括.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd受付一括.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd受付一括.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd受付一括.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd受付一括.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd受付一括.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd受付一括.Enabled = False
        Me.cmd受付一括.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd受付一括.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd受付一括.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd受付一括.Location = New System.Drawing.Point(151, 243)
        Me.cmd受付一括.Name = "cmd受付一括"
        Me.cmd受付一括.Size = New System.Drawing.Size(140, 40)
        Me.cmd受付一括.TabIndex = 2
        Me.cmd受付一括.Text = "受付"
        Me.cmd受付一括.UseVisualStyleBackColor = False
        '
        'cmd審査OK一括
        '
        Me.cmd審査OK一括.BackColor = System.Drawing.Color.White
        Me.cmd審査OK一括.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd審査OK一括.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査OK一括.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd審査OK一括.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査OK一括.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd審査OK一括.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査OK一括.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd審査OK一括.Enabled = False
        Me.cmd審査OK一括.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd審査OK一括.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd審査OK一括.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd審査OK一括.Location = New System.Drawing.Point(151, 322)
        Me.cmd審査OK一括.Name = "cmd審査OK一括"
        Me.cmd審査OK一括.Size = New System.Drawing.Size(140, 40)
        Me.cmd審査OK一括.TabIndex = 3
        Me.cmd審査OK一括.Text = "審査OK"
        Me.cmd審査OK一括.UseVisualStyleBackColor = False
        '
        'cmd審査NG一括
        '
        Me.cmd審査NG一括.BackColor = System.Drawing.Color.White
        Me.cmd審査NG一括.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd審査NG一括.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査NG一括.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd審査NG一括.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査NG一括.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd審査NG一括.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査NG一括.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd審査NG一括.Enabled = False
        Me.cmd審査NG一括.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd審査NG一括.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd審査NG一括.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd審査NG一括.Location = New System.Drawing.Point(151, 400)
        Me.cmd審査NG一括.Name = "cmd審査NG一括"
        Me.cmd審査NG一括.Size = New System.Drawing.Size(140, 40)
        Me.cmd審査NG一括.TabIndex = 4
        Me.cmd審査NG一括.Text = "審査NG"
        Me.cmd審査NG一括.UseVisualStyleBackColor = False
        '
        'lblSystemMode1
        '
        Me.lblSystemMode1.BackColor = System.Drawing.Color.Transparent
        Me.lblSystemMode1.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystemMode1.Image = CType(resources.GetObject("lblSystemMode1.Image"), System.Drawing.Image)
        Me.lblSystemMode1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblSystemMode1.Location = New System.Drawing.Point(26, 26)
        Me.lblSystemMode1.Name = "lblSystemMode1"
        Me.lblSystemMode1.Size = New System.Drawing.Size(160, 60)
        Me.lblSystemMode1.TabIndex = 88
        '
        'cmd状況監視一括
        '
        Me.cmd状況監視一括.BackColor = System.Drawing.Color.White
        Me.cmd状況監視一括.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd状況監視一括.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd状況監視一括.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd状況監視一括.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd状況監視一括.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd状況監視一括.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd状況監視一括.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd状況監視一括.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd状況監視一括.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd状況監視一括.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd状況監視一括.Location = New System.Drawing.Point(443, 112)
        Me.cmd状況監視一括.Name = "cmd状況監視一括"
        Me.cmd状況監視一括.Size = New System.Drawing.Size(140, 40)
        Me.cmd状況監視一括.TabIndex = 5
        Me.cmd状況監視一括.Text = "状況監視"
        Me.cmd状況監視一括.UseVisualStyleBackColor = False
        '
        'cmd再発行一括
        '
        Me.cmd再発行一括.BackColor = System.Drawing.Color.White
        Me.cmd再発行一括.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd再発行一括.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd再発行一括.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd再発行一括.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd再発行一括.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd再発行一括.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd再発行一括.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd再発行一括.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd再発行一括.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd再発行一括.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd再発行一括.Location = New System.Drawing.Point(443, 224)
        Me.cmd再発行一括.Name = "cmd再発行一括"
        Me.cmd再発行一括.Size = New System.Drawing.Size(140, 40)
        Me.cmd再発行一括.TabIndex = 6
        Me.cmd再発行一括.Text = "再発行"
        Me.cmd再発行一括.UseVisualStyleBackColor = False
        '
        'cmd返戻一括
        '
        Me.cmd返戻一括.BackColor = System.Drawing.Color.White
        Me.cmd返戻一括.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd返戻一括.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返戻一括.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd返戻一括.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返戻一括.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd返戻一括.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返戻一括.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd返戻一括.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd返戻一括.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd返戻一括.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd返戻一括.Location = New System.Drawing.Point(151, 88)
        Me.cmd返戻一括.Name = "cmd返戻一括"
        Me.cmd返戻一括.Size = New System.Drawing.Size(140, 40)
        Me.cmd返戻一括.TabIndex = 0
        Me.cmd返戻一括.Text = "返戻"
        Me.cmd返戻一括.UseVisualStyleBackColor = False
        '
        'cmd返金済
        '
        Me.cmd返金済.BackColor = System.Drawing.Color.White
        Me.cmd返金済.BackDisabledImage = My.Resources.Resources.メニューボタン200_40_不可
        Me.cmd返金済.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金済.BackEnabledImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd返金済.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金済.BackgroundImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd返金済.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金済.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd返金済.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd返金済.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd返金済.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd返金済.Location = New System.Drawing.Point(251, 342)
        Me.cmd返金済.Name = "cmd返金済"
        Me.cmd返金済.Size = New System.Drawing.Size(200, 40)
        Me.cmd返金済.TabIndex = 2
        Me.cmd返金済.Text = "返金完了"
        Me.cmd返金済.UseVisualStyleBackColor = False
        '
        'cmd返金口座登録
        '
        Me.cmd返金口座登録.BackColor = System.Drawing.Color.White
        Me.cmd返金口座登録.BackDisabledImage = My.Resources.Resources.メニューボタン200_40_不可
        Me.cmd返金口座登録.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金口座登録.BackEnabledImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd返金口座登録.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金口座登録.BackgroundImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd返金口座登録.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金口座登録.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd返金口座登録.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd返金口座登録.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd返金口座登録.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd返金口座登録.Location = New System.Drawing.Point(251, 241)
        Me.cmd返金口座登録.Name = "cmd返金口座登録"
        Me.cmd返金口座登録.Size = New System.Drawing.Size(200, 40)
        Me.cmd返金口座登録.TabIndex = 1
        Me.cmd返金口座登録.Text = "返金口座登録"
        Me.cmd返金口座登録.UseVisualStyleBackColor = False
        '
        'cmd返金対象
        '
        Me.cmd返金対象.BackColor = System.Drawing.Color.White
        Me.cmd返金対象.BackDisabledImage = My.Resources.Resources.メニューボタン200_40_不可
        Me.cmd返金対象.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金対象.BackEnabledImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd返金対象.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金対象.BackgroundImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd返金対象.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金対象.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd返金対象.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd返金対象.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd返金対象.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd返金対象.Location = New System.Drawing.Point(251, 140)
        Me.cmd返金対象.Name = "cmd返金対象"
        Me.cmd返金対象.Size = New System.Drawing.Size(200, 40)
        Me.cmd返金対象.TabIndex = 0
        Me.cmd返金対象.Text = "返金対象"
        Me.cmd返金対象.UseVisualStyleBackColor = False
        '
        'cmd給付情報作成
        '
        Me.cmd給付情報作成.BackColor = System.Drawing.Color.White
        Me.cmd給付情報作成.BackDisabledImage = My.Resources.Resources.メニューボタン215_55_不可
        Me.cmd給付情報作成.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報作成.BackEnabledImage = My.Resources.Resources.メニューボタン215_55_可
        Me.cmd給付情報作成.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報作成.BackgroundImage = My.Resources.Resources.メニューボタン215_55_可
        Me.cmd給付情報作成.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報作成.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd給付情報作成.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd給付情報作成.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd給付情報作成.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd給付情報作成.Location = New System.Drawing.Point(236, 212)
        Me.cmd給付情報作成.Name = "cmd給付情報作成"
        Me.cmd給付情報作成.Size = New System.Drawing.Size(215, 55)
        Me.cmd給付情報作成.TabIndex = 2
        Me.cmd給付情報作成.Text = "給付情報作成"
        Me.cmd給付情報作成.UseVisualStyleBackColor = False
        '
        'cmd住基口座データ取り込み
        '
        Me.cmd住基口座データ取り込み.BackColor = System.Drawing.Color.White
        Me.cmd住基口座データ取り込み.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd住基口座データ取り込み.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd住基口座データ取り込み.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd住基口座データ取り込み.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd住基口座データ取り込み.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd住基口座データ取り込み.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd住基口座データ取り込み.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd住基口座データ取り込み.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd住基口座データ取り込み.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd住基口座データ取り込み.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd住基口座データ取り込み.Location = New System.Drawing.Point(236, 40)
        Me.cmd住基口座データ取り込み.Name = "cmd住基口座データ取り込み"
        Me.cmd住基口座データ取り込み.Size = New System.Drawing.Size(215, 40)
        Me.cmd住基口座データ取り込み.TabIndex = 0
        Me.cmd住基口座データ取り込み.Text = "口座データ取り込み"
        Me.cmd住基口座データ取り込み.UseVisualStyleBackColor = False
        '
        'cmd変更印刷
        '
        Me.cmd変更印刷.BackColor = System.Drawing.Color.White
        Me.cmd変更印刷.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd変更印刷.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd変更印刷.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd変更印刷.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd変更印刷.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd変更印刷.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd変更印刷.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd変更印刷.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd変更印刷.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd変更印刷.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd変更印刷.Location = New System.Drawing.Point(385, 421)
        Me.cmd変更印刷.Name = "cmd変更印刷"
        Me.cmd変更印刷.Size = New System.Drawing.Size(215, 40)
        Me.cmd変更印刷.TabIndex = 94
        Me.cmd変更印刷.Text = "変更リスト印刷"
        Me.cmd変更印刷.UseVisualStyleBackColor = False
        Me.cmd変更印刷.Visible = False
        '
        'cmd引抜き対象者印刷
        '
        Me.cmd引抜き対象者印刷.BackColor = System.Drawing.Color.White
        Me.cmd引抜き対象者印刷.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd引抜き対象者印刷.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd引抜き対象者印刷.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd引抜き対象者印刷.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd引抜き対象者印刷.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd引抜き対象者印刷.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd引抜き対象者印刷.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd引抜き対象者印刷.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd引抜き対象者印刷.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd引抜き対象者印刷.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd引抜き対象者印刷.Location = New System.Drawing.Point(385, 361)
        Me.cmd引抜き対象者印刷.Name = "cmd引抜き対象者印刷"
        Me.cmd引抜き対象者印刷.Size = New System.Drawing.Size(215, 40)
        Me.cmd引抜き対象者印刷.TabIndex = 93
        Me.cmd引抜き対象者印刷.Text = "引き抜き対象者リスト印刷"
        Me.cmd引抜き対象者印刷.UseVisualStyleBackColor = False
        Me.cmd引抜き対象者印刷.Visible = False
        '
        'cmd給付対象者印刷
        '
        Me.cmd給付対象者印刷.BackColor = System.Drawing.Color.White
        Me.cmd給付対象者印刷.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd給付対象者印刷.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付対象者印刷.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd給付対象者印刷.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付対象者印刷.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd給付対象者印刷.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付対象者印刷.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd給付対象者印刷.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd給付対象者印刷.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd給付対象者印刷.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd給付対象者印刷.Location = New System.Drawing.Point(97, 421)
        Me.cmd給付対象者印刷.Name = "cmd給付対象者印刷"
        Me.cmd給付対象者印刷.Size = New System.Drawing.Size(215, 40)
        Me.cmd給付対象者印刷.TabIndex = 92
        Me.cmd給付対象者印刷.Text = "給付対象者リスト印刷"
        Me.cmd給付対象者印刷.UseVisualStyleBackColor = False
        Me.cmd給付対象者印刷.Visible = False
        '
        'cmd返金受領印刷
        '
        Me.cmd返金受領印刷.BackColor = System.Drawing.Color.White
        Me.cmd返金受領印刷.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd返金受領印刷.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金受領印刷.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd返金受領印刷.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金受領印刷.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd返金受領印刷.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金受領印刷.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd返金受領印刷.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd返金受領印刷.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd返金受領印刷.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd返金受領印刷.Location = New System.Drawing.Point(385, 301)
        Me.cmd返金受領印刷.Name = "cmd返金受領印刷"
        Me.cmd返金受領印刷.Size = New System.Drawing.Size(215, 40)
        Me.cmd返金受領印刷.TabIndex = 91
        Me.cmd返金受領印刷.Text = "返金受領書印刷"
        Me.cmd返金受領印刷.UseVisualStyleBackColor = False
        '
        'cmd返金依頼印刷
        '
        Me.cmd返金依頼印刷.BackColor = System.Drawing.Color.White
        Me.cmd返金依頼印刷.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd返金依頼印刷.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金依頼印刷.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd返金依頼印刷.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金依頼印刷.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd返金依頼印刷.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返金依頼印刷.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd返金依頼印刷.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd返金依頼印刷.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd返金依頼印刷.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd返金依頼印刷.Location = New System.Drawing.Point(385, 241)
        Me.cmd返金依頼印刷.Name = "cmd返金依頼印刷"
        Me.cmd返金依頼印刷.Size = New System.Drawing.Size(215, 40)
        Me.cmd返金依頼印刷.TabIndex = 90
        Me.cmd返金依頼印刷.Text = "返金依頼書印刷"
        Me.cmd返金依頼印刷.UseVisualStyleBackColor = False
        '
        'cmd勧奨通知印刷
        '
        Me.cmd勧奨通知印刷.BackColor = System.Drawing.Color.White
        Me.cmd勧奨通知印刷.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd勧奨通知印刷.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd勧奨通知印刷.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd勧奨通知印刷.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd勧奨通知印刷.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd勧奨通知印刷.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd勧奨通知印刷.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd勧奨通知印刷.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd勧奨通知印刷.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd勧奨通知印刷.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd勧奨通知印刷.Location = New System.Drawing.Point(385, 181)
        Me.cmd勧奨通知印刷.Name = "cmd勧奨通知印刷"
        Me.cmd勧奨通知印刷.Size = New System.Drawing.Size(215, 40)
        Me.cmd勧奨通知印刷.TabIndex = 89
        Me.cmd勧奨通知印刷.Text = "申請勧奨通知書印刷"
        Me.cmd勧奨通知印刷.UseVisualStyleBackColor = False
        '
        'cmd審査済一覧
        '
        Me.cmd審査済一覧.BackColor = System.Drawing.Color.White
        Me.cmd審査済一覧.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd審査済一覧.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査済一覧.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd審査済一覧.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査済一覧.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd審査済一覧.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd審査済一覧.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd審査済一覧.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd審査済一覧.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd審査済一覧.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd審査済一覧.Location = New System.Drawing.Point(385, 121)
        Me.cmd審査済一覧.Name = "cmd審査済一覧"
        Me.cmd審査済一覧.Size = New System.Drawing.Size(215, 40)
        Me.cmd審査済一覧.TabIndex = 7
        Me.cmd審査済一覧.Text = "審査済一覧印刷"
        Me.cmd審査済一覧.UseVisualStyleBackColor = False
        '
        'cmd受付状況詳細
        '
        Me.cmd受付状況詳細.BackColor = System.Drawing.Color.White
        Me.cmd受付状況詳細.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd受付状況詳細.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd受付状況詳細.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd受付状況詳細.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd受付状況詳細.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd受付状況詳細.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd受付状況詳細.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd受付状況詳細.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd受付状況詳細.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd受付状況詳細.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd受付状況詳細.Location = New System.Drawing.Point(97, 121)
        Me.cmd受付状況詳細.Name = "cmd受付状況詳細"
        Me.cmd受付状況詳細.Size = New System.Drawing.Size(215, 40)
        Me.cmd受付状況詳細.TabIndex = 1
        Me.cmd受付状況詳細.Text = "受付状況詳細印刷"
        Me.cmd受付状況詳細.UseVisualStyleBackColor = False
        '
        'cmd宛名ラベル印刷
        '
        Me.cmd宛名ラベル印刷.BackColor = System.Drawing.Color.White
        Me.cmd宛名ラベル印刷.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd宛名ラベル印刷.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd宛名ラベル印刷.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd宛名ラベル印刷.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd宛名ラベル印刷.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd宛名ラベル印刷.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd宛名ラベル印刷.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd宛名ラベル印刷.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd宛名ラベル印刷.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd宛名ラベル印刷.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd宛名ラベル印刷.Location = New System.Drawing.Point(97, 361)
        Me.cmd宛名ラベル印刷.Name = "cmd宛名ラベル印刷"
        Me.cmd宛名ラベル印刷.Size = New System.Drawing.Size(215, 40)
        Me.cmd宛名ラベル印刷.TabIndex = 5
        Me.cmd宛名ラベル印刷.Text = "宛名ラベル印刷"
        Me.cmd宛名ラベル印刷.UseVisualStyleBackColor = False
        '
        'cmd申請書印刷
        '
        Me.cmd申請書印刷.BackColor = System.Drawing.Color.White
        Me.cmd申請書印刷.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd申請書印刷.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd申請書印刷.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd申請書印刷.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd申請書印刷.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd申請書印刷.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd申請書印刷.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd申請書印刷.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd申請書印刷.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd申請書印刷.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd申請書印刷.Location = New System.Drawing.Point(97, 181)
        Me.cmd申請書印刷.Name = "cmd申請書印刷"
        Me.cmd申請書印刷.Size = New System.Drawing.Size(215, 40)
        Me.cmd申請書印刷.TabIndex = 2
        Me.cmd申請書印刷.Text = "申請書印刷"
        Me.cmd申請書印刷.UseVisualStyleBackColor = False
        '
        'cmd支給状況印刷
        '
        Me.cmd支給状況印刷.BackColor = System.Drawing.Color.White
        Me.cmd支給状況印刷.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd支給状況印刷.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd支給状況印刷.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd支給状況印刷.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd支給状況印刷.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd支給状況印刷.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd支給状況印刷.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd支給状況印刷.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd支給状況印刷.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd支給状況印刷.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd支給状況印刷.Location = New System.Drawing.Point(97, 301)
        Me.cmd支給状況印刷.Name = "cmd支給状況印刷"
        Me.cmd支給状況印刷.Size = New System.Drawing.Size(215, 40)
        Me.cmd支給状況印刷.TabIndex = 4
        Me.cmd支給状況印刷.Text = "支給状況印刷"
        Me.cmd支給状況印刷.UseVisualStyleBackColor = False
        '
        'cmd受付状況一覧
        '
        Me.cmd受付状況一覧.BackColor = System.Drawing.Color.White
        Me.cmd受付状況一覧.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd受付状況一覧.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd受付状況一覧.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd受付状況一覧.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd受付状況一覧.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd受付状況一覧.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd受付状況一覧.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd受付状況一覧.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd受付状況一覧.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd受付状況一覧.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd受付状況一覧.Location = New System.Drawing.Point(97, 61)
        Me.cmd受付状況一覧.Name = "cmd受付状況一覧"
        Me.cmd受付状況一覧.Size = New System.Drawing.Size(215, 40)
        Me.cmd受付状況一覧.TabIndex = 0
        Me.cmd受付状況一覧.Text = "受付状況一覧印刷"
        Me.cmd受付状況一覧.UseVisualStyleBackColor = False
        '
        'cmd交付決定書印刷
        '
        Me.cmd交付決定書印刷.BackColor = System.Drawing.Color.White
        Me.cmd交付決定書印刷.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd交付決定書印刷.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd交付決定書印刷.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd交付決定書印刷.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd交付決定書印刷.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd交付決定書印刷.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd交付決定書印刷.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd交付決定書印刷.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd交付決定書印刷.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd交付決定書印刷.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd交付決定書印刷.Location = New System.Drawing.Point(97, 241)
        Me.cmd交付決定書印刷.Name = "cmd交付決定書印刷"
        Me.cmd交付決定書印刷.Size = New System.Drawing.Size(215, 40)
        Me.cmd交付決定書印刷.TabIndex = 3
        Me.cmd交付決定書印刷.Text = "交付通知書印刷"
        Me.cmd交付決定書印刷.UseVisualStyleBackColor = False
        '
        'cmd振込データ出力
        '
        Me.cmd振込データ出力.BackColor = System.Drawing.Color.White
        Me.cmd振込データ出力.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd振込データ出力.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd振込データ出力.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可強調
        Me.cmd振込データ出力.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd振込データ出力.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可強調
        Me.cmd振込データ出力.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd振込データ出力.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd振込データ出力.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd振込データ出力.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd振込データ出力.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd振込データ出力.Location = New System.Drawing.Point(385, 61)
        Me.cmd振込データ出力.Name = "cmd振込データ出力"
        Me.cmd振込データ出力.Size = New System.Drawing.Size(215, 40)
        Me.cmd振込データ出力.TabIndex = 6
        Me.cmd振込データ出力.Text = "振込データ出力"
        Me.cmd振込データ出力.UseVisualStyleBackColor = False
        '
        'cmd詳細設定
        '
        Me.cmd詳細設定.BackColor = System.Drawing.Color.White
        Me.cmd詳細設定.BackDisabledImage = My.Resources.Resources.メニューボタン200_40_不可
        Me.cmd詳細設定.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd詳細設定.BackEnabledImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd詳細設定.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd詳細設定.BackgroundImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd詳細設定.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd詳細設定.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd詳細設定.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd詳細設定.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd詳細設定.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd詳細設定.Location = New System.Drawing.Point(251, 342)
        Me.cmd詳細設定.Name = "cmd詳細設定"
        Me.cmd詳細設定.Size = New System.Drawing.Size(200, 40)
        Me.cmd詳細設定.TabIndex = 2
        Me.cmd詳細設定.Text = "詳細設定"
        Me.cmd詳細設定.UseVisualStyleBackColor = False
        '
        'cmd銀行マスタ
        '
        Me.cmd銀行マスタ.BackColor = System.Drawing.Color.White
        Me.cmd銀行マスタ.BackDisabledImage = My.Resources.Resources.メニューボタン200_40_不可
        Me.cmd銀行マスタ.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd銀行マスタ.BackEnabledImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd銀行マスタ.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd銀行マスタ.BackgroundImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd銀行マスタ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd銀行マスタ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd銀行マスタ.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd銀行マスタ.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd銀行マスタ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd銀行マスタ.Location = New System.Drawing.Point(251, 140)
        Me.cmd銀行マスタ.Name = "cmd銀行マスタ"
        Me.cmd銀行マスタ.Size = New System.Drawing.Size(200, 40)
        Me.cmd銀行マスタ.TabIndex = 0
        Me.cmd銀行マスタ.Text = "銀行マスタ"
        Me.cmd銀行マスタ.UseVisualStyleBackColor = False
        '
        'cmd項目名登録
        '
        Me.cmd項目名登録.BackColor = System.Drawing.Color.White
        Me.cmd項目名登録.BackDisabledImage = My.Resources.Resources.メニューボタン200_40_不可
        Me.cmd項目名登録.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd項目名登録.BackEnabledImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd項目名登録.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd項目名登録.BackgroundImage = My.Resources.Resources.メニューボタン200_40_可
        Me.cmd項目名登録.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd項目名登録.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd項目名登録.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd項目名登録.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd項目名登録.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd項目名登録.Location = New System.Drawing.Point(251, 241)
        Me.cmd項目名登録.Name = "cmd項目名登録"
        Me.cmd項目名登録.Size = New System.Drawing.Size(200, 40)
        Me.cmd項目名登録.TabIndex = 1
        Me.cmd項目名登録.Text = "多目的"
        Me.cmd項目名登録.UseVisualStyleBackColor = False
        '
        'cmd返戻
        '
        Me.cmd返戻.BackColor = System.Drawing.Color.White
        Me.cmd返戻.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd返戻.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返戻.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd返戻.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返戻.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd返戻.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd返戻.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd返戻.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd返戻.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd返戻.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd返戻.Location = New System.Drawing.Point(188, 55)
        Me.cmd返戻.Name = "cmd返戻"
        Me.cmd返戻.Size = New System.Drawing.Size(140, 40)
        Me.cmd返戻.TabIndex = 0
        Me.cmd返戻.Text = "返 戻"
        Me.cmd返戻.UseVisualStyleBackColor = False
        '
        'cmd終了
        '
        Me.cmd終了.BackColor = System.Drawing.Color.White
        Me.cmd終了.BackgroundImage = CType(resources.GetObject("cmd終了.BackgroundImage"), System.Drawing.Image)
        Me.cmd終了.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd終了.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd終了.FlatAppearance.BorderSize = 0
        Me.cmd終了.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd終了.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd終了.Location = New System.Drawing.Point(96, 568)
        Me.cmd終了.Name = "cmd終了"
        Me.cmd終了.Size = New System.Drawing.Size(130, 40)
        Me.cmd終了.TabIndex = 1
        Me.cmd終了.UseVisualStyleBackColor = False
        '
        'TabMenu
        '
        Me.TabMenu.BackColor = System.Drawing.Color.Transparent
        Me.TabMenu.BackgroundImage = CType(resources.GetObject("TabMenu.BackgroundImage"), System.Drawing.Image)
        Me.TabMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.TabMenu.Controls.Add(Me.TabPage受付)
        Me.TabMenu.Controls.Add(Me.TabPage一括受付)
        Me.TabMenu.Controls.Add(Me.TabPage返金)
        Me.TabMenu.Controls.Add(Me.TabPageデータ連携)
        Me.TabMenu.Controls.Add(Me.TabPage帳票出力)
        Me.TabMenu.Controls.Add(Me.TabPageマスタ登録)
        Me.TabMenu.Location = New System.Drawing.Point(68, 103)
        Me.TabMenu.Name = "TabMenu"
        Me.TabMenu.SelectedIndex = 4
        Me.TabMenu.Size = New System.Drawing.Size(890, 530)
        Me.TabMenu.TabButtonAlign = EturanKanri.TabMainMenu.ButtonAlignment.LeftTop
        Me.TabMenu.TabIndex = 0
        '
        'TabPage受付
        '
        Me.TabPage受付.AreaLocation = New System.Drawing.Point(0, 0)
        Me.TabPage受付.AutoScroll = True
        Me.TabPage受付.BackColor = System.Drawing.Color.Transparent
        Me.TabPage受付.BackgroundImage = CType(resources.GetObject("TabPage受付.BackgroundImage"), System.Drawing.Image)
        Me.TabPage受付.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.TabPage受付.ButtonAlign = EturanKanri.TabMainMenu.ButtonAlignment.LeftTop
        Me.TabPage受付.ButtonCheckedBackImage = CType(resources.GetObject("TabPage受付.ButtonCheckedBackImage"), System.Drawing.Image)
        Me.TabPage受付.ButtonCheckedBackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage受付.ButtonMargin = 10
        Me.TabPage受付.ButtonUnCheckedBackImage = CType(resources.GetObject("TabPage受付.ButtonUnCheckedBackImage"), System.Drawing.Image)
        Me.TabPage受付.ButtonUnCheckedBackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage受付.Controls.Add(Me.cmd履歴参照)
        Me.TabPage受付.Controls.Add(Me.cmd口座情報入力)
        Me.TabPage受付.Controls.Add(Me.cmd再発行)
        Me.TabPage受付.Controls.Add(Me.cmd状況監視)
        Me.TabPage受付.Controls.Add(Me.cmd返戻)
        Me.TabPage受付.Controls.Add(Me.cmd個別受付)
        Me.TabPage受付.Controls.Add(Me.cmd振込NG)
        Me.TabPage受付.Controls.Add(Me.cmd審査OK)
        Me.TabPage受付.Controls.Add(Me.cmd振込OK)
        Me.TabPage受付.Controls.Add(Me.cmd審査NG)
        Me.TabPage受付.Controls.Add(Me.cmd口座情報入力ゆうちょ)
        Me.TabPage受付.Controls.Add(Me.cmd口座情報入力銀行)
        Me.TabPage受付.Controls.Add(Me.cmd現金支給)
        Me.TabPage受付.Location = New System.Drawing.Point(190, 0)
        Me.TabPage受付.Name = "TabPage受付"
        Me.TabPage受付.Selected = False
        Me.TabPage受付.Size = New System.Drawing.Size(690, 520)
        Me.TabPage受付.TabIndex = 0
        Me.TabPage受付.TabText = ""
        '
        'cmd履歴参照
        '
        Me.cmd履歴参照.BackColor = System.Drawing.Color.White
        Me.cmd履歴参照.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd履歴参照.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd履歴参照.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd履歴参照.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd履歴参照.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd履歴参照.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd履歴参照.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd履歴参照.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd履歴参照.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd履歴参照.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd履歴参照.Location = New System.Drawing.Point(505, 384)
        Me.cmd履歴参照.Name = "cmd履歴参照"
        Me.cmd履歴参照.Size = New System.Drawing.Size(140, 40)
        Me.cmd履歴参照.TabIndex = 12
        Me.cmd履歴参照.Text = "処理履歴参照"
        Me.cmd履歴参照.UseVisualStyleBackColor = False
        '
        'TabPage一括受付
        '
        Me.TabPage一括受付.AreaLocation = New System.Drawing.Point(0, 0)
        Me.TabPage一括受付.AutoScroll = True
        Me.TabPage一括受付.BackColor = System.Drawing.Color.Transparent
        Me.TabPage一括受付.BackgroundImage = CType(resources.GetObject("TabPage一括受付.BackgroundImage"), System.Drawing.Image)
        Me.TabPage一括受付.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.TabPage一括受付.ButtonAlign = EturanKanri.TabMainMenu.ButtonAlignment.LeftTop
        Me.TabPage一括受付.ButtonCheckedBackImage = CType(resources.GetObject("TabPage一括受付.ButtonCheckedBackImage"), System.Drawing.Image)
        Me.TabPage一括受付.ButtonCheckedBackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage一括受付.ButtonMargin = 10
        Me.TabPage一括受付.ButtonUnCheckedBackImage = CType(resources.GetObject("TabPage一括受付.ButtonUnCheckedBackImage"), System.Drawing.Image)
        Me.TabPage一括受付.ButtonUnCheckedBackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage一括受付.Controls.Add(Me.cmd受付日等修正一括)
        Me.TabPage一括受付.Controls.Add(Me.cmd画像受付)
        Me.TabPage一括受付.Controls.Add(Me.cmd申請勧奨不達一括)
        Me.TabPage一括受付.Controls.Add(Me.cmd状況監視一括)
        Me.TabPage一括受付.Controls.Add(Me.cmd再発行一括)
        Me.TabPage一括受付.Controls.Add(Me.cmd返戻一括)
        Me.TabPage一括受付.Controls.Add(Me.cmd受付一括)
        Me.TabPage一括受付.Controls.Add(Me.cmd審査NG一括)
        Me.TabPage一括受付.Controls.Add(Me.cmd審査OK一括)
        Me.TabPage一括受付.Location = New System.Drawing.Point(190, 0)
        Me.TabPage一括受付.Name = "TabPage一括受付"
        Me.TabPage一括受付.Selected = False
        Me.TabPage一括受付.Size = New System.Drawing.Size(690, 520)
        Me.TabPage一括受付.TabIndex = 2
        Me.TabPage一括受付.TabText = ""
        '
        'cmd受付日等修正一括
        '
        Me.cmd受付日等修正一括.BackColor = System.Drawing.Color.White
        Me.cmd受付日等修正一括.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd受付日等修正一括.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd受付日等修正一括.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd受付日等修正一括.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd受付日等修正一括.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd受付日等修正一括.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd受付日等修正一括.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd受付日等修正一括.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd受付日等修正一括.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd受付日等修正一括.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd受付日等修正一括.Location = New System.Drawing.Point(443, 425)
        Me.cmd受付日等修正一括.Name = "cmd受付日等修正一括"
        Me.cmd受付日等修正一括.Size = New System.Drawing.Size(140, 40)
        Me.cmd受付日等修正一括.TabIndex = 8
        Me.cmd受付日等修正一括.Text = "受付日等修正"
        Me.cmd受付日等修正一括.UseVisualStyleBackColor = False
        '
        'cmd画像受付
        '
        Me.cmd画像受付.BackColor = System.Drawing.Color.White
        Me.cmd画像受付.BackDisabledImage = My.Resources.Resources.メニューボタン140_40_不可
        Me.cmd画像受付.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd画像受付.BackEnabledImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd画像受付.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd画像受付.BackgroundImage = My.Resources.Resources.メニューボタン140_40_可
        Me.cmd画像受付.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd画像受付.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd画像受付.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd画像受付.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd画像受付.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd画像受付.Location = New System.Drawing.Point(443, 322)
        Me.cmd画像受付.Name = "cmd画像受付"
        Me.cmd画像受付.Size = New System.Drawing.Size(140, 40)
        Me.cmd画像受付.TabIndex = 7
        Me.cmd画像受付.Text = "画像受付"
        Me.cmd画像受付.UseVisualStyleBackColor = False
        '
        'TabPage返金
        '
        Me.TabPage返金.AreaLocation = New System.Drawing.Point(0, 0)
        Me.TabPage返金.AutoScroll = True
        Me.TabPage返金.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.TabPage返金.BackgroundImage = CType(resources.GetObject("TabPage返金.BackgroundImage"), System.Drawing.Image)
        Me.TabPage返金.ButtonAlign = EturanKanri.TabMainMenu.ButtonAlignment.LeftTop
        Me.TabPage返金.ButtonCheckedBackImage = CType(resources.GetObject("TabPage返金.ButtonCheckedBackImage"), System.Drawing.Image)
        Me.TabPage返金.ButtonCheckedBackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage返金.ButtonMargin = 10
        Me.TabPage返金.ButtonUnCheckedBackImage = CType(resources.GetObject("TabPage返金.ButtonUnCheckedBackImage"), System.Drawing.Image)
        Me.TabPage返金.ButtonUnCheckedBackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage返金.Controls.Add(Me.cmd返金済)
        Me.TabPage返金.Controls.Add(Me.cmd返金対象)
        Me.TabPage返金.Controls.Add(Me.cmd返金口座登録)
        Me.TabPage返金.Location = New System.Drawing.Point(190, 0)
        Me.TabPage返金.Name = "TabPage返金"
        Me.TabPage返金.Selected = False
        Me.TabPage返金.Size = New System.Drawing.Size(690, 520)
        Me.TabPage返金.TabIndex = 4
        Me.TabPage返金.TabText = ""
        '
        'TabPageデータ連携
        '
        Me.TabPageデータ連携.AreaLocation = New System.Drawing.Point(0, 0)
        Me.TabPageデータ連携.AutoScroll = True
        Me.TabPageデータ連携.BackColor = System.Drawing.Color.Transparent
        Me.TabPageデータ連携.BackgroundImage = CType(resources.GetObject("TabPageデータ連携.BackgroundImage"), System.Drawing.Image)
        Me.TabPageデータ連携.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.TabPageデータ連携.ButtonAlign = EturanKanri.TabMainMenu.ButtonAlignment.LeftTop
        Me.TabPageデータ連携.ButtonCheckedBackImage = CType(resources.GetObject("TabPageデータ連携.ButtonCheckedBackImage"), System.Drawing.Image)
        Me.TabPageデータ連携.ButtonCheckedBackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPageデータ連携.ButtonMargin = 10
        Me.TabPageデータ連携.ButtonUnCheckedBackImage = CType(resources.GetObject("TabPageデータ連携.ButtonUnCheckedBackImage"), System.Drawing.Image)
        Me.TabPageデータ連携.ButtonUnCheckedBackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPageデータ連携.Controls.Add(Me.cmd異動データ取り込み)
        Me.TabPageデータ連携.Controls.Add(Me.cmd名簿データ個別更新)
        Me.TabPageデータ連携.Controls.Add(Me.cmd給付情報個別更新)
        Me.TabPageデータ連携.Controls.Add(Me.cmd給付情報全更新)
        Me.TabPageデータ連携.Controls.Add(Me.cmd給付情報一括更新)
        Me.TabPageデータ連携.Controls.Add(Me.cmdホストデータ取り込み)
        Me.TabPageデータ連携.Controls.Add(Me.cmd支給番号付番)
        Me.TabPageデータ連携.Controls.Add(Me.cmd住基口座データ取り込み)
        Me.TabPageデータ連携.Controls.Add(Me.cmd給付情報作成)
        Me.TabPageデータ連携.Location = New System.Drawing.Point(190, 0)
        Me.TabPageデータ連携.Name = "TabPageデータ連携"
        Me.TabPageデータ連携.Selected = False
        Me.TabPageデータ連携.Size = New System.Drawing.Size(690, 520)
        Me.TabPageデータ連携.TabIndex = 6
        Me.TabPageデータ連携.TabText = ""
        '
        'cmd異動データ取り込み
        '
        Me.cmd異動データ取り込み.BackColor = System.Drawing.Color.White
        Me.cmd異動データ取り込み.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd異動データ取り込み.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd異動データ取り込み.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd異動データ取り込み.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd異動データ取り込み.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd異動データ取り込み.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd異動データ取り込み.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd異動データ取り込み.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd異動データ取り込み.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd異動データ取り込み.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd異動データ取り込み.Location = New System.Drawing.Point(490, 400)
        Me.cmd異動データ取り込み.Name = "cmd異動データ取り込み"
        Me.cmd異動データ取り込み.Size = New System.Drawing.Size(178, 40)
        Me.cmd異動データ取り込み.TabIndex = 7
        Me.cmd異動データ取り込み.Text = "異動データ取り込み"
        Me.cmd異動データ取り込み.UseVisualStyleBackColor = False
        '
        'cmd名簿データ個別更新
        '
        Me.cmd名簿データ個別更新.BackColor = System.Drawing.Color.White
        Me.cmd名簿データ個別更新.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd名簿データ個別更新.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd名簿データ個別更新.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd名簿データ個別更新.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd名簿データ個別更新.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd名簿データ個別更新.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd名簿データ個別更新.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd名簿データ個別更新.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd名簿データ個別更新.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd名簿データ個別更新.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd名簿データ個別更新.Location = New System.Drawing.Point(490, 455)
        Me.cmd名簿データ個別更新.Name = "cmd名簿データ個別更新"
        Me.cmd名簿データ個別更新.Size = New System.Drawing.Size(178, 40)
        Me.cmd名簿データ個別更新.TabIndex = 8
        Me.cmd名簿データ個別更新.Text = "名簿データ個別更新"
        Me.cmd名簿データ個別更新.UseVisualStyleBackColor = False
        '
        'cmd給付情報個別更新
        '
        Me.cmd給付情報個別更新.BackColor = System.Drawing.Color.White
        Me.cmd給付情報個別更新.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd給付情報個別更新.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報個別更新.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd給付情報個別更新.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報個別更新.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd給付情報個別更新.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報個別更新.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd給付情報個別更新.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd給付情報個別更新.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd給付情報個別更新.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd給付情報個別更新.Location = New System.Drawing.Point(236, 302)
        Me.cmd給付情報個別更新.Name = "cmd給付情報個別更新"
        Me.cmd給付情報個別更新.Size = New System.Drawing.Size(215, 40)
        Me.cmd給付情報個別更新.TabIndex = 3
        Me.cmd給付情報個別更新.Text = "給付情報個別更新"
        Me.cmd給付情報個別更新.UseVisualStyleBackColor = False
        '
        'cmd給付情報全更新
        '
        Me.cmd給付情報全更新.BackColor = System.Drawing.Color.White
        Me.cmd給付情報全更新.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd給付情報全更新.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報全更新.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd給付情報全更新.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報全更新.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd給付情報全更新.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報全更新.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd給付情報全更新.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd給付情報全更新.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd給付情報全更新.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd給付情報全更新.Location = New System.Drawing.Point(236, 408)
        Me.cmd給付情報全更新.Name = "cmd給付情報全更新"
        Me.cmd給付情報全更新.Size = New System.Drawing.Size(215, 40)
        Me.cmd給付情報全更新.TabIndex = 5
        Me.cmd給付情報全更新.Text = "給付情報全更新"
        Me.cmd給付情報全更新.UseVisualStyleBackColor = False
        '
        'cmd給付情報一括更新
        '
        Me.cmd給付情報一括更新.BackColor = System.Drawing.Color.White
        Me.cmd給付情報一括更新.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmd給付情報一括更新.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報一括更新.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd給付情報一括更新.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報一括更新.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmd給付情報一括更新.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報一括更新.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd給付情報一括更新.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd給付情報一括更新.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmd給付情報一括更新.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd給付情報一括更新.Location = New System.Drawing.Point(236, 355)
        Me.cmd給付情報一括更新.Name = "cmd給付情報一括更新"
        Me.cmd給付情報一括更新.Size = New System.Drawing.Size(215, 40)
        Me.cmd給付情報一括更新.TabIndex = 4
        Me.cmd給付情報一括更新.Text = "給付情報一括更新"
        Me.cmd給付情報一括更新.UseVisualStyleBackColor = False
        '
        'cmdホストデータ取り込み
        '
        Me.cmdホストデータ取り込み.BackColor = System.Drawing.Color.White
        Me.cmdホストデータ取り込み.BackDisabledImage = My.Resources.Resources.メニューボタン215_40_不可
        Me.cmdホストデータ取り込み.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdホストデータ取り込み.BackEnabledImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmdホストデータ取り込み.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdホストデータ取り込み.BackgroundImage = My.Resources.Resources.メニューボタン215_40_可
        Me.cmdホストデータ取り込み.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdホストデータ取り込み.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdホストデータ取り込み.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdホストデータ取り込み.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdホストデータ取り込み.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmdホストデータ取り込み.Location = New System.Drawing.Point(490, 345)
        Me.cmdホストデータ取り込み.Name = "cmdホストデータ取り込み"
        Me.cmdホストデータ取り込み.Size = New System.Drawing.Size(178, 40)
        Me.cmdホストデータ取り込み.TabIndex = 6
        Me.cmdホストデータ取り込み.Text = "ホストデータ取り込み"
        Me.cmdホストデータ取り込み.UseVisualStyleBackColor = False
        '
        'cmd支給番号付番
        '
        Me.cmd支給番号付番.BackColor = System.Drawing.Color.White
        Me.cmd支給番号付番.BackDisabledImage = My.Resources.Resources.メニューボタン215_55_不可
        Me.cmd支給番号付番.BackDisabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd支給番号付番.BackEnabledImage = My.Resources.Resources.メニューボタン215_55_可
        Me.cmd支給番号付番.BackEnabledImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd支給番号付番.BackgroundImage = My.Resources.Resources.メニューボタン215_55_可
        Me.cmd支給番号付番.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd支給番号付番.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd支給番号付番.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd支給番号付番.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd支給番号付番.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.cmd支給番号付番.Location = New System.Drawing.Point(236, 128)
        Me.cmd支給番号付番.Name = "cmd支給番号付番"
        Me.cmd支給番号付番.Size = New System.Drawing.Size(215, 47)
        Me.cmd支給番号付番.TabIndex = 1
        Me.cmd支給番号付番.Text = "支給番号付番"
        Me.cmd支給番号付番.UseVisualStyleBackColor = False
        '
        'TabPage帳票出力
        '
        Me.TabPage帳票出力.AreaLocation = New System.Drawing.Point(0, 0)
        Me.TabPage帳票出力.AutoScroll = True
        Me.TabPage帳票出力.BackColor = System.Drawing.Color.Transparent
        Me.TabPage帳票出力.BackgroundImage = CType(resources.GetObject("TabPage帳票出力.BackgroundImage"), System.Drawing.Image)
        Me.TabPage帳票出力.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.TabPage帳票出力.ButtonAlign = EturanKanri.TabMainMenu.ButtonAlignment.LeftTop
        Me.TabPage帳票出力.ButtonCheckedBackImage = CType(resources.GetObject("TabPage帳票出力.ButtonCheckedBackImage"), System.Drawing.Image)
        Me.TabPage帳票出力.ButtonCheckedBackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage帳票出力.ButtonMargin = 10
        Me.TabPage帳票出力.ButtonUnCheckedBackImage = CType(resources.GetObject("TabPage帳票出力.ButtonUnCheckedBackImage"), System.Drawing.Image)
        Me.TabPage帳票出力.ButtonUnCheckedBackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage帳票出力.Controls.Add(Me.cmd変更印刷)
        Me.TabPage帳票出力.Controls.Add(Me.cmd受付状況一覧)
        Me.TabPage帳票出力.Controls.Add(Me.cmd引抜き対象者印刷)
        Me.TabPage帳票出力.Controls.Add(Me.cmd振込データ出力)
        Me.TabPage帳票出力.Controls.Add(Me.cmd給付対象者印刷)
        Me.TabPage帳票出力.Controls.Add(Me.cmd申請書印刷)
        Me.TabPage帳票出力.Controls.Add(Me.cmd返金受領印刷)
        Me.TabPage帳票出力.Controls.Add(Me.cmd受付状況詳細)
        Me.TabPage帳票出力.Controls.Add(Me.cmd返金依頼印刷)
        Me.TabPage帳票出力.Controls.Add(Me.cmd審査済一覧)
        Me.TabPage帳票出力.Controls.Add(Me.cmd宛名ラベル印刷)
        Me.TabPage帳票出力.Controls.Add(Me.cmd勧奨通知印刷)
        Me.TabPage帳票出力.Controls.Add(Me.cmd支給状況印刷)
        Me.TabPage帳票出力.Controls.Add(Me.cmd交付決定書印刷)
        Me.TabPage帳票出力.Location = New System.Drawing.Point(190, 0)
        Me.TabPage帳票出力.Name = "TabPage帳票出力"
        Me.TabPage帳票出力.Selected = True
        Me.TabPage帳票出力.Size = New System.Drawing.Size(690, 520)
        Me.TabPage帳票出力.TabIndex = 8
        Me.TabPage帳票出力.TabText = ""
        '
        'TabPageマスタ登録
        '
        Me.TabPageマスタ登録.AreaLocation = New System.Drawing.Point(0, 0)
        Me.TabPageマスタ登録.AutoScroll = True
        Me.TabPageマスタ登録.BackColor = System.Drawing.Color.Transparent
        Me.TabPageマスタ登録.BackgroundImage = CType(resources.GetObject("TabPageマスタ登録.BackgroundImage"), System.Drawing.Image)
        Me.TabPageマスタ登録.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.TabPageマスタ登録.ButtonAlign = EturanKanri.TabMainMenu.ButtonAlignment.LeftTop
        Me.TabPageマスタ登録.ButtonCheckedBackImage = CType(resources.GetObject("TabPageマスタ登録.ButtonCheckedBackImage"), System.Drawing.Image)
        Me.TabPageマスタ登録.ButtonCheckedBackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPageマスタ登録.ButtonMargin = 10
        Me.TabPageマスタ登録.ButtonUnCheckedBackImage = CType(resources.GetObject("TabPageマスタ登録.ButtonUnCheckedBackImage"), System.Drawing.Image)
        Me.TabPageマスタ登録.ButtonUnCheckedBackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPageマスタ登録.Controls.Add(Me.cmd詳細設定)
        Me.TabPageマスタ登録.Controls.Add(Me.cmd銀行マスタ)
        Me.TabPageマスタ登録.Controls.Add(Me.cmd項目名登録)
        Me.TabPageマスタ登録.Location = New System.Drawing.Point(190, 0)
        Me.TabPageマスタ登録.Name = "TabPageマスタ登録"
        Me.TabPageマスタ登録.Selected = False
        Me.TabPageマスタ登録.Size = New System.Drawing.Size(690, 520)
        Me.TabPageマスタ登録.TabIndex = 10
        Me.TabPageマスタ登録.TabText = ""
        '
        'frmメインメニュー
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(980, 660)
        Me.Controls.Add(Me.cmd終了)
        Me.Controls.Add(Me.TabMenu)
        Me.Controls.Add(Me.lblSystemMode0)
        Me.Controls.Add(Me.lblSystemMode1)
        Me.Name = "frmメインメニュー"
        Me.Text = "臨時福祉給付金管理メインメニュー"
        Me.TabMenu.ResumeLayout(False)
        Me.TabPage受付.ResumeLayout(False)
        Me.TabPage一括受付.ResumeLayout(False)
        Me.TabPage返金.ResumeLayout(False)
        Me.TabPageデータ連携.ResumeLayout(False)
        Me.TabPage帳票出力.ResumeLayout(False)
        Me.TabPageマスタ登録.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmd終了 As System.Windows.Forms.Button
    Friend WithEvents cmd項目名登録 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd返戻 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd審査NG As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd審査OK As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd個別受付 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd再発行 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd口座情報入力ゆうちょ As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd現金支給 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd口座情報入力銀行 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd銀行マスタ As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd申請書印刷 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd支給状況印刷 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd受付状況一覧 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd交付決定書印刷 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd宛名ラベル印刷 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd状況監視 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd振込データ出力 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd給付情報作成 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd受付状況詳細 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd振込NG As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd振込OK As EturanKanri.ButtonMainMenu
    Friend WithEvents lblSystemMode0 As System.Windows.Forms.Label
    Friend WithEvents cmd口座情報入力 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd詳細設定 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd審査済一覧 As EturanKanri.ButtonMainMenu
    Friend WithEvents lblSystemMode1 As System.Windows.Forms.Label
    Friend WithEvents cmd状況監視一括 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd再発行一括 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd返戻一括 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd受付一括 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd審査OK一括 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd審査NG一括 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd勧奨通知印刷 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd申請勧奨不達一括 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd返金受領印刷 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd返金依頼印刷 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd給付対象者印刷 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd変更印刷 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd引抜き対象者印刷 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd返金対象 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd返金済 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd返金口座登録 As EturanKanri.ButtonMainMenu
    Friend WithEvents TabMenu As EturanKanri.TabMainMenu
    Friend WithEvents TabPage受付 As EturanKanri.TabMainMenuPage
    Friend WithEvents TabPage一括受付 As EturanKanri.TabMainMenuPage
    Friend WithEvents TabPage返金 As EturanKanri.TabMainMenuPage
    Friend WithEvents TabPage帳票出力 As EturanKanri.TabMainMenuPage
    Friend WithEvents TabPageデータ連携 As EturanKanri.TabMainMenuPage
    Friend WithEvents TabPageマスタ登録 As EturanKanri.TabMainMenuPage
    Friend WithEvents cmd住基口座データ取り込み As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd画像受付 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd履歴参照 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd支給番号付番 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmdホストデータ取り込み As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd給付情報全更新 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd給付情報一括更新 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd給付情報個別更新 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd名簿データ個別更新 As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd異動データ取り込み As EturanKanri.ButtonMainMenu
    Friend WithEvents cmd受付日等修正一括 As EturanKanri.ButtonMainMenu
End Class
