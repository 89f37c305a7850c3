''' <summary>
''' 給付情報一括更新・給付情報全更新の基底フォーム。
''' 一括系ベースの一覧処理を引き継ぎ、給付情報の再計算(updateProvision)と
''' その進捗通知(OnUpdateProvisionActionProgress)を持つ。
''' </summary>
Public Class frm給付情報更新ベース
    Inherits frm受付一括系ベース

    ''' <summary>全更新で再計算の対象とする進捗状況の区分</summary>
    Protected Enum myProgressInputEnum As Integer
        受付済P
        審査OK_NGP
        口座情報入力済P
        未申請P
    End Enum

    '''-------------------------------------------------------------------
    '''<summary>
    '''  給付情報を再計算する(全世帯)</summary>
    '''<param name="listProgress">対象とする進捗状況(myProgressInputEnum)の一覧。Nothingなら全世帯</param>
    '''<param name="isUpdateHouseholder">代表者を設定しなおす場合True</param>
    '''<param name="isOnlyTargetForHouseholder">代表者を給付対象者からのみ選ぶ場合True</param>
    '''<returns>更新できた場合True</returns>
    '''-------------------------------------------------------------------
    Protected Function updateProvision(ByVal listProgress As ArrayList, ByVal isUpdateHouseholder As Boolean, _
                                       ByVal isOnlyTargetForHouseholder As Boolean) As Boolean
        ' 再計算処理は未作成：何も更新せずFalseを返す(画面は更新失敗を表示する)
        Return False
    End Function

    '''-------------------------------------------------------------------
    '''<summary>
    '''  給付情報を再計算する(一覧の世帯)</summary>
    '''<param name="arrlstProvisionCode">国籍区分の一覧</param>
    '''<param name="arrlstJutakuId">世帯コードの一覧</param>
    '''<param name="arrlstProvisionId">一覧の番号(個人番号列)の一覧</param>
    '''<param name="arrlstCurrentState">現在の進捗状況の一覧</param>
    '''<param name="isUpdateHouseholder">代表者を設定しなおす場合True</param>
    '''<param name="isOnlyTargetForHouseholder">代表者を給付対象者からのみ選ぶ場合True</param>
    '''<returns>更新できた場合True</returns>
    '''-------------------------------------------------------------------
    Protected Function updateProvision(ByVal arrlstProvisionCode As ArrayList, ByVal arrlstJutakuId As ArrayList, _
                                       ByVal arrlstProvisionId As ArrayList, ByVal arrlstCurrentState As ArrayList, _
                                       ByVal isUpdateHouseholder As Boolean, ByVal isOnlyTargetForHouseholder As Boolean) As Boolean
        ' 再計算処理は未作成：何も更新せずFalseを返す(画面は更新失敗を表示する)
        Return False
    End Function

    '''-------------------------------------------------------------------
    '''<summary>
    '''  再計算の進捗を画面に反映する。画面ごとにオーバーライドする。</summary>
    '''<param name="intUpdatedCount">計算処理済み件数</param>
    '''<param name="intTargetCount">計算処理対象件数</param>
    '''<param name="strStateMessage">現在の状態を説明する文字列</param>
    '''-------------------------------------------------------------------
    Protected Overridable Sub OnUpdateProvisionActionProgress(ByRef intUpdatedCount As Long, ByRef intTargetCount As Long, ByRef strStateMessage As String)
    End Sub

End Class
