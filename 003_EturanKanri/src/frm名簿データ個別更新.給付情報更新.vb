' Writes edited household benefit figures back to the database. updateProvisionDB walks the rows
' of a caller-supplied array laid out like the form-level mInfo array and compares each row with
' the same row of mInfo. It builds an UPDATE only from the columns whose values differ, then
' records a history entry through gobjHistory. The IdxInf enum gives the column positions that
' both arrays share, while IdxDat and IdxKey index per-person data and key arrays in the same way.
Option Strict Off
Option Explicit On 

Imports System.Data.OleDb
Imports ADODB
Imports EturanKanri.ValueConverter

Partial Public Class frm名簿データ個別更新
    Inherits frm名簿データ個別更新ベース

#Region "  列挙  "

    ''' <summary>
    ''' 　表示状態を表します.
    ''' </summary>
    Private Enum FormState

        ''' <summary>初期化されていない状態です.</summary>
        UnInitialized = 0

        ''' <summary>初期設定中です.</summary>
        Setting = 1

        ''' <summary>検索入力を待っています.(閲覧専用)</summary>
        SearchWait_ShowOnly = 2

        ''' <summary>検索入力を待っています.(編集)</summary>
        SearchWait_Modify = 3

        ''' <summary>表示しています.(閲覧専用)</summary>
        Shown_ShowOnly = 4

        ''' <summary>表示しています.(編集)</summary>
        Shown_Modify = 5
    End Enum

    ''' <summary>
    ''' 選択個人情報の配列データインデックスを表します.
    ''' </summary>
    Private Enum IdxDat
        個人番号
        国籍区分
        世帯番号
        氏名漢字
        氏名カナ
        性別
        生年月日

        続柄
        続柄名

        現自治体コード
        現住所コード
        現郵便番号
        現住所1
        現住所2
        現電話番号

        住民日
        住民届出日

        住定日
        住定届出日
        住定事由
        住定事由表示

        消除日
        消除届出日
        消除事由
        消除事由表示

        異動自治体コード
        異動住所コード
        異動郵便番号
        異動住所1
        異動住所2

        送付自治体コード
        送付住所コード
        送付郵便番号
        送付住所1
        送付住所2

        外国人通名
        外国人在留資格
        外国人在留始期
        外国人在留終期

        定額給付区分
        定額給付額
        定額リスト区分
        定額辞退
        定額辞退日
        定額バーコード

        子育て給付区分
        子育て給付額
        子育て辞退
        子育て辞退日
        子育てバーコード

        '消費税増税対策（給持＋給児）
        状況成年被後見人
        状況DV

        修正日
        修正理由
        補正登録

        加算項目01
        加算項目02
        加算項目03
        加算項目04
        加算項目05
        加算項目06
        加算項目07
        加算項目08
        加算項目09
        加算項目10
        加算項目11
        加算項目12
        加算項目13
        加算項目14
        '消費税増税対策（給持＋給児）
        加算項目15

        定額返金
        定額返金日
        子育て返金
        子育て返金日

        ''' <summary>
        ''' Not a data column: its value equals the count of the members above it, so it can size
        ''' the second dimension of an array indexed by this enum.
        ''' </summary>
        Length
    End Enum

    ''' <summary>
    ''' 選択個人の付加情報の配列データインデックスを表します.
    ''' </summary>
    Private Enum IdxInf
        ''' <summary>
        ''' updateProvisionDB skips any row whose value here does not convert to True, so such rows
        ''' are never written.
        ''' </summary>
        Exist

        Unlock
        Accepted
        代表個人番号
        代表国籍区分
        バーコード
        対象人数
        給付額計

        進捗状態

        国籍区分
        世帯番号
        所属人数
        所属個人番号
        所属個人給付額
        所属個人辞退

        ''' <summary>
        ''' Its value equals the count of the members above it, for sizing arrays indexed by IdxInf.
        ''' </summary>
        Length
    End Enum
    ''' <summary>
    ''' 選択個人の主キーの配列データインデックスを表します.
    ''' </summary>
    Private Enum IdxKey
        個人番号
        国籍区分
        世帯番号
        バーコード
        氏名漢字
        氏名カナ
        性別
        生年月日

        続柄

        ''' <summary>
        ''' Its value equals the count of the members above it, for sizing arrays indexed by IdxKey.
        ''' </summary>
        Length
    End Enum


#End Region

