' Base form for batch reception, where each barcode entered by hand or read from a file adds one
' household row to a sheet. For each barcode, doSearchAction resets the shared m-fields with
' clearData and reads the household record and its memo in doSearchAction_GetDataFamily. It then
' reads the member rows in doSearchAction_GetDataPersons, unless told to skip them, and
' doSearchAction_ShowData writes the row and appends a DataInfo snapshot to mListData. mRecCnt
' holds the index of the last filled row, and the 世帯コード, 国籍区分 and ダミー columns carry the keys used
' later to match rows and to reject duplicate barcodes. File reading disables the form's controls
' while it runs and sends per-line failures to a log file that is created on the first write.
Imports ADODB

Partial Public Class frm受付一括系ベース
    Inherits frmベース
    ''' <summary>
    ''' Shared by every instance of the form; holds the folder of the last barcode file opened, and
    ''' is used as the dialog's start folder when the caller gives no default path.
    ''' </summary>
    Private Shared DefaultBarcodeFileDirectory As String = Nothing
    ''' <summary>
    ''' Per-row snapshot kept in mListData, keyed by 世帯コード and 国籍区分; MinValue and None act as "not
    ''' set" markers.
    ''' </summary>
    Protected Class DataInfo
        '共通
        Public 世帯コードL As Long = Long.MinValue
        Public 国籍区分I As Integer = Integer.MinValue
        Public 進捗状況I As ProgressCode = ProgressCode.None
        '給付情報更新入力
        Public 世帯人数I As Integer = Integer.MinValue
        Public 受付日D As Date = Nothing
        Public 審査日D As Date = Nothing
        Public 口座情報登録日D As Date = Nothing
        Public 給付額I() As Integer = Nothing
        Public 給付辞退B() As Boolean = Nothing
        '''-------------------------------------------------------------------
        '''<summary>
        '''  一致判定</summary>
        '''<param name="lng世帯コード">世帯コード</param>
        '''<param name="int国籍区分">国籍区分</param>
        '''<returns>一致するならTrue</returns>
        '''-------------------------------------------------------------------
        Public Function EqualsData(ByVal lng世帯コード As Long, ByVal int国籍区分 As Integer) As Boolean
            ' Both keys must match; a difference in either one is a mismatch.
            If Me.世帯コードL <> lng世帯コード OrElse _
               Me.国籍区分I <> int国籍区分 Then
                Return False
            Else
                Return True
            End If
        End Function
        '''-------------------------------------------------------------------
        '''<summary>
        '''  値が入っていないならtrue</summary>
        '''<returns>値が入っていないならtrue</returns>
        '''-------------------------------------------------------------------
        Public Function IsEmpty() As Boolean
            ' Empty when either key still holds its MinValue marker, so a half-filled snapshot
            ' also counts as empty.
            Return (Me.世帯コードL = Long.MinValue _
                Or Me.国籍区分I = Integer.MinValue)
        End Function
    End Class

    ''' <summary>
    ''' Sheet column indices; members without a value count on from 設定_ＤＶ, so 氏名=3, カナ氏名=4, 性別=5,
    ''' 生年月日=6, 世帯コード=7, 現住所=8, ダミー=9, 国籍区分=10. 入力開始列 and 入力終了列 repeat the values 1 and 2.
    ''' </summary>
    Protected Enum col As Integer
        登録済 = 0
        個人番号 = 1
        設定_ＤＶ = 2
        氏名
        カナ氏名
        性別
        生年月日
        世帯コード
        現住所
        ダミー
        国籍区分

        入力開始列 = 1
        入力終了列 = 2
    End Enum

    ''' <summary>
    ''' Written to the 登録済 column of every filled row and placed in the sheet Tag while rows are
    ''' being initialized; 選択状態一括設定 compares against it to find filled rows.
    ''' </summary>
    Protected Const mデータ設定 As String = "1"
    ''' <summary>
    ''' Log files go to this subfolder under the application directory; see WriteLog for how the
    ''' file name is assembled.
    ''' </summary>
    Protected Const LOG_FILE_DIRECTRY As String = "Log"
    ''' <summary>
    ''' File name prefix used by frm給付情報更新ベース forms; every other form uses LOG_FILE_NAME_COMMON.
    ''' </summary>
    Protected Const LOG_FILE_NAME_PROVISION As String = "給付情報更新"
    Protected Const LOG_FILE_NAME_COMMON As String = "一括更新"
    ''' <summary>
    ''' The timestamp placed between the prefix and LOG_FILE_EXTENSION, so each read session gets
    ''' its own file.
    ''' </summary>
    Protected Const LOG_FILE_NAME_TIME_FORMAT As String = "yyyyMMdd_HHmmss"
    Protected Const LOG_FILE_EXTENSION As String = ".log"
    Protected Const LOG_DATETIME_FORMAT As String = "yyyy/MM/dd HH:mm:ss"
    ''' <summary>
    ''' Server time read in the same query as the household record.
    ''' </summary>
    Protected mServerNow As Date
    ''' <summary>
    ''' The m-fields from here to mDVB hold the household found by the current search; clearData
    ''' resets them before each search and doSearchAction_ShowData reads them.
    ''' </summary>
    Protected mバーコードS As String
    Protected m国籍区分I As Integer
    Protected m進捗状況I As ProgressCode
    Protected m世帯コードL As Long
    Protected m支給番号L As Long
    Protected m代表者個人番号L As Long

    Protected m世帯人数I As Integer
    Protected mメモS As String
    Protected m受付日D As Date
    Protected m審査日D As Date
    Protected m口座情報登録日D As Date
    ''' <summary>
    ''' Parallel per-member arrays, all sized to m世帯人数I; after doSearchAction_GetDataPersons, index
    ''' 0 holds the representative whenever that person is present.
    ''' </summary>
    Protected m個人番号L() As Long
    Protected m個人国籍区分I() As Integer
    Protected m漢字氏名S() As String
    Protected mカナ氏名S() As String
    Protected m性別S() As String
    Protected m生年月日D() As Date
    Protected m続柄コードS() As String
    Protected m続柄名S() As String
    Protected m現住所0S() As String
    Protected m現住所1S() As String
    Protected m給付額I() As Integer
    Protected m給付辞退B() As Boolean
    Protected mDVB() As Boolean
    ''' <summary>
    ''' One DataInfo per filled row, appended in the order rows are filled; it is Nothing until the
    ''' first row is shown.
    ''' </summary>
    Protected mListData As ArrayList
    Protected mintソート済列 As Integer = -1
    Protected mblnデータ修正 As Boolean = False
    ''' <summary>
    ''' Index of the last filled sheet row; -1 means no rows yet, so the next row to be filled is
    ''' mRecCnt + 1.
    ''' </summary>
    Protected mRecCnt As Integer = -1

    ''' <summary>一覧行下地色（メモあり）</summary>
    Private LIST_ROW_MEMO_FORECOLOR As System.Drawing.Color = System.Drawing.Color.Red
    ''' <summary>一覧セル下地色（ＤＶ）</summary>
    Private LIST_CELL_DV_BACKCOLOR As System.Drawing.Color = System.Drawing.Color.Yellow
    ''' <summary>一覧セル下地色（処理対象範囲外）</summary>
    Private LIST_CELL_NOTARGET_BACKCOLOR As System.Drawing.Color = System.Drawing.Color.Yellow

    ''' <summary>検索エラーメッセージ</summary>
    Private mSearchErrorMessage As String
    ''' <summary>ログフィルディレクトリ</summary>
    Private mLogDirectry As String
    ''' <summary>ログフィルパス</summary>
    Private mLogFilePath As String

    ''' <summary>
    ''' Maps each direct child control's Name to its Enabled value, saved while a barcode file is
    ''' being read so that the value can be restored afterwards.
    ''' </summary>
    Private mControlEnableds As Hashtable
    ''' <summary>
    ''' True only while readBarcodeFile is processing a file.
    ''' </summary>
    Private mIsControlWait As Boolean

    '''-------------------------------------------------------------------
    '''<summary>
    '''  フォーム終了チェック </summary>
    '''<param name="e">フォーム終了イベントデータ</param>
    '''<remarks>
    '''  処理中なら終了しない。
    '''</remarks>
    '''-------------------------------------------------------------------
    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        'バーコードファイル読み込みのWaitならFormを閉じない
        If mIsControlWait Then
            ' The file loop calls DoEvents, so a close request can arrive in the middle of it;
            ' cancelling keeps the form alive until the loop ends and controls are restored.
            e.Cancel = True
        End If

        MyBase.OnFormClosing(e)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' Start with no saved control state and not waiting.
        mControlEnableds = Nothing
        mIsControlWait = False
    End Sub
    ''' <summary>
    ''' ログファイル情報クリア
    ''' </summary>
    ''' <remarks>次回出力時に作成を行う</remarks>
    Protected Sub ClearLogInfo()
        'フィルの作成はログ書き込み時に行う
        mLogDirectry = Nothing
        ' With both cleared, the next WriteLog rebuilds the directory and a fresh timestamped
        ' path, so each file read writes to a new log.
        mLogFilePath = Nothing
    End Sub

    ''' <summary>
    ''' Manual search from the barcode text box: passes isAutoSearch False so errors appear as
    ''' dialogs, and never skips member data.
    ''' </summary>
    Protected Function DoSearch( _
                ByRef txtBarcode As TextBoxNumber, _
                ByRef eltList As GrapeCity.Win.ElTabelle.Sheet, _
                ByRef btnUpdate As Button) As Boolean

        Dim blnResult As Boolean = doSearchAction(txtBarcode.Text.Trim, eltList, False, False)

        ' Enables the update button as soon as at least one row exists, whatever this search
        ' returned.
        If Not btnUpdate.Enabled AndAlso 0 <= mRecCnt Then
            btnUpdate.Enabled = True
        End If

        ' On success the text is selected so the next scan replaces it; on failure only focus is
        ' given so the input can be corrected.
        If blnResult Then
            txtBarcode.SelectAll()
        Else
            txtBarcode.Select()
        End If
        Return blnResult

    End Function
    '''<summary>
    '''  該当行からListDataInfo取得</summary>
    '''<param name="lng世帯番号">世帯番号</param>
    '''<param name="int国籍区分">国籍区分</param>
    '''<returns>ListDataInfo</returns>
    Protected Function GetListDataInfo(ByVal lng世帯番号 As Long, ByVal int国籍区分 As Integer) As DataInfo
        'Listデータ内の該当行のListDataInfoを返す。見つからなかった場合はNothingを返す
        If mListData IsNot Nothing Then
            ' Linear scan; the first snapshot matching both keys is returned.
            Dim lngIndex As Integer
            For lngIndex = 0 To mListData.Count - 1
                Dim obj As DataInfo = mListData(lngIndex)
                If obj.EqualsData(lng世帯番号, int国籍区分) = True Then
                    Return obj
                End If
            Next
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' With no snapshot, or a snapshot with no amounts (member data was skipped), the requested
    ''' progress is returned as is; otherwise GetValueSetProgress decides from the current progress,
    ''' member count, amounts and decline flags.
    ''' </summary>
    Protected Function GetValueProgress(ByRef intSetProgress As ProgressCode, ByRef objInfo As DataInfo) As ProgressCode
        If objInfo Is Nothing OrElse objInfo.給付額I Is Nothing Then
            Return intSetProgress
        End If
        Return GetValueSetProgress(objInfo.進捗状況I, intSetProgress, objInfo.世帯人数I, objInfo.給付額I, objInfo.給付辞退B, False)
    End Function

    '一覧初期化
    Protected Sub InitializeListData(ByRef eltList As GrapeCity.Win.ElTabelle.Sheet, _
                           ByVal bln一覧クリア As Boolean)
        ' Reset the modified flag and the row counter so the next search fills row 0.
        mblnデータ修正 = False
        mRecCnt = -1
        If bln一覧クリア Then
            Me.一覧クリア(eltList, 100, -1)
        End If

        '一覧初期設定
        With eltList
            ' Redraw is off during initialization; Tag carries mデータ設定 only while the rows are
            ' being set up and is set back to Nothing right after.
            .Redraw = False
            .Enabled = False
            .Tag = mデータ設定
            Me.一覧行初期設定(eltList, 0)
            .EditType = GrapeCity.Win.ElTabelle.EditType.許可しない
            .Tag = Nothing
            .Enabled = True
            .Redraw = True
        End With
        ' Dropping the snapshot list keeps it aligned with the now-empty sheet;
        ' doSearchAction_ShowData creates a new one on the next row.
        If mListData IsNot Nothing Then
            mListData.Clear()
            mListData = Nothing
        End If
    End Sub

    Protected ReadOnly Property IsNeedPersonData() As Boolean
        Get
            ' When this is false, doSearchAction_GetDataPersons accepts a household with zero
            ' member rows.
            If TypeOf Me Is frm給付情報更新ベース Then
                '給付情報更新の場合、給付データベース内に個人番号が必ずある為
                Return False
            End If
            Return True
        End Get
    End Property

    '''-------------------------------------------------------------------
    '''<summary>
    '''  更新可能な進捗状況か</summary>
    '''<param name="intProgress">進捗状況</param>
    '''<returns>True:更新可能,False:更新不可</returns>
    '''-------------------------------------------------------------------
    Protected Function IsUpdateAccept(ByRef intProgress As ProgressCode) As Boolean
        '進捗状況フラグ
        Select Case intProgress
            ' Only these four progress codes allow an update; every other code, None included,
            ' returns False.
            Case ProgressCode.未発送P, _
                 ProgressCode.発送P, _
                 ProgressCode.返戻P, _
                 ProgressCode.再発送P

                Return True

            Case Else
                Return False
        End Select
    End Function

    Protected ReadOnly Property IsUseAutoSearchSkipData() As Boolean
        Get
            ' Enabled only when GOVERNMENT_NAME equals this value; readBarcodeFile then searches
            ' without reading memo or member data.
            Select Case GOVERNMENT_NAME
                Case "calsalin"
                    'データ処理区分(calsalin)
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property
    Protected ReadOnly Property IsUseInputExamineDate() As Boolean
        Get
            ' Enabled only when GOVERNMENT_NAME equals this value.
            Select Case GOVERNMENT_NAME
                Case "ixbetra"
                    'データ処理区分(ixbetra)
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    Protected ReadOnly Property IsUseReadBarcodeFile() As Boolean
        Get
            ' Enabled only when GOVERNMENT_NAME equals this value.
            Select Case GOVERNMENT_NAME
                Case "calsalin"
                    'データ処理区分(calsalin)
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    '''<summary>
    '''  検索時に検索上限チェックを行うか</summary>
    '''<returns>True:行う,False:行わない</returns>
    Protected ReadOnly Property IsUseSerchLimit() As Boolean
        Get
            ' When this is true, doSearchAction_GetDataFamily adds the state-flag range filter to
            ' its query; the two derived forms tested here search without it.
            If TypeOf Me Is frm給付情報更新ベース Then
                'データ処理区分(給付情報更新)
                Return False
            End If
            If TypeOf Me Is frm受付日等一括修正 Then
                'データ処理区分(受付日等一括修正)
                Return False
            End If
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The base accepts every progress; an override changes which rows get the out-of-range colour
    ''' in doSearchAction_ShowData and which rows 更新件数カウント counts as forced updates.
    ''' </summary>
    Protected Overridable Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        Return True

    End Function

    'バーコードファイル読み込み（CSV)
    Protected Function ReadBarcodeFileCsv(ByRef strDefaultFilePath As String, ByRef objEncodeing As System.Text.Encoding, ByRef eltList As GrapeCity.Win.ElTabelle.Sheet, ByRef intItemIndex As Integer) As Boolean
        ' CSV mode: the item index selects a comma-separated field, and Integer.MinValue as the
        ' length tells readBarcodeFile to split rather than cut. For example, index 2 on "a,b,c"
        ' yields "c".
        If intItemIndex < 0 Then
            メッセージ表示_警告("配列番号は0以上の値を指定してください。", "")

            Return False
        End If

        Return Me.readBarcodeFile(strDefaultFilePath, objEncodeing, eltList, intItemIndex, Integer.MinValue)
    End Function
    'バーコードファイル読み込み（固定長)
    Protected Function ReadBarcodeFileFix(ByRef strDefaultFilePath As String, ByRef objEncodeing As System.Text.Encoding, ByRef eltList As GrapeCity.Win.ElTabelle.Sheet, ByRef intItemStart As Integer, ByRef intItemLength As Integer) As Boolean
        ' Fixed-length mode: the start must be 0 or more and the length at least 1, since
        ' readBarcodeFile treats a length above 0 as fixed-length.
        If intItemStart < 0 Then
            メッセージ表示_警告("開始位置は0以上の値を指定してください。", "")

            Return False
        End If
        If intItemLength < 1 Then
            メッセージ表示_警告("文字長は1以上の値を指定してください。", "")

            Return False
        End If
        Return Me.readBarcodeFile(strDefaultFilePath, objEncodeing, eltList, intItemStart, intItemLength)
    End Function

    '''<summary>
    '''  該当行のListDataを削除</summary>
    '''<param name="lng世帯番号">世帯番号</param>
    '''<param name="int国籍区分">国籍区分</param>
    Protected Sub RemoveListDataInfo(ByVal lng世帯番号 As Long, ByVal int国籍区分 As Integer)
        'Listデータ内の該当行のListDataInfoを削除する
        If mListData IsNot Nothing Then
            Dim lngIndex As Integer
            ' Only the first match is removed; the immediate Return also stops the loop before the
            ' shifted indices after RemoveAt are read.
            For lngIndex = 0 To mListData.Count - 1
                Dim obj As DataInfo = mListData(lngIndex)
                If obj.EqualsData(lng世帯番号, int国籍区分) = True Then
                    mListData.RemoveAt(lngIndex)
                    Return
                End If
            Next
        End If
    End Sub
    '氏名のフォントを変更
    Protected Sub SetFontForPersonNameListSheet(ByRef eltListSheet As GrapeCity.Win.ElTabelle.Sheet)

        ' Only the family changes; the size, style, unit and charset of each name column's current
        ' font are kept.
        If String.IsNullOrEmpty(FONT_FAMILY_PERSON_NAME) = False Then
            With eltListSheet
                Dim fontPersonNameKanji As System.Drawing.Font = .Columns(col.氏名).Font
                .Columns(col.氏名).Font = New Font(
                                            FONT_FAMILY_PERSON_NAME, fontPersonNameKanji.Size, fontPersonNameKanji.Style, fontPersonNameKanji.Unit, fontPersonNameKanji.GdiCharSet)
                Dim fontPersonNameKana As System.Drawing.Font = .Columns(col.カナ氏名).Font
                .Columns(col.カナ氏名).Font = New Font(
                                            FONT_FAMILY_PERSON_NAME, fontPersonNameKana.Size, fontPersonNameKana.Style, fontPersonNameKana.Unit, fontPersonNameKana.GdiCharSet)
            End With
        End If

    End Sub

    '''<summary>
    '''  ログファイルへの書き込み</summary>
    '''<param name="strOutput">出力内容</param>
    '''<returns>TRUE:書込成功,FALSE:書込失敗</returns>
    Protected Function WriteLog(ByRef strOutput As String) As Boolean
        ' Returns False on any failure to create the folder, create the file or write to it;
        ' readBarcodeFile ignores the result.
        Dim blnResult As Boolean = True

        'Logディレクトリがなければ作成する
        If String.IsNullOrEmpty(mLogDirectry) Then
            ' The folder path is built once and reused until ClearLogInfo resets it.
            mLogDirectry = IO.Path.Combine(My.Application.Info.DirectoryPath, LOG_FILE_DIRECTRY)
        End If
        Dim objDirctryInfo As New IO.DirectoryInfo(mLogDirectry)
        Try
            If Not objDirctryInfo.Exists() Then
                objDirctryInfo.Create()
            End If
        Catch ex As Exception
            ' If the folder cannot be created, no file is created and nothing is written.
            blnResult = False
        Finally
            objDirctryInfo = Nothing
        End Try

        '実行時刻付きファイル名の生成 
        Dim blnIsCreated As Boolean = False
        If blnResult Then
            'ファイル存在チェック
            If String.IsNullOrEmpty(mLogFilePath) Then
                Dim strLogFileName As String
                If TypeOf Me Is frm給付情報更新ベース Then
                    strLogFileName = LOG_FILE_NAME_PROVISION
                Else
                    strLogFileName = LOG_FILE_NAME_COMMON
                End If

                ' The name is the prefix, then the current time in yyyyMMdd_HHmmss form, then
                ' ".log", for example 一括更新 followed by the 15-character timestamp and the
                ' extension.
                mLogFilePath = IO.Path.Combine(mLogDirectry, strLogFileName & C日付.西暦変換(Date.Now, LOG_FILE_NAME_TIME_FORMAT) & LOG_FILE_EXTENSION)
            End If

            Dim objFileInfo As New System.IO.FileInfo(mLogFilePath)
            Dim objFileStream As IO.FileStream = Nothing
            Try
                ' The empty file is created here only to learn whether it is new; the stream is
                ' disposed at once so the StreamWriter below can open the file.
                If Not objFileInfo.Exists() Then
                    objFileStream = objFileInfo.Create()
                    blnIsCreated = True
                End If
            Catch ex As Exception
                blnResult = False
            Finally
                If objFileStream IsNot Nothing Then
                    objFileStream.Dispose()
                End If
                objFileStream = Nothing
                objFileInfo = Nothing
            End Try
        End If

        If blnResult Then

            Dim objStream As IO.StreamWriter = Nothing
            Try

                ' Opens the file for appending, in UTF-8.
                objStream = New IO.StreamWriter(mLogFilePath, True, System.Text.Encoding.UTF8)
                ' A new file starts with the form caption in brackets and a blank line; later
                ' writes add only the message.
                If blnIsCreated Then
                    'ファイル新規作成時
                    objStream.WriteLine("[" & Me.Text & "]")
                    objStream.WriteLine(String.Empty)
                End If

                objStream.WriteLine(strOutput)
            Catch ex As Exception
                blnResult = False
            Finally
                If objStream Is Nothing = False Then
                    objStream.Close()
                    objStream = Nothing
                End If
            End Try
        End If

        Return blnResult
    End Function

    '個人番号の入力ありを判定
    Protected Function Is個人番号入力(ByRef eltList As GrapeCity.Win.ElTabelle.Sheet) As Boolean
        ' Without the flag, the check looks at the 登録済 column, that is, whether any row has been
        ' filled.
        Return Is個人番号入力(eltList, False)
    End Function

    '個人番号の入力ありを判定
    Protected Function Is個人番号入力(ByRef eltList As GrapeCity.Win.ElTabelle.Sheet, ByVal bln個人番号入力チェック As Boolean) As Boolean
        Dim blnReturn As Boolean = False
        Dim lngIndex As Integer
        ' Stops at the first row whose chosen column is non-blank after trimming; a sheet with no
        ' such row returns False.
        For lngIndex = 0 To eltList.MaxRows - 1

            If bln個人番号入力チェック Then
                If Not eltList(col.個人番号, lngIndex).Text.Trim = String.Empty Then
                    blnReturn = True
                    Exit For
                End If
            Else
                If Not eltList(col.登録済, lngIndex).Text.Trim = String.Empty Then
                    blnReturn = True
                    Exit For
                End If
            End If
        Next
        Return blnReturn
    End Function

    '一覧行初期設定（処理開始行より指定行まで）
    '一括更新系独自処理　※一覧初期化以外での呼出し不可
    Protected Sub 一覧行初期設定(ByRef eltList As GrapeCity.Win.ElTabelle.Sheet, ByVal int設定開始行 As Integer)
        一覧行初期設定(eltList, int設定開始行, -1)
    End Sub

    '一覧行初期設定（処理開始行より、処理終了行まで）
    '　※処理終了行 = -1の場合、処理終了行 = 最終行と同じ　とする。
    '一括更新系独自処理　※一覧初期化以外での呼出し不可
    Protected Sub 一覧行初期設定(ByRef eltList As GrapeCity.Win.ElTabelle.Sheet, ByVal int設定開始行 As Integer, _
                            ByVal int設定終了行 As Integer)

        ' An end row of -1 means the last row, so a call with only the start row prepares
        ' everything from that row down.
        If int設定終了行 = -1 Then
            int設定終了行 = eltList.MaxRows - 1
        End If

        ' The personal number column gets the base colour and is locked; doSearchAction_ShowData
        ' writes the value itself.
        eltList.CellRange = New GrapeCity.Win.ElTabelle.Range( _
                                            col.個人番号, int設定開始行, _
                                            col.個人番号, int設定終了行)
        eltList.CellBackColor = LumpListCellBackColor
        eltList.CellLock = True

        '２列目は解除済・DV
        eltList.CellRange = New GrapeCity.Win.ElTabelle.Range( _
                                            col.設定_ＤＶ, int設定開始行, _
                                            col.設定_ＤＶ, int設定終了行)
        ' The 設定_ＤＶ cells are locked, cleared and then set to "0"; doSearchAction_ShowData unlocks
        ' them for filled rows.
        eltList.CellBackColor = LumpListCellBackColor
        eltList.CellLock = True
        eltList.CellText = String.Empty
        eltList.CellRange = New GrapeCity.Win.ElTabelle.Range( _
                                            col.設定_ＤＶ, int設定開始行, _
                                            col.設定_ＤＶ, int設定終了行)
        eltList.CellText = "0"

        '情報表示部のため色を変更する
        eltList.CellRange = New GrapeCity.Win.ElTabelle.Range( _
                                            col.設定_ＤＶ + 1, int設定開始行, _
                                            eltList.MaxColumns - 1, int設定終了行)
        ' Every column after 設定_ＤＶ gets the base colour and is blanked.
        eltList.CellBackColor = LumpListCellBackColor
        eltList.CellText = String.Empty

        '罫線(格子に)
        eltList.SetBorder( _
            New GrapeCity.Win.ElTabelle.Range( _
                col.個人番号, int設定開始行, _
                eltList.MaxColumns - 1, int設定終了行), _
            New GrapeCity.Win.ElTabelle.BorderLine( _
                System.Drawing.Color.Gray, _
                GrapeCity.Win.ElTabelle.BorderLineStyle.細線), _
                GrapeCity.Win.ElTabelle.Borders.All)
        'グリッドライン削除
        eltList.Clear(New GrapeCity.Win.ElTabelle.Range(col.登録済, int設定開始行, col.登録済, int設定終了行), GrapeCity.Win.ElTabelle.DataTransferMode.Color)
    End Sub

    Protected Sub 選択状態一括設定(ByRef eltList As GrapeCity.Win.ElTabelle.Sheet, ByVal blnチェック状態 As Boolean)

        ' Only the 設定_ＤＶ column is toggled.
        Dim intSetColindex As Integer = col.設定_ＤＶ

        'データのある行のみ選択状態にする
        eltList.Redraw = False
        Dim lngIndex As Integer
        For lngIndex = 0 To eltList.MaxRows - 1
            ' Rows whose 登録済 is not "1", meaning empty rows, are left alone, so their "0" stays.
            If eltList(col.登録済, lngIndex).Text = mデータ設定 Then
                eltList(intSetColindex, lngIndex).Value = IIf(blnチェック状態, 1, 0)
            End If
        Next
        eltList.Redraw = True
    End Sub

    '一括更新対象で、更新除外となる件数のカウント
    Protected Sub 更新件数カウント(ByRef eltList As GrapeCity.Win.ElTabelle.Sheet, ByRef intチェック件数 As Integer, ByRef int強制更新件数 As Integer)
        ' Both counts start at zero. For example, three filled rows with one snapshot failing
        ' IsTargetProgress give 3 checks and 1 forced update.
        intチェック件数 = 0
        int強制更新件数 = 0

        Dim lngIndex As Integer
        For lngIndex = 0 To eltList.MaxRows - 1
            If Not String.IsNullOrEmpty(eltList(col.世帯コード, lngIndex).Text) Then
                'チェック件数
                intチェック件数 += 1
                ' A row with a household code is assumed to have a numeric 国籍区分 as well, since
                ' doSearchAction_ShowData always writes both.
                Dim objListDataInfo As DataInfo = GetListDataInfo(Long.Parse(eltList(col.世帯コード, lngIndex).Text), Integer.Parse(eltList(col.国籍区分, lngIndex).Text))
                'Progress判断(更新除外理由の適正化)
                If Not objListDataInfo Is Nothing Then
                    If IsTargetProgress(objListDataInfo.進捗状況I) = False Then
                        '強制更新件数となる状態に変更する。
                        int強制更新件数 += 1
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keys return to their MinValue markers, dates to Date.MinValue, the member count to 0, and
    ''' the arrays to Nothing, so a search that skips members leaves no arrays from an earlier
    ''' household.
    ''' </summary>
    Private Sub clearData()
        mバーコードS = String.Empty
        m国籍区分I = Integer.MinValue
        m世帯コードL = Long.MinValue
        m進捗状況I = ProgressCode.None
        m支給番号L = Long.MinValue
        m代表者個人番号L = Long.MinValue

        m世帯人数I = 0
        mメモS = String.Empty
        m受付日D = Date.MinValue
        m審査日D = Date.MinValue
        m口座情報登録日D = Date.MinValue
        m個人番号L = Nothing
        m個人国籍区分I = Nothing
        m漢字氏名S = Nothing
        mカナ氏名S = Nothing
        m性別S = Nothing
        m生年月日D = Nothing
        m続柄コードS = Nothing
        m続柄名S = Nothing
        m現住所0S = Nothing
        m現住所1S = Nothing
        '決定済み給付額
        m給付額I = Nothing
        '決定済み辞退フラグ
        m給付辞退B = Nothing
        mDVB = Nothing
    End Sub
    ''' <summary>
    ''' Scans rows 0 to mRecCnt, comparing the barcode stored in the ダミー column; with mRecCnt at -1
    ''' the loop body never runs and the result is False.
    ''' </summary>
    Private Function checkBarcode(ByRef eltList As GrapeCity.Win.ElTabelle.Sheet, ByVal strBarcode As String) As Boolean
        Dim boolback As Boolean = False
        Dim lngIndex As Integer
        For lngIndex = 0 To mRecCnt
            If eltList(col.ダミー, lngIndex).Text.Trim = strBarcode Then
                boolback = True
                Exit For
            End If
        Next
        Return boolback
    End Function
#Region "doSearchAction"
    ''' <summary>
    ''' The checks run in order: empty input, duplicate barcode, row space; then come the lookup and
    ''' display. Failures leave a text in mSearchErrorMessage, which the file reader logs when
    ''' isAutoSearch is True.
    ''' </summary>
    Private Function doSearchAction(ByRef strBarcode As String, _
                                    ByRef eltList As GrapeCity.Win.ElTabelle.Sheet, _
                                    ByRef isAutoSearch As Boolean, _
                                    ByRef isSkipData As Boolean) As Boolean

        Dim blnResult As Boolean

        mSearchErrorMessage = String.Empty
        ' The caller passes a trimmed value, so blank input also ends up here.
        If String.IsNullOrEmpty(strBarcode) Then
            '未入力
            mSearchErrorMessage = "バーコードを入力してください。"
            If Not isAutoSearch Then
                メッセージ表示_警告(mSearchErrorMessage, "")
            End If

            Return False
        End If

        '読込済数値チェック
        If checkBarcode(eltList, strBarcode) = True Then
            mSearchErrorMessage = "読込済みのバーコードです。"
            If Not isAutoSearch Then
                メッセージ表示_警告(mSearchErrorMessage, "")
            Else
                ' In automatic mode the barcode is appended so that the log line shows which entry
                ' was a duplicate.
                mSearchErrorMessage = mSearchErrorMessage & "(" & strBarcode & ")"
            End If
            Return False
        End If

        '行挿入条件チェック
        If mRecCnt = eltList.MaxRows - 1 Then
            eltList.MaxRows += 1
            eltList.Tag = mデータ設定
            一覧行初期設定(eltList, eltList.MaxRows - 1)
            eltList.Tag = Nothing
            eltList.TopLeft = New GrapeCity.Win.ElTabelle.Position("A" & eltList.MaxRows)
        End If
        ' Must run before the lookups so that fields the lookups do not set are not carried over
        ' from the previous household.
        Call clearData()

        blnResult = doSearchAction_GetDataFamily(strBarcode, isAutoSearch, isSkipData)
        ' When member data is skipped, the member arrays stay Nothing from clearData.
        If blnResult AndAlso Not isSkipData Then
            blnResult = doSearchAction_GetDataPersons(m世帯コードL, m代表者個人番号L, isAutoSearch)
        End If

        If blnResult Then
            ' The row index moves forward only on success, so a failed barcode does not use up a
            ' row.
            mRecCnt += 1
            doSearchAction_ShowData(eltList, mRecCnt, strBarcode)
        End If

        Return blnResult
    End Function
    Private Function doSearchAction_GetDataFamily(ByRef strBarcode As String, _
                                            ByRef isAutoSearch As Boolean, _
                                            ByRef isSkipMemoData As Boolean) As Boolean
        Dim blnResult As Boolean
        Dim strSQL As String
        Dim rs As Recordset = Nothing
        Dim rsMemo As Recordset = Nothing

        '給付情報
        strSQL = "SELECT TOP 1 d.*," & SQL_SERVER_DATE & "AS[サーバー日時]"
        ' The TOP 1 query reads the benefit record for this barcode in the current system mode,
        ' together with the server time.
        strSQL &= " FROM " & TableAccept("定額給付情報") & " d"
        strSQL &= " WHERE d.[種別コード]=" & gSystemMode.ToString
        ' The limited search accepts a state flag strictly between 0 and 7, a flag of 8 with a
        ' transfer result other than '0', or a flag of 9.
        If IsUseSerchLimit Then
            strSQL &= " AND ("
            strSQL &= "(d.[状態フラグ]>" & (0).ToString & " AND d.[状態フラグ]<" & (7).ToString & ")"
            strSQL &= " OR (d.[状態フラグ]=" & (8).ToString & " AND d.[振込み結果]!='" & "0" & "')"
            strSQL &= " OR (d.[状態フラグ]=" & (9).ToString & ")"
            strSQL &= ")"
        End If
        ' This upper bound on the state flag applies whether or not the range filter above is
        ' used.
        strSQL &= " AND d.[状態フラグ]<" & (90).ToString
        ' Single quotes in the barcode are doubled so the value stays inside the SQL string
        ' literal.
        strSQL &= " AND d.[バーコード]='" & strBarcode.Replace("'", "''") & "'"

        strSQL &= ";"

        blnResult = gobjDB.RsSelect(strSQL, rs, 60)
        If Not blnResult Then
            mSearchErrorMessage = "給付情報の検索中にエラーが発生しました。" & gobjDB.エラー内容
            If Not isAutoSearch Then
                メッセージ表示_エラー(mSearchErrorMessage, "")
            End If
            rs = Nothing
        End If

        If blnResult Then
            Try
                ' No row means not found. In automatic mode only the message is kept for the log;
                ' manual mode also shows it.
                blnResult = Not rs.EOF
                If Not blnResult Then
                    mSearchErrorMessage = "該当する給付情報がありません。"
                    If isAutoSearch Then
                        Exit Try
                    End If
                    ShowErrorMessageCommon(mSearchErrorMessage, Me.Text)
                    Exit Try
                End If
                ' The record's values go into the shared m-fields that the member lookup and
                ' doSearchAction_ShowData read; the amounts come from the member query instead.
                mバーコードS = GetDBString(rs.Fields("バーコード").Value)
                m国籍区分I = GetDBInteger(rs.Fields("国籍区分").Value)
                m進捗状況I = GetDBProgressCode(rs.Fields("状態フラグ").Value)
                m世帯コードL = GetDBLong(rs.Fields("世帯コード").Value)
                m支給番号L = GetDBLong(rs.Fields("支給番号").Value)
                m代表者個人番号L = GetDBLong(rs.Fields("代表者番号").Value)
                m受付日D = GetDBDate(rs.Fields("受付日").Value)
                m審査日D = GetDBDate(rs.Fields("審査日").Value)
                m口座情報登録日D = GetDBDate(rs.Fields("口座情報登録日").Value)
                mServerNow = GetDBDate(rs.Fields("サーバー日時").Value)

                '給付額はGetDataPersonで取得する。
            Catch ex As Exception
                mSearchErrorMessage = "給付情報の検索中にエラーが発生しました。" & ex.Message
                If Not isAutoSearch Then
                    メッセージ表示_エラー(mSearchErrorMessage, "")
                End If
                blnResult = False
            End Try
        End If

        'メモ読込
        If blnResult AndAlso Not isSkipMemoData Then

            strSQL = "SELECT * FROM " & TableMemo("メモ情報")
            strSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
            strSQL &= " AND [国籍区分]=" & m国籍区分I.ToString
            strSQL &= " AND [世帯コード]=" & m世帯コードL.ToString
            If gobjDB.RsSelect(strSQL, rsMemo, 60) Then
                Try
                    If Not rsMemo.EOF Then
                        mメモS = GetDBString(rsMemo.Fields("メモ").Value)
                    End If
                Catch ex As Exception
                    mSearchErrorMessage = "メモ情報の検索中にエラーが発生しました。" & ex.Message
                    If Not isAutoSearch Then
                        メッセージ表示_エラー(mSearchErrorMessage, "")
                    End If
                    blnResult = False
                End Try
            Else
                rsMemo = Nothing
            End If
        End If


        ' Both recordsets are closed on every path, success or failure.
        If rs IsNot Nothing Then
            rs.Close()
            rs = Nothing
        End If
        If rsMemo IsNot Nothing Then
            rsMemo.Close()
            rsMemo = Nothing
        End If

        Return blnResult
    End Function

    ''' <summary>
    ''' Reads every member of the household and fills the parallel m-arrays, then moves the
    ''' representative (intHeaderPersonalNo) to index 0.
    ''' </summary>
    Private Function doSearchAction_GetDataPersons(ByRef intFamilyCode As Long, _
                                          ByRef intHeaderPersonalNo As Long, _
                                          ByRef isAutoSearch As Boolean) As Boolean
        Dim blnResult As Boolean
        Dim strSQL As String
        Dim rsPerson As Recordset = Nothing

        strSQL = "SELECT p.*,v1.[翻訳１]AS[性別S]"
        ' The amount column and its alias depend on the system mode; the alias chosen here is read
        ' back further down.
        Select Case gSystemMode
            Case Cシステム固定値.ESystemDesignateNumber.E給付金
                strSQL &= "," & SQL_PAY_CHILD & "AS[子育て給付額V]"
            Case Else
                strSQL &= "," & SQL_PAY_FIXED & "AS[定額給付額V]"
        End Select
        strSQL &= "," & gobjDBRelate.GetSqlFieldCharToDate("p.[生年月日]") & "AS[生年月日D]"
        strSQL &= " FROM " & gobjDBRelate.TableRecipient("個人情報") & " p"
        strSQL &= " LEFT JOIN " & gobjDBRelate.TableAccept("v項目名_性別") & " v1 ON p.[性別]=v1.[キー１]"
        strSQL &= " WHERE " & GetSqlWhereFamilyPerson(intFamilyCode, "p.")
        ' Members are ordered by relationship code, then birth date, then personal number.
        strSQL &= " ORDER BY p.[続柄コード]ASC,p.[生年月日]ASC,p.[個人番号]ASC"
        strSQL &= ";"

        blnResult = gobjDB.RsSelect(strSQL, rsPerson, 60)
        If Not blnResult Then
            mSearchErrorMessage = "個人情報の検索中にエラーが発生しました。" & gobjDB.エラー内容
            If Not isAutoSearch Then
                メッセージ表示_エラー(mSearchErrorMessage, "")
            End If
            rsPerson = Nothing
        End If

        If blnResult Then
            Try
                Dim lngIndex As Integer
                Dim objList As New ArrayList
                ' Each row is copied into a Hashtable keyed by field name, so the count is known
                ' before the arrays are sized.
                While Not rsPerson.EOF
                    Dim objRecordInfo As New Hashtable
                    For lngIndex = 0 To rsPerson.Fields.Count - 1
                        objRecordInfo.Add(rsPerson.Fields(lngIndex).Name, rsPerson.Fields(lngIndex).Value)
                    Next
                    objList.Add(objRecordInfo)

                    rsPerson.MoveNext()
                End While
                '世帯人数
                m世帯人数I = objList.Count

                ' When member data is required, zero rows is a failure; otherwise a household with
                ' no members goes on with zero-length arrays.
                If IsNeedPersonData Then
                    blnResult = objList.Count > 0
                    If Not blnResult Then
                        mSearchErrorMessage = "該当する個人情報がありません。"
                        If Not isAutoSearch Then
                            ShowErrorMessageCommon(mSearchErrorMessage, Me.Text)
                        End If
                    End If
                End If
                If blnResult Then
                    ' With no members, max is -1, and ReDim with an upper bound of -1 gives empty
                    ' arrays.
                    Dim max As Integer = m世帯人数I - 1

                    ReDim m個人番号L(max)
                    ReDim m個人国籍区分I(max)
                    ReDim m漢字氏名S(max)
                    ReDim mカナ氏名S(max)
                    ReDim m性別S(max)
                    ReDim m生年月日D(max)
                    ReDim m続柄コードS(max)
                    ReDim m続柄名S(max)
                    ReDim m現住所0S(max)
                    ReDim m現住所1S(max)
                    ReDim m給付額I(max)
                    ReDim m給付辞退B(max)

                    ReDim mDVB(max)

                    For lngIndex = 0 To max
                        Dim objHashtable As Hashtable = objList(lngIndex)
                        m個人番号L(lngIndex) = GetDBLong(objHashtable("個人番号"))
                        m個人国籍区分I(lngIndex) = GetDBInteger(objHashtable("国籍区分"))
                        m漢字氏名S(lngIndex) = GetDBString(objHashtable("漢字氏名"))
                        mカナ氏名S(lngIndex) = GetDBString(objHashtable("カナ氏名"))
                        m性別S(lngIndex) = GetDBString(objHashtable("性別S"))
                        m生年月日D(lngIndex) = GetDBDate(objHashtable("生年月日D"))
                        m続柄コードS(lngIndex) = GetDBString(objHashtable("続柄コード"))
                        m続柄名S(lngIndex) = GetDBString(objHashtable("続柄名"))
                        m現住所0S(lngIndex) = GetDBString(objHashtable("現住所１"))
                        m現住所1S(lngIndex) = GetDBString(objHashtable("現住所２"))
                        ' Only these two modes fill amounts and decline flags; in any other mode
                        ' they keep their ReDim defaults of 0 and False.
                        Select Case gSystemMode
                            Case Cシステム固定値.ESystemDesignateNumber.E定額給付金
                                m給付額I(lngIndex) = GetDBInteger(objHashtable("定額給付額V"))
                                m給付辞退B(lngIndex) = GetDBString(objHashtable("定額給付辞退フラグ")) = "1"
                            Case Cシステム固定値.ESystemDesignateNumber.E給付金
                                m給付額I(lngIndex) = GetDBInteger(objHashtable("子育て給付額V"))
                                m給付辞退B(lngIndex) = GetDBString(objHashtable("子育て給付辞退フラグ")) = "1"
                        End Select
                        mDVB(lngIndex) = GetDBString(objHashtable("ＤＶフラグ")) = "1"

                        objHashtable.Clear()
                        objHashtable = Nothing
                    Next
                    objList.Clear()
                    objList = Nothing

                    '世帯人数が１人以上で代表者情報が先頭にないなら
                    If max >= 0 AndAlso m個人番号L(0) <> intHeaderPersonalNo Then
                        For lngIndex = 1 To max
                            If m個人番号L(lngIndex) = intHeaderPersonalNo Then
                                Dim long個人番号 As Long = m個人番号L(lngIndex)
                                Dim int国籍区分 As Integer = m個人国籍区分I(lngIndex)
                                Dim str漢字氏名 As String = m漢字氏名S(lngIndex)
                                Dim strカナ氏名 As String = mカナ氏名S(lngIndex)
                                Dim str性別 As String = m性別S(lngIndex)
                                Dim date生年月日 As Date = m生年月日D(lngIndex)
                                Dim str続柄コード As String = m続柄コードS(lngIndex)
                                Dim str続柄名 As String = m続柄名S(lngIndex)
                                Dim str現住所0 As String = m現住所0S(lngIndex)
                                Dim str現住所1 As String = m現住所1S(lngIndex)
                                Dim int給付額 As Integer = m給付額I(lngIndex)
                                Dim bln給付辞退 As Boolean = m給付辞退B(lngIndex)
                                Dim blnDV As Boolean = mDVB(lngIndex)

                                Dim int最前項目 As Integer
                                ' The copy runs from the highest index down so that each element
                                ' is moved before its slot is overwritten.
                                For int最前項目 = lngIndex - 1 To 0 Step -1
                                    Dim int対象項目 As Integer = int最前項目 + 1
                                    m個人番号L(int対象項目) = m個人番号L(int最前項目)
                                    m個人国籍区分I(int対象項目) = m個人国籍区分I(int最前項目)
                                    m漢字氏名S(int対象項目) = m漢字氏名S(int最前項目)
                                    mカナ氏名S(int対象項目) = mカナ氏名S(int最前項目)
                                    m性別S(int対象項目) = m性別S(int最前項目)
                                    m生年月日D(int対象項目) = m生年月日D(int最前項目)
                                    m続柄コードS(int対象項目) = m続柄コードS(int最前項目)
                                    m続柄名S(int対象項目) = m続柄名S(int最前項目)
                                    m現住所0S(int対象項目) = m現住所0S(int最前項目)
                                    m現住所1S(int対象項目) = m現住所1S(int最前項目)
                                    m給付額I(int対象項目) = m給付額I(int最前項目)
                                    m給付辞退B(int対象項目) = m給付辞退B(int最前項目)
                                    mDVB(int対象項目) = mDVB(int最前項目)
                                Next
                                m個人番号L(0) = long個人番号
                                m個人国籍区分I(0) = int国籍区分
                                m漢字氏名S(0) = str漢字氏名
                                mカナ氏名S(0) = strカナ氏名
                                m性別S(0) = str性別
                                m生年月日D(0) = date生年月日
                                m続柄コードS(0) = str続柄コード
                                m続柄名S(0) = str続柄名
                                m現住所0S(0) = str現住所0
                                m現住所1S(0) = str現住所1
                                m給付額I(0) = int給付額
                                m給付辞退B(0) = bln給付辞退
                                mDVB(0) = blnDV
                                Exit For
                            End If
                        Next
                    End If
                End If

            Catch ex As Exception
                mSearchErrorMessage = "個人情報の検索中にエラーが発生しました。" & ex.Message
                If Not isAutoSearch Then
                    メッセージ表示_エラー(mSearchErrorMessage, "")
                End If
                blnResult = False
            End Try
        End If

        If rsPerson IsNot Nothing Then
            rsPerson.Close()
            rsPerson = Nothing
        End If

        Return blnResult

    End Function

    ''' <summary>
    ''' Writes the current household into sheet row intRow and appends its DataInfo snapshot; it
    ''' relies on the m-fields that were just filled by the lookups.
    ''' </summary>
    Private Sub doSearchAction_ShowData(ByRef eltList As GrapeCity.Win.ElTabelle.Sheet, ByVal intRow As Integer, ByVal strBarcode As String)

        Dim blnIgnore As Boolean = False
        Dim blnExclusion As Boolean

        '行の色設定
        eltList.CellRange = New GrapeCity.Win.ElTabelle.Range(0, intRow, eltList.MaxColumns - 1, intRow)
        ' The whole row is first reset to the base colours, then turned red when the household has
        ' a memo.
        eltList.CellBackColor = LumpListCellBackColor
        eltList.CellForeColor = eltList.ForeColor

        If Not String.IsNullOrEmpty(mメモS) Then
            eltList.CellRange = New GrapeCity.Win.ElTabelle.Range(0, intRow, eltList.MaxColumns - 1, intRow)
            eltList.CellForeColor = LIST_ROW_MEMO_FORECOLOR
        End If

        ' The "1" equals mデータ設定, which marks the row as filled for 選択状態一括設定 and 更新件数カウント.
        eltList(col.登録済, intRow).Value = "1"
        eltList(col.個人番号, intRow).Value = m代表者個人番号L
        ' The cell holds the representative's number and stays locked.
        eltList(col.個人番号, intRow).Lock = True    '個人番号変更不可
        eltList.CellRange = New GrapeCity.Win.ElTabelle.Range(col.設定_ＤＶ, intRow, col.設定_ＤＶ, intRow)
        eltList.CellLock = False
        eltList(col.設定_ＤＶ, intRow).Value = IIf(blnExclusion, 1, 0)

        If blnIgnore Then
            eltList.CellBackColor = LIST_CELL_DV_BACKCOLOR
        End If

        '処理対象範囲でない場合色を換える
        If IsTargetProgress(m進捗状況I) = False Then
            eltList.CellRange = New GrapeCity.Win.ElTabelle.Range(col.世帯コード, intRow, col.世帯コード, intRow)
            eltList.CellBackColor = LIST_CELL_NOTARGET_BACKCOLOR
        End If
        eltList(col.世帯コード, intRow).Value = m世帯コードL
        ' The 世帯コード and 国籍区分 columns are the keys 更新件数カウント uses to find this row's DataInfo.
        eltList(col.国籍区分, intRow).Value = m国籍区分I  '隠し項目
        ' checkBarcode compares new barcodes against this column to reject duplicates.
        eltList(col.ダミー, intRow).Value = strBarcode

        ' Personal details are shown only when index 0 holds the representative; when members were
        ' skipped or none were found, these columns stay blank.
        If Not m個人番号L Is Nothing AndAlso Not m個人番号L.Length = 0 AndAlso _
           m代表者個人番号L = m個人番号L(0) Then
            Dim blnShow As Boolean = True

            ' For a DV-flagged representative, name, birth date and address are shown only when
            ' IsShowPersonDataDV allows it; gender is always shown.
            If mDVB(0) Then
                blnShow = IsShowPersonDataDV
            End If
            If blnShow Then
                eltList(col.氏名, intRow).Value = m漢字氏名S(0)
                eltList(col.カナ氏名, intRow).Value = mカナ氏名S(0)
            End If
            eltList(col.性別, intRow).Value = m性別S(0)
            If blnShow Then
                ' The birth date is shown in Japanese era form.
                eltList(col.生年月日, intRow).Value = C日付.和暦変換(m生年月日D(0), "gy年M月d日")
                eltList(col.現住所, intRow).Value = m現住所0S(0) & "　" & m現住所1S(0)
            End If
        End If
        If mListData Is Nothing Then
            mListData = New ArrayList
        End If
        Dim objData As New DataInfo
        objData.世帯コードL = m世帯コードL  '隠し項目
        objData.国籍区分I = m国籍区分I  '隠し項目

        objData.進捗状況I = m進捗状況I

        objData.世帯人数I = m世帯人数I
        objData.受付日D = m受付日D
        objData.審査日D = m審査日D
        objData.口座情報登録日D = m口座情報登録日D
        ' Cloning gives the snapshot its own arrays, so later changes to the m-arrays do not reach
        ' it; without member data the amounts stay Nothing and GetValueProgress returns the
        ' requested progress.
        If m個人番号L IsNot Nothing Then
            objData.給付額I = CType(m給付額I.Clone, Integer())
            objData.給付辞退B = CType(m給付辞退B.Clone, Boolean())
        Else
            objData.給付額I = Nothing
            objData.給付辞退B = Nothing
        End If
        mListData.Add(objData)
    End Sub
