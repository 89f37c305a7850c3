' Defines the record structures that hold household, person and municipality data for the print
' screen, and wires the form's checkboxes so that incompatible print options cannot be selected
' together. PRINT_DATA gathers one mailing's household-level values in scalar fields and
' per-person values in array fields. KYUUFU_DATA holds a single person's values as scalars.
' Checkbox handlers change each other's state, so checking or clearing one box can trigger further
' handlers. The municipality name in dJititaiData decides which branch of some handlers runs.
Option Strict Off
Option Explicit On
Imports Ekacfg
Partial Public Class frm申請書印刷
    Inherits EturanKanri.frm受付系画面ベース
End Class

' 申請書印刷と交付決定書印刷が共に使う
#Region "明細送付時データ構造"
    '同種同世帯まとめ
    Friend Structure PRINT_DATA

        Implements IComparable
        ''' <summary>
        ''' Names match KYUUFU_DATA, but types differ: amounts, counts and some codes are Strings
        ''' here while KYUUFU_DATA uses Integer or Long, so copying between them needs conversion.
        ''' </summary>
        Public バーコード As String
        Public 照会番号 As String
        Public カスタマーバーコード As String

        Public 郵便番号 As String
        Public 住所コード As String
        Public 住所1 As String
        Public 住所2 As String
        Public 住所3 As String
        Public 住所4 As String
        Public CSV住所１ As String
        Public CSV住所２ As String


        Public 送付氏名1 As String
        Public 送付氏名2 As String
        Public 送付氏名3 As String
        Public CSV送付氏名 As String

        Public 給付額計 As String
        Public 基準額計 As String
        Public 加算額計 As String
        Public 給付対象数 As String
        Public 加算対象数 As String

        Public 発送日 As String

        ''' <summary>
        ''' Array fields hold per-person lists for the household, unlike the scalar address and
        ''' amount fields above.
        ''' </summary>
        Public 氏名() As String
        Public カナ氏名() As String
        Public 続柄() As String
        Public 生年月日() As String
        Public 生年月日値() As String
        Public 性別() As String
        Public 給付額() As String
        Public 給付額値() As String
        Public 年齢() As String
        Public 給付対象() As String
        Public 個人国籍区分() As String '個人単位の国籍区分
        Public 加算フラグ() As String
        Public 加算対象番号() As String

        Public 個人番号() As String
        Public 扶養主フラグ() As String
        Public 被扶養者フラグ() As String
        Public 課税状況() As String
        Public 不備理由内容 As String

        ''' <summary>
        ''' 世帯コード is numeric, while 本世帯コード is kept as a String.
        ''' </summary>
        Public 世帯コード As Long
        Public 本世帯コード As String

        Public 送付番号 As Integer
        Public 再送付番号 As Integer
        Public 市内外 As Integer
        Public 代表者番号 As String
        Public 文字数超過 As Integer

        Public cb住所1 As String
        Public cb住所2 As String
        Public 現住所郵便番号 As String
        Public 現住所１ As String
        Public 現住所２ As String

        Public 基準日住所コード As String
        Public 基準日郵便番号 As String
        Public 基準日住所１ As String
        Public 基準日住所２ As String


        Public 外国人含む As String
        Public 未申告含む As String
        Public ソート As String

        Public 重複対象 As String

        Public 国籍区分 As Integer
        ''' <summary>
        ''' 審査日時 is a Date, separate from the String 審査日 further down.
        ''' </summary>
        Public 審査日時 As Date

        Public 世帯人数 As Integer
        Public 給付区分 As String
        Public 審査日 As String
        Public 振込み日 As String
        Public 振込予定日 As String
        Public 金融機関コード As String
        Public 金融機関名 As String
        Public 銀行名 As String
        Public 支店コード As String
        Public 支店名 As String
        Public 口座種別コード As String
        Public 口座種目 As String
        Public 口座番号 As String
        Public 口座名義人 As String
        Public 氏名カナ() As String
        Public 続柄コード() As String
        Public 続柄名() As String
        Public 給付額区分() As Integer
        Public 辞退フラグ() As Integer
        Public 消除フラグ() As Integer

        ''' <summary>
        ''' Orders records by the ソート string alone, using String.CompareTo, which is
        ''' culture-sensitive. DirectCast throws InvalidCastException if obj is not a PRINT_DATA.
        ''' </summary>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            'Xのソート条件を記述する
            Return Me.ソート.CompareTo(DirectCast(obj, PRINT_DATA).ソート)
        End Function
    End Structure

    ''' <summary>
    ''' Small record pairing a status flag with a defect reason code and its text.
    ''' </summary>
    Friend Structure FUBI_DATA
        Public 状態フラグ As Integer        ' 0:不備データ 1:次回給付 
        Public 不備理由 As Integer
        Public 不備理由内容 As String

    End Structure

    '自治体データ構造
    Friend Structure JITITAI_DATA
        Public 市区町村名 As String
        Public 市区町村長氏名 As String
        Public 市区町村長役職 As String
        Public 申請期限日 As String
        Public 問合せ先 As String
        Public 問合せ先電話 As String
        Public 市区町村コード As String
    End Structure
    ''' <summary>
    ''' Flat per-person record. Fields such as 氏名 and 個人番号 are single values, not arrays.
    ''' </summary>
    Friend Structure KYUUFU_DATA

        Public 種別コード As Integer
        Public 国籍区分 As Integer
        Public 世帯コード As Long
        ''' <summary>
        ''' Stored as Long here, while PRINT_DATA keeps 代表者番号 as a String.
        ''' </summary>
        Public 代表者番号 As Long
        Public バーコード As String
        Public 申請者番号 As Long
        Public 支給番号 As Long
        Public 状態フラグ As Integer        ' 0:未申告 1:給付 2:次回給付 3:年度再申請 4:不備 5:不備返送 6:所得オーバー 申請書返送対象外
        Public 不備理由 As Integer
        Public 送付番号 As Integer
        Public 再送付番号 As Integer

        Public 本世帯コード As String
        Public 個人番号 As String
        Public 氏名 As String
        Public 氏名カナ As String
        Public 生年月日 As String
        Public 続柄コード As String
        Public 続柄名 As String
        Public 世帯人数 As Integer
        Public 給付額計 As Integer
        Public 給付額区分 As Integer
        Public 加算対象番号 As String
        Public 辞退フラグ As Integer
        Public 消除フラグ As Integer
        Public 郵便番号 As String
        Public 住所コード As String
        Public 住所１ As String
        Public 住所２ As String
        Public 基準日住所１ As String
        Public 基準日住所２ As String
        Public 市内外 As Integer
        Public 受付日 As String
        Public 審査日 As String
        Public 振込み日 As String
        Public 振込予定日 As String
        Public 支給方法区分 As Integer
        Public 金融機関コード As String
        Public 金融機関名 As String
        Public 支店コード As String
        Public 支店名 As String
        ''' <summary>
        ''' Integer here, while PRINT_DATA keeps 口座種別コード as a String.
        ''' </summary>
        Public 口座種類コード As Integer
        Public 口座番号 As String
        Public 口座名義人カナ As String
    End Structure
