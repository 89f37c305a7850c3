''' <summary>
''' 柔軟なパス指定ができる保存ダイアログを表示するためのクラス
''' </summary>
''' <remarks></remarks>
Public Class Cファイルダイアログ

    ''' <summary>
    ''' Holds the message of the last exception caught by ファイル保存; a later successful call does not
    ''' clear it.
    ''' </summary>
    Friend strエラー情報 As String = ""

    ''' <summary>
    ''' ファイル名を選択して保存するためのダイアログを表示
    ''' </summary>
    ''' <param name="str保存先フォルダー">このフォルダーに保存の例　<例１>c:¥work¥cam <例２>.\templete\Unit</param>
    ''' <param name="str保存ファイル名">初期表示したいファイルの名称（ただし、初期値のため、変更されることが確定）<例１>test.cam <例２>data</param>
    ''' <returns>適切に、指定されたファイル名が選択できた場合、True</returns>
    ''' <remarks>
    ''' セーブダイアログを表示するファイル名の選択のためのデータを返す。
    ''' </remarks>
    Friend Function ファイル保存(ByVal str保存先フォルダー As String, ByRef str保存ファイル名 As String) As Boolean

        ' Stays False when the user cancels or an exception occurs, and the ByRef file name is
        ' then left unchanged.
        Dim blnReturn As Boolean = False

        ''保存ダイアログの生成
        Dim fdFile As New SaveFileDialog
        Try

            fdFile.Title = "ファイル出力先の選択"

            '[ファイルの種類]に表示されるオプションを設定
            fdFile.Filter = "Excelファイル(*.xls)|*.xls|すべてのファイル(*.*)|*.*"
            ' FilterIndex is 1-based, so 1 preselects the .xls entry.
            fdFile.FilterIndex = 1

            '初期設定するファイル名
            fdFile.FileName = str保存ファイル名
            '初期表示するディレクトリ
            fdFile.InitialDirectory = str保存先フォルダー
            'ダイアログボックスがを閉じる前に指定されていたディレクトリを復元するか
            fdFile.RestoreDirectory = True

            ' ダイアログを表示する
            If fdFile.ShowDialog = DialogResult.OK Then
                str保存ファイル名 = fdFile.FileName
                blnReturn = True
            End If

        Catch ex As Exception

            'エラー時（例：何かのファイルが使用中で上書きできないときなど）
            strエラー情報 = ex.Message

        Finally
            ' Disposing in Finally releases the dialog on both the success and exception paths.
            fdFile.Dispose()
        End Try

        Return blnReturn
    End Function

    ''' <summary>検索し、選択し、ファイル名を作る（原則）
    ''' </summary>
    ''' <param name="str指定フォルダー">初期表示したいファイル選択フォルダーの表示値</param>
    ''' <param name="str指定ファイル名">ファイル検索の対象ファイル名。ステム名（gstrファイルステム名_）から始まり拡張子の前までを指定</param>
    ''' <returns>選択されたファイル</returns>
    ''' <remarks>汎用のファイル読込時のファイル選択</remarks>
    Friend Function ファイル選択(ByVal str指定フォルダー As String, ByRef str指定ファイル名 As String) As Boolean

        Dim blnReturn As Boolean = False

        ''ファイルダイアログ選択ダイアログの生成
        Using objFileDialog As New OpenFileDialog

        With objFileDialog

            ''存在するファイル選択を選択する条件（指定しなくても問題ない）
            ''前に選択したファイルを指定（初期指定）する場合（ただし選択可にならなくてもよい場合は使えない）
            .FileName = str指定ファイル名
            ''フォルダー指定(省略すればデータから取得）
            If str指定フォルダー.Length <> 0 Then
                .InitialDirectory = str指定フォルダー
            Else
                ' An empty folder argument opens the dialog in the user's Documents folder.
                .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End If

            ''拡張子による選択
            .Filter = "ＤＡＴファイル(*.dat)|*.dat|ＣＳＶファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
            ' Index 3 preselects the all-files entry, so .dat and .csv files are shown alongside
            ' any others.
            .FilterIndex = 3    ''指定データを反映するフィルタインデックス
            .Title = "使用するファイルを選択してください"

            '前回表示したフォルダで開くことに対する指定
            .RestoreDirectory = True

            ''存在するファイルを選択（選択黒表示）
            .CheckFileExists = True
            ''選択可なのか（デフォルトでTrueだからなくても問題ない）
            .CheckPathExists = True

            'OKが選択されたら、戻り値をセット
            If .ShowDialog = DialogResult.OK Then
                ' The ByRef name is replaced with the chosen full path only when OK is pressed.
                str指定ファイル名 = .FileName
                blnReturn = True
            End If

        End With
        End Using

        ' Unlike ファイル保存, this method does not catch exceptions; they propagate after Using
        ' disposes the dialog.
        Return blnReturn
    End Function

End Class