#End Region

    'バーコードファイル読み込み（共通部分)
    Private Function readBarcodeFile(ByRef strDefaultFilePath As String, ByRef objEncodeing As System.Text.Encoding, ByRef eltList As GrapeCity.Win.ElTabelle.Sheet, ByRef intItemIndex As Integer, ByRef intItemLength As Integer) As Boolean
        ' Shared path for both file formats: a length above 0 cuts fixed-width text; any other
        ' length splits on commas.
        Dim blnResult As Boolean

        ' Without an encoding the file is not opened.
        If objEncodeing Is Nothing Then
            メッセージ表示_警告("エンコーディングが指定されていません。", "")

            Return False
        End If

        Dim strFileFolder As String = String.Empty

        ' The dialog starts in the folder of the given default path, otherwise the last folder
        ' used, otherwise an empty string.
        If String.IsNullOrEmpty(strDefaultFilePath) = False Then
            strFileFolder = System.IO.Path.GetDirectoryName(strDefaultFilePath)
        Else
            If String.IsNullOrEmpty(DefaultBarcodeFileDirectory) = False Then
                strFileFolder = DefaultBarcodeFileDirectory
            End If
        End If

        Dim objFileDialog As New Cファイルダイアログ
        Dim strFilePath As String = String.Empty
        ' An error is shown only when selection fails with error text; a cancel with no error text
        ' falls through silently.
        If objFileDialog.ファイル選択(strFileFolder, strFilePath) = False AndAlso String.IsNullOrEmpty(objFileDialog.strエラー情報) = False Then
            メッセージ表示_エラー("ファイル選択時にエラーが発生しました" & vbCrLf & "(" & objFileDialog.strエラー情報 & ")", "")
        End If
        objFileDialog = Nothing
        ' No file chosen, or a file that does not exist, ends the call with False and no message.
        If String.IsNullOrEmpty(strFilePath) OrElse _
           System.IO.File.Exists(strFilePath) = False Then

            Return False
        End If
        ' Remembers the folder for the next call on any instance.
        DefaultBarcodeFileDirectory = IO.Path.GetDirectoryName(strFilePath)
        ' Controls are disabled before the log is reset, so this run's messages start a new log
        ' file.
        setWaitReadBarcodeFile(True, eltList)
        Call ClearLogInfo()

        blnResult = True
        Dim blnWriteLog As Boolean = False

        ' In skip mode, each search reads only the household record, with no memo or member data.
        Dim blnIsSkipData As Boolean = IsUseAutoSearchSkipData
        Dim objStreamReader As IO.StreamReader = Nothing
        Try

            objStreamReader = New System.IO.StreamReader(strFilePath, objEncodeing)
            Dim strLine As String = objStreamReader.ReadLine
            While Not strLine Is Nothing
                Dim strBarcode As String = Nothing
                If String.IsNullOrEmpty(strLine) = False Then
                    Dim strLineOutput As String
                    ' Example with start 3 and length 5: "ABC1234567" gives "12345"; "ABC123" is
                    ' too short for 3+5, so the rest from index 3 gives "123"; a line of 3
                    ' characters or fewer gives nothing.
                    If intItemLength > 0 Then
                        If intItemIndex + intItemLength <= strLine.Length Then
                            strBarcode = strLine.Substring(intItemIndex, intItemLength).Trim()
                        ElseIf intItemIndex < strLine.Length Then
                            strBarcode = strLine.Substring(intItemIndex).Trim()
                        End If
                    Else
                        ' A plain comma split with no quote handling; an index past the last field
                        ' gives nothing.
                        Dim astrOutput As String() = strLine.Split(","c)
                        If intItemIndex < astrOutput.Length Then
                            strBarcode = astrOutput(intItemIndex).Trim()
                        End If
                    End If
                    ' A line that has text but yields no barcode is logged; blank lines are
                    ' skipped without a log entry.
                    If String.IsNullOrEmpty(strBarcode) AndAlso Not String.IsNullOrEmpty(strLine.Trim()) Then
                        strLineOutput = "バーコードの値を取得できていません。"
                        WriteLog(strLineOutput)
                        blnWriteLog = True
                    End If

                End If
                If Not String.IsNullOrEmpty(strBarcode) Then
                    ' Searches in automatic mode, so failures raise no dialogs and their messages
                    ' are logged instead.
                    If Not doSearchAction(strBarcode, eltList, True, blnIsSkipData) Then
                        If Not String.IsNullOrEmpty(mSearchErrorMessage) Then
                            WriteLog(mSearchErrorMessage)
                            blnWriteLog = True
                        End If
                    End If
                    ' DoEvents keeps the window responsive during long files; OnFormClosing
                    ' refuses a close while mIsControlWait is True.
                    System.Windows.Forms.Application.DoEvents()
                End If
                strLine = objStreamReader.ReadLine
            End While

        Catch ex As Exception
            メッセージ表示_エラー("ファイル読み込み中にエラーが発生しました" & vbCrLf & "(" & ex.Message & ")", "")
            ' An exception stops the remaining lines; rows already added stay in the sheet.
            blnResult = False
        Finally
            If objStreamReader Is Nothing = False Then
                objStreamReader.Close()
                objStreamReader = Nothing
            End If
        End Try
        ' This runs after the Try block, so controls and cursors are restored even after a read
        ' error.
        setWaitReadBarcodeFile(False, eltList)
        If blnResult Then
            ' The summary dialog appears only when the read finished and at least one line was
            ' logged.
            If blnWriteLog Then
                ShowErrorMessageCommon("バーコード情報取得・検索中に、一部にエラーが発生しています。" & vbCrLf & _
                                       "ログファイルを確認してください。", "バーコード情報取得")
            End If
        End If
        Return blnResult
    End Function

    'バーコードファイル読込状態設定
    Private Sub setWaitReadBarcodeFile(ByRef isWait As Boolean, ByRef eltList As GrapeCity.Win.ElTabelle.Sheet)
        ' Sets the wait flag that OnFormClosing checks, then switches cursors and control states.
        mIsControlWait = isWait
        If isWait Then
            'カーソルを砂時計にする
            Application.UseWaitCursor = True
            Me.UseWaitCursor = True
            eltList.CrossCursor = Cursors.WaitCursor
        End If

        If isWait Then
            'すべてEnabled=Falseにする
            mControlEnableds = New Hashtable
            ' Only the form's direct child controls are saved and disabled; nested controls are
            ' covered through their container.
            For Each objtemp As Control In Me.Controls
                mControlEnableds(objtemp.Name) = objtemp.Enabled
                objtemp.Enabled = False
            Next
        Else
            'すべてEnabledを元に戻す
            For Each objtemp As Control In Me.Controls
                ' Each control gets its saved state back; a control with no saved Boolean value,
                ' such as one added during the wait, is enabled.
                If mControlEnableds IsNot Nothing AndAlso _
                        TypeOf mControlEnableds(objtemp.Name) Is Boolean Then
                    objtemp.Enabled = DirectCast(mControlEnableds(objtemp.Name), Boolean)
                Else
                    objtemp.Enabled = True
                End If
            Next
            '設定保存Hash削除
            If mControlEnableds IsNot Nothing Then
                mControlEnableds.Clear()
                mControlEnableds = Nothing
            End If

        End If

        If isWait = False Then
            ' The cursors are reset only when leaving wait mode, after the controls have been
            ' restored.
            Application.UseWaitCursor = False
            Me.UseWaitCursor = False
            eltList.CrossCursor = Nothing
        End If
    End Sub

End Class