#End Region

Partial Public Class frm申請書印刷
    Inherits EturanKanri.frm受付系画面ベース

    ''' <summary>
    ''' Pairs a Long sequence number with a household code.
    ''' </summary>
    Private Structure SeqInfo
        Public SNumber As Long
        Public 世帯コード As Long
    End Structure

    ''' <summary>
    ''' chkFubi, chkKumi and chkSin act as mutually exclusive options. Checking one clears the other
    ''' two. Unchecking does nothing, so all three may end up off. Clearing a box re-enters its
    ''' handler, which then does nothing because Checked is False.
    ''' </summary>
    Private Sub chkFubi_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFubi.CheckedChanged
        If chkFubi.Checked = True Then
            chkKumi.Checked = False
            chkSin.Checked = False
        End If
    End Sub


    Private Sub chkKumi_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkKumi.CheckedChanged
        If chkKumi.Checked = True Then
            chkFubi.Checked = False
            chkSin.Checked = False
        End If
    End Sub
    Private Sub chkSin_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSin.CheckedChanged
        If chkSin.Checked = True Then
            chkFubi.Checked = False
            chkKumi.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Selects button background images by system mode. RINJI_SYSTEM gets one image set, and every
    ''' other mode gets the other set.
    ''' </summary>
    Protected Overrides Sub SetModeImage()

        If gSystemMode = E_SYSTEM_KBN.RINJI_SYSTEM Then

            cmdカレンダー発送日.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            cmdカレンダー開始.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            cmdカレンダー終了.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            cmdPreview.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            cmdPrint.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Else

            cmdカレンダー発送日.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            cmdカレンダー開始.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            cmdカレンダー終了.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            cmdPreview.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            cmdPrint.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            cmd戻る.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        End If
    End Sub

    ''' <summary>
    ''' PDF output excludes the three print-type options and the Print button, and relabels Preview
    ''' as the output button. Clearing the three boxes fires their handlers harmlessly. Unchecking
    ''' PDF re-enables the boxes but does not restore their previous checks.
    ''' </summary>
    Private Sub chkPDF_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPDF.CheckedChanged
        If chkPDF.Checked = True Then


            chkFubi.Enabled = False
            chkFubi.Checked = False
            chkKumi.Enabled = False
            chkKumi.Checked = False
            chkSin.Enabled = False
            chkSin.Checked = False
            cmdPrint.Enabled = False
            cmdPreview.Text = "出力"
        Else
            chkFubi.Enabled = True
            chkKumi.Enabled = True
            chkSin.Enabled = True
            cmdPrint.Enabled = True
            cmdPreview.Text = "ﾌﾟﾚﾋﾞｭｰ"
        End If
    End Sub
    ''' <summary>
    ''' chk2_1 and chk2_2 are mutually exclusive only for one specific municipality name. For any
    ''' other municipality both may be checked.
    ''' </summary>
    Private Sub chk2_1_CheckedChanged(sender As Object, e As EventArgs) Handles chk2_1.CheckedChanged


        If (dJititaiData.市区町村名 = "佐倉市") Then

            If (chk2_1.Checked = True) Then
                chk2_2.CheckState = CheckState.Unchecked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the chk2_1 handler. For the matching municipality only, checking chk2_2 clears
    ''' chk2_1.
    ''' </summary>
    Private Sub chk2_2_CheckedChanged(sender As Object, e As EventArgs) Handles chk2_2.CheckedChanged


        If (dJititaiData.市区町村名 = "佐倉市") Then

            If (chk2_2.Checked = True) Then
                chk2_1.CheckState = CheckState.Unchecked
            End If
        End If
    End Sub

    ''' <summary>
    ''' For one municipality, chk1_4 and chk1_1 jointly gate chkADD, chkPDF and chkCSV. The options
    ''' are enabled while either box is checked. Example: with chk1_1 on, turning chk1_4 off fails
    ''' the test below, so the options stay enabled.
    ''' </summary>
    Private Sub chk1_4_CheckedChanged(sender As Object, e As EventArgs) Handles chk1_4.CheckedChanged

        '２－１－４のActoive 制御　上尾市の場合

        If (dJititaiData.市区町村名 = "上尾市") Then
            If (chk1_4.Checked = True) Then

                chkADD.Enabled = chk1_4.Checked
                chkPDF.Enabled = chk1_4.Checked
                chkCSV.Enabled = chk1_4.Checked
            End If

            ' Disable and clear the options only when neither controlling box is checked. Clearing
            ' chkPDF fires its handler, which re-enables the print-type boxes and cmdPrint.
            If chk1_4.Checked = False And chk1_1.Checked = False Then
                chkADD.Enabled = False
                chkPDF.Enabled = False
                chkCSV.Enabled = False
                ' chk1_4.Checked is False at this point, so these assignments clear the boxes.
                chkADD.Checked = chk1_4.Checked
                chkPDF.Checked = chk1_4.Checked
                chkCSV.Checked = chk1_4.Checked

            End If
        Else
            ' For other municipalities chk1_4 alone controls the three options. chk1_1's handler
            ' has no branch for them, so chk1_1 has no effect there.
            chkADD.Enabled = chk1_4.Checked
            chkPDF.Enabled = chk1_4.Checked
            chkCSV.Enabled = chk1_4.Checked

            If chk1_4.Checked = False Then
                chkADD.Checked = chk1_4.Checked
                chkPDF.Checked = chk1_4.Checked
                chkCSV.Checked = chk1_4.Checked

            End If

        End If

    End Sub

    ''' <summary>
    ''' Counterpart of the chk1_4 handler for the same municipality. Checking chk1_1 enables the
    ''' options, and they are disabled and cleared only when chk1_4 is also unchecked.
    ''' </summary>
    Private Sub chk1_1_CheckedChanged(sender As Object, e As EventArgs) Handles chk1_1.CheckedChanged
        '２－１－１のActoive 制御　上尾市の場合

        If (dJititaiData.市区町村名 = "上尾市") Then
            If (chk1_1.Checked = True) Then
                chkADD.Enabled = chk1_1.Checked
                chkPDF.Enabled = chk1_1.Checked
                chkCSV.Enabled = chk1_1.Checked
            End If

            ' Example: chk1_4 off and chk1_1 just turned off, so both are False. All three options
            ' become disabled and unchecked.
            If chk1_1.Checked = False And chk1_4.Checked = False Then
                chkADD.Enabled = False
                chkPDF.Enabled = False
                chkCSV.Enabled = False
                chkADD.Checked = chk1_1.Checked
                chkPDF.Checked = chk1_1.Checked
                chkCSV.Checked = chk1_1.Checked

            End If

        End If


    End Sub

End Class