#Region "  変数  "

    ''' <summary>
    ''' Stored values, one row per entry and one column per IdxInf member. updateProvisionDB reads
    ''' it as the old side of each comparison and takes the WHERE keys from it, so it must hold at
    ''' least as many rows as the array passed in, in the same row order.
    ''' </summary>
    Private mInfo As Object(,)


#End Region

#Region "  メソッド  "

#Region "  給付情報の更新  "

    ''' <summary>
    ''' 給付情報を更新します.
    ''' </summary>
    ''' <param name="objSetInfo">更新するデータ(並びは付加情報と同じ)</param>
    ''' <returns>True:成功 / False:失敗</returns>
    ''' <remarks></remarks>
    Private Function updateProvisionDB(ByRef objSetInfo As Object(,)) As Boolean
        ' Starting True means that an array with zero rows, or with no changed values, reports
        ' success without touching the database.
        Dim mBool As Boolean = True

        Dim mIndex As Integer

        Dim mDatKokuseki As Integer
        Dim mDatFamilyCode As Long
        Dim mDatDaihyoNoNew As Long
        Dim mDatDaihyoKokusekiNew As Integer
        Dim mDatKazoNinzuNew As Integer
        Dim mDatKyufugakuNew As Integer
        Dim mDatDaihyoNoOld As Long
        Dim mDatDaihyoKokusekiOld As Integer
        Dim mDatKazoNinzuOld As Integer
        Dim mDatKyufugakuOld As Integer

        Dim mSet As String

        ' The row count comes from objSetInfo, but the same index also reads mInfo, so the two
        ' arrays must be aligned row for row.
        For mIndex = 0 To objSetInfo.GetLength(0) - 1
            If CBool(mInfo(mIndex, frm名簿データ個別更新.IdxInf.Exist)) Then
                mDatKokuseki = mInfo(mIndex, frm名簿データ個別更新.IdxInf.国籍区分)
                mDatFamilyCode = mInfo(mIndex, frm名簿データ個別更新.IdxInf.世帯番号)

                mDatDaihyoNoNew = objSetInfo(mIndex, frm名簿データ個別更新.IdxInf.代表個人番号)
                mDatDaihyoKokusekiNew = objSetInfo(mIndex, frm名簿データ個別更新.IdxInf.代表国籍区分)
                mDatKazoNinzuNew = objSetInfo(mIndex, frm名簿データ個別更新.IdxInf.対象人数)
                mDatKyufugakuNew = objSetInfo(mIndex, frm名簿データ個別更新.IdxInf.給付額計)
                mDatDaihyoNoOld = mInfo(mIndex, frm名簿データ個別更新.IdxInf.代表個人番号)
                mDatDaihyoKokusekiOld = mInfo(mIndex, frm名簿データ個別更新.IdxInf.代表国籍区分)
                mDatKazoNinzuOld = mInfo(mIndex, frm名簿データ個別更新.IdxInf.対象人数)
                mDatKyufugakuOld = mInfo(mIndex, frm名簿データ個別更新.IdxInf.給付額計)

                mSet = String.Empty

                ' Long.MinValue and Integer.MinValue mark the representative number and
                ' nationality as not supplied, so those columns are left alone. The household
                ' count and the benefit total have no such marker and are always compared.
                If mDatDaihyoNoNew <> Long.MinValue AndAlso mDatDaihyoNoNew <> mDatDaihyoNoOld Then
                    ' A comma goes only between assignments. For example, count 3→4 and total
                    ' 36000→48000 with the representative unchanged gives "[世帯人数]=4,[給付額計]=48000".
                    If String.IsNullOrEmpty(mSet) = False Then mSet &= ","
                    mSet &= "[代表者番号]=" & mDatDaihyoNoNew.ToString
                End If
                If mDatDaihyoKokusekiNew <> Integer.MinValue AndAlso mDatDaihyoKokusekiNew <> mDatDaihyoKokusekiOld Then
                    If String.IsNullOrEmpty(mSet) = False Then mSet &= ","
                    mSet &= "[国籍区分]=" & mDatDaihyoKokusekiNew.ToString
                End If
                If mDatKazoNinzuNew <> mDatKazoNinzuOld Then
                    If String.IsNullOrEmpty(mSet) = False Then mSet &= ","
                    mSet &= "[世帯人数]=" & mDatKazoNinzuNew.ToString
                End If
                If mDatKyufugakuNew <> mDatKyufugakuOld Then
                    If String.IsNullOrEmpty(mSet) = False Then mSet &= ","
                    mSet &= "[給付額計]=" & mDatKyufugakuNew.ToString
                End If

                ' An empty SET list means nothing differs, so this row gets neither an UPDATE nor
                ' a history entry.
                If String.IsNullOrEmpty(mSet) = False Then
                    Dim mSql As String
                    ' The row is located by the current system mode plus the nationality and
                    ' household code stored in mInfo. The new representative nationality, if set,
                    ' is only assigned, never matched.
                    mSql = "UPDATE " & Me.TableAccept("定額給付情報") & " SET " & mSet
                    mSql &= " WHERE [種別コード]=" & gSystemMode.ToString
                    mSql &= " AND [国籍区分]=" & mDatKokuseki.ToString
                    mSql &= " AND [世帯コード]=" & mDatFamilyCode.ToString
                    mSql &= ";"
                    mBool = gobjDB.DbExecute(mSql, 60)
                    If mBool = False Then
                        Call Me.ShowErrorMessageDB("給付情報の更新中にエラーが発生しました。", gobjDB.エラー内容)
                        Exit For
                    End If

                    '受付履歴への登録
                    mBool = gobjHistory.BatchTargetSaveProvision(gSystemMode, mDatKokuseki, mDatFamilyCode, HistoryAction.UPDATE)
                    If mBool = False Then
                        Call Me.ShowErrorMessageDB("給付情報の更新中にエラーが発生しました。", gobjHistory.ErrorMessage)
                        Exit For
                    End If

                End If
            End If

            ' Ends the loop at the first failure of either call. Rows updated earlier in the loop
            ' are not reverted by this method.
            If mBool = False Then Exit For
        Next

        Return mBool
    End Function

#End Region

#End Region

End Class
