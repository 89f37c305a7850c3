' Shared page base that keeps session and ViewState key names, setting codes and the per-login
' state fields, and talks to SQL Server through SqlConnection. Connections go to a common database
' or to a numbered register database, and ChangeUseDB can later move an open connection with a USE
' statement. Queries run through GetTable, which gives back a DataTable or Nothing plus a message.
' LoginSaveSession needs mApplyDayString, mApplyCount and mEntryCount set first. It reads the
' inspection way and area codes from the common database, switches to the register database,
' measures code widths there, and pads the area codes to those widths. LoginSetOut also needs
' mInspectCount.
Imports ADODB
Imports System.Data.SqlClient
Imports System.Globalization

''' <summary>
''' The m* fields hold one login's state. Int32.MinValue, Int16.MinValue and DateTime.MinValue mark
''' a value as not yet known, and LoginClear puts those markers back.
''' </summary>
Public Class clsBasePage

    ''' <summary>
    ''' セッション情報のキー
    ''' </summary>
    ''' <remarks></remarks>
    Public Const NAME_LOGIN_USER As String = "S_USER_ID"          'ユーザーID
    Public Const NAME_LOGIN_LEVEL As String = "S_USER_LEVEL"       'ユーザーレベル
    Public Const NAME_PAGE_STATE As String = "S_STATE"
    Public Const NAME_LIST_DATA_PAGECOUNT As String = "S_DATA_COUNT"         'データページ数
    Public Const NAME_LIST_DATA_COUNT As String = "S_DATA_P{@Page}COUNT"        'データ件数
    Public Const NAME_LIST_DATA_KEY As String = "S_DATA_P{@Page}D{@Data}K{@Key}"        'データキー
    Public Const NAME_LIST_DATA_TEXT As String = "S_DATA_P{@Page}D{@Data}R{@Row}C{@Col}"        'データテキスト
    Public Const NAME_LIST_DATA_INDEX As String = "S_DATA_INDEX"        'データインデックス
    Public Const NAME_LIST_LOG_PATH As String = "S_LOG_PATH"          'ログ出力先
    Public Const NAME_LIST_DATE_STYLE As String = "S_DATE_STYLE"        '日付書式
    Public Const NAME_LAST_TOWN_FIND As String = "S_LAST_TOWN_FIND"        '前回検索町丁目
    Public Const NAME_LAST_WARD_FIND As String = "S_LAST_WARD_FIND"        '前回検索投票区
    Public Const NAME_LAST_BOOK_FIND As String = "S_LAST_BOOK_FIND"        '前回検索簿冊
    Public Const NAME_LAST_PAGE_FIND As String = "S_LAST_PAGE_FIND"        '前回検索頁
    Public Const NAME_LAST_LINE_FIND As String = "S_LAST_LINE_FIND"        '前回検索行
    Public Const NAME_NUM_AREA_BOOK As String = "S_NUM_AREA_MESSAGE_BOOK"  '簿冊メッセージ表示桁数
    Public Const NAME_NUM_AREA_PAGE As String = "S_NUM_AREA_MESSAGE_PAGE"  '頁メッセージ表示桁数
    Public Const NAME_NUM_AREA_LINE As String = "S_NUM_AREA_MESSAGE_LINE"  '行メッセージ表示桁数
    Public Const NAME_DATAPAGE_COUNT As String = "S_PAGE" '頁数
    Public Const NAME_TOWN_CODE As String = "S_PERSONAL_TOWN_CODE"  '個人情報欄・選択した町丁目のコード
    Public Const NAME_WARD_CODE As String = "S_PERSONAL_WARD_CODE"  '個人情報欄・選択した投票区のコード
    Public Const NAME_BOOK_NUMBER As String = "S_PERSONAL_BOOK_NUMBER"  '個人情報欄・選択した簿冊番号
    Public Const NAME_PAGE_NUMBER As String = "S_PERSONAL_PAGE_NUMBER"  '個人情報欄・選択した頁番号
    Public Const NAME_LINE_NUMBER As String = "S_PERSONAL_LINE_NUMBER"  '個人情報欄・選択した行番号
    Public Const NAME_SEION_CHECK As String = "S_PERSONAL_SEION_CHECK"  '個人情報欄・次年度を含まないことのチェック有無
    Public Const NAME_ALLENTRY_CHECK As String = "S_PERSONAL_ALLENTRY_CHECK"  '個人情報欄・全選挙人情報を対象とすることのチェック有無
    Public Const NAME_HISTORY_AREA As String = "S_PERSONAL_HISTORY_AREA"  '個人情報欄・選択した閲覧区の種別
    Public Const NAME_HISTORY_NUMBER As String = "S_PERSONAL_HISTORY_NUMBER"  '個人情報欄・選択した閲覧区の番号
    Public Const NAME_SHOW_FLAG_MOVE As String = "S_SHOW_FLAG_MOVE"        '転出者の表示フラグ

    '各種マスタを各画面にコピー
    Public Const NAME_MASTER_ERA_Number As String = "V_MASTER_ERA_NUMBER"        '元号マスタ
    Public Const NAME_MASTER_ERA_Japanese As String = "V_MASTER_ERA_JAPANESE"    '元号マスタ
    Public Const NAME_MASTER_ERA_FirstDate As String = "V_MASTER_ERA_FIRSTDATE"  '元号マスタ
    Public Const NAME_MASTER_ERA_Alphabetical As String = "V_MASTER_ERA_ALPHABETICAL"  '元号マスタ

    ''' <summary>
    ''' 抽出条件を設定せず全件抽出する場合のユーザーコード
    ''' </summary>
    ''' <remarks></remarks>
    Public Const USER_NOLOGGER As String = "634"

    ''' <summary>
    ''' ユーザーレベル
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LEVEL_INSPECTION As Int16 = 1 '審査の権限あり(審査ページ以外から閲覧)
    ''' <summary>
    ''' The levels are powers of two (1, 2, 4, 8, 1024), so one mLevel can hold several of them as a
    ''' bit mask. IsLogger tests LEVEL_NOLOGGER with a bitwise And.
    ''' </summary>
    Public Const LEVEL_PERSONAL As Int16 = 2 '審査の権限あり
    Public Const LEVEL_SAMPLING As Int16 = 4 '審査の権限あり
    Public Const LEVEL_OUTPUT As Int16 = 8 '審査の権限あり
    Public Const LEVEL_NOLOGGER As Int16 = 1024 'ロガーの権限なし

    ''' <summary>
    ''' ページの処理状態
    ''' </summary>
    ''' <remarks></remarks>
    Public Const STATE_INSPECTION As Int16 = 0 '審査
    Public Const STATE_PERSONAL As Int16 = 1 '個人情報欄
    Public Const STATE_SAMPLING As Int16 = 2 'サンプリング

    ''' <summary>
    ''' 抽出条件の種別
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CODE_AREA_SELECT_WARD As Int16 = 1  '投票区を条件とする
    Public Const CODE_AREA_SELECT_TOWN As Int16 = 2  '町丁目を条件とする

    ''' <summary>
    ''' 抽出条件の種別
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CODE_WAY_INSPECTION As Int16 = 1  '審査
    ''' <summary>
    ''' LoginSaveSession skips loading area codes when mInspectWay equals this value, so both area
    ''' arrays stay Nothing for that way.
    ''' </summary>
    Public Const CODE_WAY_PERSONAL As Int16 = 2  '選挙人名簿閲覧処理
    Public Const CODE_WAY_SAMPLING As Int16 = 3  'サンプリング

    ''' <summary>
    ''' 表示条件の種別
    ''' </summary>
    ''' <remarks></remarks>
    '---審査処理においては選択する種別の番号が異なるので注意する
    Public Const CODE_SETTING_DVの表示 As Int16 = 1
    Public Const CODE_SETTING_十一条の表示 As Int16 = 2
    Public Const CODE_SETTING_抹消者の表示 As Int16 = 3
    Public Const CODE_SETTING_転出者の表示 As Int16 = 4

    '個人情報処理もしくはサンプリング処理固有の項目-----------------------------
    Public Const CODE_SETTING_閲覧最大頁数 As Int16 = 11
    '個人情報処理もしくはサンプリング処理固有の項目-----------------------------

    '共通項目---------------------------------------
    Public Const CODE_SETTING_ログ最小時間 As Int16 = 31
    Public Const CODE_SETTING_ログファイル出力先 As Int16 = 41
    Public Const CODE_SETTING_公開ファイル出力先 As Int16 = 43
    '---------------------------------------------

    '閲覧表示設定・共通項目-------------------------
    Public Const CODE_SETTING_日付書式 As Int16 = 71
    Public Const CODE_SETTING_検索使用簿冊番号 As Int16 = 81
    Public Const CODE_SETTING_検索使用町丁目 As Int16 = 82
    Public Const CODE_SETTING_検索使用枝番 As Int16 = 83
    '---------------------------------------------



    '前のページ移動ボタン
    Public Const BUTTON_TEXT_PREV As String = "前の@件"
    '次のページ移動ボタン
    Public Const BUTTON_TEXT_NEXT As String = "次の@件"


    '------------以下、Accessプロパティ
#Region "Property"
    Public mUserID As String = Nothing

    ''' <summary>
    ''' A negative level, including the Int32.MinValue marker, is treated by IsLogger as a logger
    ''' with no restrictions.
    ''' </summary>
    Public mLevel As Integer = Int32.MinValue    '権限レベル

    ''' <summary>
    ''' The receipt day text is written into SQL WHERE clauses in single quotes, with any apostrophe
    ''' doubled. It is used against E_SENSIN, E_SENHAN and E_SENLOG.
    ''' </summary>
    Public mApplyDayString As String = Nothing    '受付日(和暦)

    ''' <summary>
    ''' The receipt number is appended to SQL as its integer text. While it is still Int32.MinValue,
    ''' the queries match on that number.
    ''' </summary>
    Public mApplyCount As Integer = Int32.MinValue  '受付番号

    ''' <summary>
    ''' The inspection number is used only by LoginSetOut, as the [l_erenban] condition of its
    ''' UPDATE.
    ''' </summary>
    Public mInspectCount As Integer = Int32.MinValue  '審査番号

    Public mStartDate As Date = DateTime.MinValue    '開始日

    Public mStartDayString As String = Nothing    '開始日

    Public mStartTimeString As String = Nothing    '開始時刻

    ''' <summary>
    ''' This number chooses the database that LoginSaveSession switches to. A negative value keeps
    ''' the common database; zero or more appends the number to the register database name.
    ''' </summary>
    Public mEntryCount As Integer = Int32.MinValue  '選挙人名簿抄本取込番号

    Public mEntryDay As Date = DateTime.MinValue    '名簿確定年月日

    Public mEntryDayStringJP As String = Nothing    '名簿確定年月日(和暦)

    Public mEntryDayStringGG As String = Nothing    '名簿確定年月日(西暦)

    ''' <summary>
    ''' This stays Nothing when the way is the personal one or no rows come back. Otherwise it holds
    ''' the codes in ascending numeric order as strings, zero-padded to mPlaceCodeWard when that
    ''' width is known.
    ''' </summary>
    Public mInspectAreaWard As String() = Nothing    '対象とする地域(投票区)

    Public mInspectAreaTown As String() = Nothing   '対象とする地域(町丁目)

    Public mInspectWay As Int16 = Int16.MinValue  '審査半休の種別

    ''' <summary>
    ''' The mPlace* fields are column widths read by GetCodePlace from E_SENDAI, with Int32.MinValue
    ''' when unknown. LoginClear does not reset them.
    ''' </summary>
    Public mPlaceCodeWard As Integer = Int32.MinValue '投票区

    Public mPlaceNumBook As Integer = Int32.MinValue '簿冊

    Public mPlaceNumPage As Integer = Int32.MinValue '頁番号

    Public mPlaceNumLine As Integer = Int32.MinValue '行番号

    Public mPlaceCodeTown As Integer = Int32.MinValue '町丁目番号

    Public mPlaceCodeBan As Integer = Int32.MinValue '番地代表番号

    Public mPlaceCodeGou As Integer = Int32.MinValue '号番号

    Public mPlaceCodeEda As Integer = Int32.MinValue '枝番号

    Public mDBErrorIndex As Integer = Int32.MinValue 'DB接続試行失敗ボタンID

    Public mDBErrorMsg As Label = Nothing 'DB接続試行失敗メッセージ
#End Region


    '------------以下Viewstateのキー
#Region "Key"
    'ログインユーザー
    Private Const NAME_LOGIN_USER_ID As String = "L_USER_ID"           'ユーザーID
    Private Const NAME_LOGIN_USER_LEVEL As String = "L_USER_LEVEL"       'ユーザーレベル

    'ログインユーザーの審査作業情報
    Private Const NAME_LOGIN_APPLY_DAY_STR As String = "L_APPLY_DAY_STR"    '受付日(和暦)
    Private Const NAME_LOGIN_APPLY_COUNT As String = "L_APPLY_COUNT"  '受付番号
    Private Const NAME_LOGIN_INSPECT_COUNT As String = "L_INSPECT_COUNT"  '審査番号

    Private Const NAME_LOGIN_INSPECT_DATE As String = "L_INSPECT_DATE"    '開始日
    Private Const NAME_LOGIN_INSPECT_DAY_STR As String = "L_INSPECT_DAY_STR"    '開始日
    Private Const NAME_LOGIN_INSPECT_TIME_STR As String = "L_INSPECT_TIME_STR"    '開始時刻

    '処理対象情報
    Private Const NAME_LOGIN_ENTRY_COUNT As String = "L_ENTRY_COUNT"  '選挙人名簿抄本取込番号
    Private Const NAME_LOGIN_ENTRY_DAY As String = "L_ENTRY_DAY"    '名簿確定年月日
    Private Const NAME_LOGIN_ENTRY_DAY_STRJP As String = "L_ENTRY_DAY_STRJP"    '名簿確定年月日(和暦)
    Private Const NAME_LOGIN_ENTRY_DAY_STRGG As String = "L_ENTRY_DAY_STRGG"    '名簿確定年月日(西暦)
    Private Const NAME_LOGIN_INSPECT_AREA_WARD As String = "L_INSPECT_AREA_WARD"    '対象とする地域(投票区)
    Private Const NAME_LOGIN_INSPECT_AREA_TOWN As String = "L_INSPECT_AREA_TOWN"   '対象とする地域(町丁目)
    Private Const NAME_LOGIN_INSPECT_WAY As String = "L_INSPECT_WAY"  '審査半休の種別


    '一時保存項目-----------------------------------------
    '個人情報---------------------------------------------
    Private Const NAME_SAVE_PLACE_CODE_WARD As String = "SP_CODE_WARD"            '投票区
    Private Const NAME_SAVE_PLACE_NUMBER_BOOK As String = "SP_NUM_BOOK"           '簿冊
    Private Const NAME_SAVE_PLACE_NUMBER_PAGE As String = "SP_NUM_PAGE"           '頁番号
    Private Const NAME_SAVE_PLACE_NUMBER_LINE As String = "SP_NUM_LINE"           '行番号

    Private Const NAME_SAVE_PLACE_CODE_TOWN As String = "SP_CODE_TOWN"              '町丁目番号
    Private Const NAME_SAVE_PLACE_CODE_BAN As String = "SP_CODE_BAN"              '番地代表番号
    Private Const NAME_SAVE_PLACE_CODE_GOU As String = "SP_CODE_GOU"              '号番号
    Private Const NAME_SAVE_PLACE_CODE_EDA As String = "SP_CODE_EDA"              '枝番号
    '個人情報---------------------------------------------
#End Region

    ''' <summary>
    ''' 登録用接続文字列名
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property DB_COMMON() As String
        Get
            ' This returns the catalog name of the common database, read from the application
            ' setting "DB_COMMON".
            Return GetAppSetting("DB_COMMON")
        End Get
    End Property

    ''' <summary>
    ''' 登録用接続文字列名
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property DB_REGISTER() As String
        Get
            ' This returns the base catalog name of the register databases. The callers append a
            ' number to it, so an index of 3 gives this name followed by "3".
            Return GetAppSetting("DB_ELECTOR")
        End Get
    End Property


#Region "コントロールセット処理"

    Public Sub ChangeControlsEnabled(ByRef viwContainer As View, ByVal bolEnabled As Boolean)
    End Sub

#End Region


    ''' <summary>
    ''' A negative index switches to the common database; otherwise the index is appended to the
    ''' register name. The result is an empty string on success, or the error text.
    ''' </summary>
    Public Function ChangeUseDB(ByRef intIndex As Integer, ByRef pConnection As System.Data.SqlClient.SqlConnection) As String

        If intIndex < 0 Then

            Return ChangeUseDB(DB_COMMON, pConnection)

        Else

            Return ChangeUseDB(DB_REGISTER & intIndex.ToString, pConnection)

        End If

    End Function

    ''' <summary>
    ''' The connection must already be open, because this runs a USE statement on it and the name
    ''' goes into the statement exactly as given. The command is disposed in Finally whether the
    ''' statement succeeds or not.
    ''' </summary>
    Private Function ChangeUseDB(ByRef strDBName As String, ByRef pConnection As System.Data.SqlClient.SqlConnection) As String

        Dim sqlcmd As System.Data.SqlClient.SqlCommand = Nothing
        Dim strErrMsg As String = String.Empty

        Try


            sqlcmd = pConnection.CreateCommand
            sqlcmd.CommandText = "USE " & strDBName & ";"
            sqlcmd.ExecuteNonQuery()

        Catch ex As Exception

            strErrMsg = ex.Message

            ' An exception with an empty message would otherwise look like success to callers that
            ' test for an empty string, so a fixed message is put in its place.
            If strErrMsg.Length = 0 Then

                strErrMsg = "データベース接続の変更中にエラーが発生しました。"

            End If

        Finally
            If Not sqlcmd Is Nothing Then
                sqlcmd.Dispose()
                sqlcmd = Nothing
            End If
        End Try

        Return strErrMsg

    End Function


    ''' <summary>
    ''' Errors from Close are swallowed, and Dispose still runs. Because the argument is ByRef, the
    ''' caller's variable becomes Nothing. A Nothing argument is ignored.
    ''' </summary>
    Public Sub CloseConnection(ByRef pConnection As System.Data.SqlClient.SqlConnection)

        If Not pConnection Is Nothing Then

            Try
                If pConnection.State <> ConnectionState.Closed Then
                    pConnection.Close()
                End If

            Catch ex As Exception

            Finally
                pConnection.Dispose()
                pConnection = Nothing
            End Try

        End If

    End Sub

    Public Function CreateConnection() As System.Data.SqlClient.SqlConnection

        Return CreateConnection(DB_COMMON)

    End Function

    ''' <summary>
    ''' The index maps to a catalog the same way as in the public ChangeUseDB: below zero gives the
    ''' common database, zero or more gives the register name plus the number.
    ''' </summary>
    Public Function CreateConnection(ByRef intIndex As Integer) As System.Data.SqlClient.SqlConnection

        If intIndex < 0 Then

            Return CreateConnection(DB_COMMON)

        Else

            Return CreateConnection(DB_REGISTER & intIndex.ToString)

        End If

    End Function

    Private Function CreateConnection(ByRef strCatalog As String) As System.Data.SqlClient.SqlConnection


    End Function

    ''' <summary>
    ''' The parameters come in the order default, maximum, minimum. The Limit* functions below pass,
    ''' for example, 50, 100, 0.
    ''' </summary>
    Private Function GetAppSettingNumber(ByRef strKeyName As String, ByRef intDefault As Integer, ByRef intMax As Integer, ByRef intMin As Integer) As Integer

    End Function

    ''' <summary>
    ''' アプリケーション設定ファイルから値を取得する
    ''' </summary>
    ''' <param name="strKeyName">キーとなる文字列</param>
    ''' <returns>取得された値</returns>
    ''' <remarks></remarks>
    Private Function GetAppSetting(ByRef strKeyName As String) As String

    End Function


    ''' <summary>
    ''' This turns a code kind into an E_SENDAI column and returns the length of one non-null,
    ''' non-empty value as that code's digit width. It returns Int32.MinValue for an unlisted kind,
    ''' a failed query (pErrMsg then holds the text) or an empty column. LoginSaveSession calls it
    ''' only after switching to the register database.
    ''' </summary>
    Private Function GetCodePlace(ByRef sqlConnection As SqlConnection, ByRef FlagCode As enmFlagCode, ByRef pErrMsg As String) As Integer

        Dim strColumn As String = Nothing
        Dim strSQL As String = Nothing
        Dim dttResult As DataTable = Nothing
        Dim intCount As Int32

        ' Ward, book, page and line map to d_tou, d_bo, d_pj and d_gyo. Town, ban, gou and eda map
        ' to d_maticd, d_gad_banti, d_gad_gou and d_gad_edaban.
        Select Case FlagCode
            Case clsBasePage.enmFlagCode.投票区
                strColumn = "d_tou"
            Case clsBasePage.enmFlagCode.簿冊
                strColumn = "d_bo"
            Case clsBasePage.enmFlagCode.頁
                strColumn = "d_pj"
            Case clsBasePage.enmFlagCode.行
                strColumn = "d_gyo"
            Case clsBasePage.enmFlagCode.町丁目
                strColumn = "d_maticd"
            Case clsBasePage.enmFlagCode.番地
                strColumn = "d_gad_banti"
            Case clsBasePage.enmFlagCode.号
                strColumn = "d_gad_gou"
            Case clsBasePage.enmFlagCode.枝番
                strColumn = "d_gad_edaban"
            Case Else
                Return Int32.MinValue
        End Select

        ' For the ward kind this builds: SELECT TOP 1 LEN([d_tou]) AS [桁数] FROM E_SENDAI WHERE
        ' [d_tou] IS NOT NULL AND [d_tou] <> ''; Empty and null values are excluded, so the
        ' measured width is never 0 from a blank.
        strSQL = "SELECT TOP 1 LEN([" & strColumn & "]) AS [桁数] FROM E_SENDAI"
        strSQL &= " WHERE [" & strColumn & "] IS NOT NULL"
        strSQL &= " AND [" & strColumn & "] <> ''"
        strSQL &= ";"

        dttResult = GetTable(strSQL, sqlConnection, pErrMsg)

        If dttResult Is Nothing Then
            Return Int32.MinValue
        End If

        intCount = Int32.MinValue

        If dttResult.Rows.Count > 0 Then
            intCount = CInt(dttResult.Rows(0).Item("桁数"))
        End If

        ' The table is cleared and disposed here, after the single width value has been copied
        ' out.
        dttResult.Clear()
        dttResult.Dispose()
        dttResult = Nothing

        Return intCount

    End Function

    ''' <summary>
    ''' This fits a code string to Place characters. Code is returned unchanged when Place is below
    ''' 1 or Code already has that length. A longer code is trimmed only if its surplus leading
    ''' characters are all '0'. A shorter code, or Nothing, is left-padded with zeros.
    ''' </summary>
    Public Function GetCodeValueSetting(ByRef Code As String, ByRef Place As Int32) As String

        Dim patErZero() As Char
        Dim icount As Int32

        If Place = Int32.MinValue Or Place < 1 Then

            Return Code

        Else

            If Not Code Is Nothing Then

                If Code.Length = Place Then

                    Return Code

                ElseIf Code.Length > Place Then

                    '後ろの文字列から

                    For icount = 0 To Code.Length - Place - 1

                        ' Only the surplus leading characters are scanned. At the first non-zero
                        ' one, the rest of the string is returned from there, so significant
                        ' digits are kept even if the result is longer than Place. For example,
                        ' "10123" with Place 3 stops at index 0 and returns "10123".
                        If Not Code(icount) = "0"c Then
                            Return Code.Substring(icount, Code.Length - icount)
                        End If

                    Next

                    ' This is reached only when every surplus leading character was '0', so
                    ' cutting them loses nothing. For example, "00123" with Place 3 returns "123".
                    Return Code.Substring(Code.Length - Place, Place)

                End If

            End If

            If Not Code Is Nothing Then
                ' The padding length is Place minus the current length. "7" with Place 3 gets two
                ' zeros and becomes "007". Nothing with Place 3 gets three zeros, and & treats
                ' Nothing as empty, giving "000".
                ReDim patErZero(Place - Code.Length - 1)
            Else
                ReDim patErZero(Place - 1)
            End If

            For icount = 0 To patErZero.Length - 1
                patErZero(icount) = "0"c
            Next

            Return New String(patErZero) & Code

        End If

    End Function

    '西暦に設定された日付書式設定を作成
    Public Function GetFormatGG() As DateTimeFormatInfo
        ' A new culture created with useUserOverride False is not read-only and ignores machine
        ' overrides, so its Calendar can be set. Each call returns a separate instance, and
        ' LoginSetOut and the Try*Parse helpers use it.
        Dim cultureInfo As CultureInfo = New CultureInfo("en-US", False)
        GetFormatGG = cultureInfo.DateTimeFormat
        GetFormatGG.Calendar = New GregorianCalendar
        Return GetFormatGG
    End Function

    '和暦に設定された日付書式設定を作成
    Public Function GetFormatJP() As DateTimeFormatInfo
        ' Setting JapaneseCalendar on a fresh ja-JP culture makes year and era formatting follow
        ' era-based years instead of Gregorian years.
        Dim cultureInfo As CultureInfo = New CultureInfo("ja-JP", False)
        GetFormatJP = cultureInfo.DateTimeFormat
        GetFormatJP.Calendar = New JapaneseCalendar
        Return GetFormatJP
    End Function

    ''' <summary>
    ''' 処理対象とする地域(投票区・町丁目)の件数を取得する
    ''' </summary>
    ''' <returns>件数[千件単位]</returns>
    ''' <remarks></remarks>
    Public Function GetLimitDataGetCount() As Int32

        ' The setting is multiplied by 1000, so a setting of 50 gives 50000.
        Return GetAppSettingNumber("LimitDataGetCount", 50, 100, 0) * 1000

    End Function

    ''' <summary>
    ''' SQLの実行を中断するまでの経過時間を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetLimitRowCount() As Int32

        ' Unlike its two neighbours, this value is returned as read, with no scaling.
        Return GetAppSettingNumber("LimitRowCount", 300, 500, 0)

    End Function

    ''' <summary>
    ''' 1行に表示する件数を取得する
    ''' </summary>
    ''' <returns> 0～50[000]件の整数</returns>
    ''' <remarks></remarks>
    Public Function GetLimitRowDataCount() As Int32

        ' The setting is scaled by 1000, so a setting of 10 gives 10000.
        Return GetAppSettingNumber("LimitRowDataCount", 10, 50, 0) * 1000

    End Function

    ''' <summary>
    ''' 取得した情報でDataTableを作成する
    ''' </summary>
    ''' <param name="strSQL">SELECT文</param>
    ''' <returns>DataTable</returns>
    ''' <remarks>失敗するとNothingを返す</remarks>
    Public Function GetTable(ByVal strSQL As String, ByRef pConnection As System.Data.SqlClient.SqlConnection, ByRef pErrMsg As String) As DataTable

        ' pErrMsg is cleared first, so callers can treat an empty message as success together with
        ' a non-Nothing table.
        Dim ds As SqlClient.SqlDataAdapter = Nothing
        Dim dt As DataTable = Nothing
        pErrMsg = String.Empty

        ds = New SqlClient.SqlDataAdapter

        dt = New DataTable

        Try

            ' SqlDataAdapter.Fill opens a closed connection and closes it again afterwards. This
            ' is why LoginSetOut can call GetTable before opening its connection. A connection
            ' that is already open stays open.
            ds.SelectCommand = pConnection.CreateCommand
            ds.SelectCommand.CommandText = strSQL

            'データセットに代入
            ds.Fill(dt)

        Catch ex As Exception

            Try

                pErrMsg = ex.Message

                If pErrMsg.Length = 0 Then
                    pErrMsg = "情報の取得中にエラーが発生しました。"
                End If

            Catch excex As Exception
                'エラー文字列の取得を試みてエラーになったら無視する
            End Try

            ' On failure the partly filled table is disposed and Nothing is returned, so callers
            ' never receive incomplete rows.
            dt.Dispose()
            dt = Nothing

        Finally

            ds.Dispose()
            ds = Nothing

        End Try

        Return dt

    End Function

    ''' <summary>
    ''' 名簿確定年月を「元号YY年MM月」の形式で取得する
    ''' </summary>
    ''' <returns> </returns>
    ''' <remarks></remarks>
    Public Function GetTableEntries(ByRef sqlConnection As SqlConnection, ByRef pErrMsg As String) As DataTable

        Dim strSQL As String

        ' Rows with [j_del] = '1' are excluded and rows with a NULL flag are kept. [j_renban]
        ' becomes Value and [j_tday] becomes Text, ordered newest day first, then highest number
        ' first within a day.
        strSQL = "SELECT [j_renban] AS [Value], [j_tday] AS [Text] FROM E_SENJYO"
        strSQL &= " WHERE ([j_del] <> '1' OR [j_del] IS NULL)"
        strSQL &= " ORDER BY [j_tday] DESC, [j_renban] DESC"
        strSQL &= ";"

        Return GetTable(strSQL, sqlConnection, pErrMsg)

    End Function


    ''' <summary>
    ''' Only a non-negative level with the 1024 bit set returns False. For example, mLevel 1026
    ''' (1024 + 2) gives 1026 And 1024 = 1024, so False, while Int32.MinValue returns True.
    ''' </summary>
    Public Function IsLogger() As Boolean

        If mLevel >= 0 Then

            If (mLevel And LEVEL_NOLOGGER) = LEVEL_NOLOGGER Then

                Return False

            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Viewstateを除くログインセッションでの情報を消去する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoginClear()

        ' String fields are reset to String.Empty rather than to their Nothing initializers. The
        ' mPlace* widths and the DB error fields are left as they were.
        mUserID = String.Empty

        mLevel = Int32.MinValue

        mApplyDayString = String.Empty

        mApplyCount = Int32.MinValue

        mInspectCount = Int32.MinValue

        mStartDate = DateTime.MinValue

        mStartDayString = String.Empty

        mStartTimeString = String.Empty

        mEntryCount = Int32.MinValue

        mEntryDay = DateTime.MinValue

        mEntryDayStringJP = String.Empty

        mEntryDayStringGG = String.Empty

        mInspectAreaWard = Nothing

        mInspectAreaTown = Nothing

        mInspectWay = Int16.MinValue

    End Sub

    Public Function LoginSaveSession() As Boolean

        Dim res As Boolean = True

        If res Then

            ' The session work starts on the common database. The register database is reached
            ' later on this same connection through ChangeUseDB.
            Dim sqlConnection As SqlConnection = CreateConnection()
            Dim strErrMsg As String = OpenConnection(sqlConnection)
            res = strErrMsg.Length = 0

            If res Then

                'まず、審査方法を習得する

                Dim strSQL As String = "SELECT [s_houcd]AS[Way] FROM E_SENSIN"
                strSQL &= " WHERE [s_sday]='" & Replace(Me.mApplyDayString, "'", "''") & "'"
                strSQL &= " AND [s_renban]=" & Me.mApplyCount.ToString
                strSQL &= ";"
                ' The way is looked up by receipt day and receipt number. If no row matches,
                ' mInspectWay keeps whatever value it had before this call.
                Dim Data As DataTable = GetTable(strSQL, sqlConnection, strErrMsg)

                res = Not Data Is Nothing

                If res Then

                    If Data.Rows.Count > 0 Then

                        Try

                            ' A NULL or non-numeric [Way] makes CShort throw, and the way is then
                            ' marked unknown with Int16.MinValue.
                            mInspectWay = CShort(Data.Rows(0)("Way"))

                        Catch ex As Exception

                            mInspectWay = Int16.MinValue

                        End Try

                    End If

                    Data.Clear()
                    Data.Dispose()
                    Data = Nothing

                End If

            End If

            ' Both arrays are reset before reloading. A failed query or the personal way therefore
            ' leaves them Nothing rather than holding codes from a previous login.
            mInspectAreaWard = Nothing

            mInspectAreaTown = Nothing

            ' Pass 0 loads ward codes and pass 1 loads town codes, each filtered by its
            ' CODE_AREA_SELECT_* value.
            If res And mInspectWay <> CODE_WAY_PERSONAL Then
                '対象とする地域(投票区)(町丁目)
                '選挙人名簿閲覧を除外する

                For icountlevel As Integer = 0 To 1

                    Dim icount As Integer

                    Dim tmpKbn As String
                    If icountlevel = 0 Then
                        tmpKbn = CODE_AREA_SELECT_WARD.ToString
                    Else
                        tmpKbn = CODE_AREA_SELECT_TOWN.ToString
                    End If

                    ' Casting [h_hannicd] to Integer sorts numerically, so codes 9 and 10 come out
                    ' as 9, 10 rather than "10", "9". It also drops any leading zeros before the
                    ' codes are re-padded below.
                    Dim strSQL2 As String = "SELECT CAST([h_hannicd] AS Integer) FROM E_SENHAN"
                    strSQL2 &= " WHERE [h_sday]='" & Replace(Me.mApplyDayString, "'", "''") & "'"
                    strSQL2 &= " AND [h_renban]=" & Me.mApplyCount.ToString
                    strSQL2 &= " AND CAST([h_hannikbn] AS Integer)=" & tmpKbn
                    strSQL2 &= " ORDER BY CAST([h_hannicd] AS Integer) ASC;"
                    Dim Data2 As DataTable = GetTable(strSQL2, sqlConnection, strErrMsg)

                    res = Not Data2 Is Nothing

                    If res Then

                        If Data2.Rows.Count > 0 Then

                            If icountlevel = 0 Then
                                ReDim Me.mInspectAreaWard(Data2.Rows.Count - 1)
                            Else
                                ReDim Me.mInspectAreaTown(Data2.Rows.Count - 1)
                            End If

                            For icount = 0 To Data2.Rows.Count - 1

                                Dim Value As String

                                Try

                                    ' A DBNull in the column throws on this implicit conversion,
                                    ' and that entry becomes an empty string. GetCodeValueSetting
                                    ' would later pad an empty entry to all zeros.
                                    Dim iValue As Integer = Data2.Rows(icount).Item(0)
                                    Value = iValue.ToString

                                Catch ex2 As Exception
                                    Value = String.Empty
                                End Try

                                If icountlevel = 0 Then
                                    mInspectAreaWard(icount) = Value
                                Else
                                    mInspectAreaTown(icount) = Value
                                End If

                            Next

                        End If

                        Data2.Clear()
                        Data2.Dispose()
                        Data2 = Nothing

                    End If

                    ' The first failed query stops the loop, so the town codes are not loaded when
                    ' the ward query fails.
                    If Not res Then
                        Exit For
                    End If

                Next

            End If

            '選挙人抄本データベースへの接続が必要になった場合

            If res Then

                ' A negative mEntryCount keeps the connection on the common database, and the
                ' width queries below then run against E_SENDAI there.
                strErrMsg = ChangeUseDB(Me.mEntryCount, sqlConnection)
                res = strErrMsg.Length = 0

            End If

            If res Then

                'コード場所を設定する

                mPlaceCodeWard = GetCodePlace(sqlConnection, enmFlagCode.投票区, strErrMsg)
                mPlaceNumBook = GetCodePlace(sqlConnection, enmFlagCode.簿冊, strErrMsg)
                mPlaceNumPage = GetCodePlace(sqlConnection, enmFlagCode.頁, strErrMsg)
                mPlaceNumLine = GetCodePlace(sqlConnection, enmFlagCode.行, strErrMsg)

                mPlaceCodeTown = GetCodePlace(sqlConnection, enmFlagCode.町丁目, strErrMsg)
                mPlaceCodeBan = GetCodePlace(sqlConnection, enmFlagCode.番地, strErrMsg)
                mPlaceCodeGou = GetCodePlace(sqlConnection, enmFlagCode.号, strErrMsg)
                mPlaceCodeEda = GetCodePlace(sqlConnection, enmFlagCode.枝番, strErrMsg)

            End If

            '桁数が分かったら桁数を揃える
            If res And Not Me.mInspectAreaWard Is Nothing Then

                If Not mPlaceCodeWard = Int32.MinValue Then

                    For icount As Integer = 0 To mInspectAreaWard.Length - 1

                        Me.mInspectAreaWard(icount) = GetCodeValueSetting(Me.mInspectAreaWard(icount), mPlaceCodeWard)

                    Next

                End If

            End If

            If res And Not Me.mInspectAreaTown Is Nothing Then

                If Not mPlaceCodeTown = Int32.MinValue Then

                    For icount As Integer = 0 To mInspectAreaTown.Length - 1

                        Me.mInspectAreaTown(icount) = GetCodeValueSetting(Me.mInspectAreaTown(icount), mPlaceCodeTown)

                    Next

                End If

            End If

            ' The connection is closed whether or not the earlier steps succeeded. CloseConnection
            ' also accepts a connection that never opened.
            CloseConnection(sqlConnection)
            sqlConnection = Nothing

        End If

        If res Then

            Try

            Catch ex As Exception

                res = False

            End Try

        End If

        Return res

    End Function

    ''' <summary>
    ''' The end time is recorded only for logger users, as decided by IsLogger.
    ''' </summary>
    Public Sub LoginSetOut()

        If Not Me.IsLogger Then
            Exit Sub
        End If

        ' The connection is not opened here; Fill inside GetTable opens and closes it. It is
        ' opened explicitly before the UPDATE further down.
        Dim sqlConnection As SqlConnection = CreateConnection()

        ' GetDate() supplies the database server's current time. The query returns one row per
        ' E_SENLOG row, so an empty log table yields no rows and no update.
        Dim strSQL As String = "SELECT GetDate() AS [終了日時] FROM E_SENLOG;"
        Dim strErrMsg As String = Nothing
        Dim dttResult = GetTable(strSQL, sqlConnection, strErrMsg)

        If dttResult Is Nothing Then
            Exit Sub
        End If

        Dim dtmUpdate As DateTime = Nothing

        If dttResult.Rows.Count > 0 Then

            Try
                dtmUpdate = CDate(dttResult.Rows(0).Item("終了日時"))
            Catch ex As Exception
                dtmUpdate = Nothing
            End Try

        End If

        dttResult.Dispose()
        dttResult = Nothing

        ' Assigning Nothing to a DateTime gives DateTime.MinValue. So this check catches both a
        ' missing row and a value that CDate could not convert.
        If dtmUpdate = DateTime.MinValue Then
            Exit Sub
        End If

        Try

            sqlConnection.Open()

            '更新SQL文
            strSQL = "UPDATE E_SENLOG SET [l_etim] = '" & dtmUpdate.ToString("HHmm", GetFormatGG()) & "'"
            strSQL &= " WHERE [l_sday] = '" & Replace(Me.mApplyDayString, "'", "''") & "'"
            strSQL &= " AND [l_renban] = " & Me.mApplyCount.ToString
            strSQL &= " AND [l_erenban] = " & Me.mInspectCount.ToString
            strSQL &= ";"

            Dim sqlcmd As SqlCommand = sqlConnection.CreateCommand
            sqlcmd.CommandText = strSQL

            Try

                sqlcmd.ExecuteNonQuery()

            Finally

                sqlcmd.Dispose()
                sqlcmd = Nothing

            End Try

            sqlConnection.Close()

        Finally

            sqlConnection.Dispose()
            sqlConnection = Nothing

        End Try

        Exit Sub

    End Sub

    ''' <summary>
    ''' Fields are cleared before reading and cleared again if res turns False, so a failed read
    ''' never leaves a mix of old and new values.
    ''' </summary>
    Public Function LoginTakeOutSession() As Boolean

        Dim res As Boolean = True

        LoginClear()

        Try


        Catch ex As Exception

            res = False

        End Try

        If Not res Then

            LoginClear()

        End If

        Return res

    End Function

    ''' <summary>
    ''' データベースへの接続を開始する
    ''' </summary>
    ''' <returns>失敗した場合はエラーメッセージまたは空文字</returns>
    ''' <remarks></remarks>
    Public Function OpenConnection(ByRef pConnection As System.Data.SqlClient.SqlConnection) As String

        ' An empty string means the connection opened. Otherwise the exception text is returned,
        ' or a fixed message when that text is empty, so an empty result cannot be mistaken for
        ' success.
        Dim strErrMsg As String = String.Empty

        Try
            pConnection.Open()
        Catch ex As Exception
            strErrMsg = ex.Message
            If strErrMsg.Length = 0 Then
                strErrMsg = "接続の試行中にエラーが発生しました。"
            End If
        End Try

        Return strErrMsg

    End Function

    Public Sub SetButtonCssClass(ByRef pButton As Button)
    End Sub

    ''' <summary>
    ''' Master処理からログへ書込
    ''' </summary>
    ''' <param name="strErrorMsg">エラーメッセージ</param>
    ''' <remarks></remarks>
    Public Sub SetDBError(ByRef strErrorMsg As String)
    End Sub


    ''' <summary>
    ''' This uses the Gregorian en-US format from GetFormatGG.
    ''' </summary>
    Public Function TryDateParse(ByRef strDate As String, ByRef pDate As DateTime) As Boolean

        Return TryDateParse(strDate, Me.GetFormatGG, pDate)

    End Function

    ''' <summary>
    ''' The input must first parse as an integer, so separators in the input fail. The integer is
    ''' then formatted with "0000", "00", "00" groups joined by the date separator, splitting the
    ''' digits 4-2-2, and parsed back as a date. pDate is left unchanged when False is returned.
    ''' </summary>
    Public Function TryDateParse(ByRef strDate As String, FormatGG As DateTimeFormatInfo, ByRef pDate As DateTime) As Boolean

        Dim intValue As Integer = 0

        If Not Integer.TryParse(strDate, NumberStyles.Integer, FormatGG, intValue) Then
            Return False
        End If

        Dim dttValue As DateTime = DateTime.MinValue
        Dim styles As DateTimeStyles = DateTimeStyles.AllowLeadingWhite Or DateTimeStyles.AllowTrailingWhite Or DateTimeStyles.AllowInnerWhite Or DateTimeStyles.AssumeLocal

        ' With the en-US separator "/", an 8-digit value is split into four, two and two digits.
        ' Fewer digits are zero-filled on the left, and more than 8 digits lengthen the first
        ' group.
        Dim strTempl As String = "0000" & FormatGG.DateSeparator & "00" & FormatGG.DateSeparator & "00"

        If Not DateTime.TryParse(intValue.ToString(strTempl), FormatGG, styles, dttValue) Then
            Return False
        End If

        pDate = dttValue

        Return True

    End Function

    ''' <summary>
    ''' DB登録に適した数字に変換する
    ''' </summary>
    ''' <param name="strNumber">表示に適した文字列</param>
    ''' <param name="pNumber">既定の書式で数値に代入された文字列</param>
    ''' <remarks></remarks>
    Public Function TryIntegerParse(ByRef strNumber As String, ByRef pNumber As Integer) As Boolean

        Return TryIntegerParse(strNumber, Me.GetFormatGG, pNumber)

    End Function

    ''' <summary>
    ''' NumberStyles.Integer allows surrounding whitespace and a leading sign but no group
    ''' separators or decimals. So " 42 " gives 42, while "1,000" returns False and leaves pNumber
    ''' unchanged.
    ''' </summary>
    Public Function TryIntegerParse(ByRef strNumber As String, FormatGG As DateTimeFormatInfo, ByRef pNumber As Integer) As Boolean

        Dim intValue As Integer = 0

        If Not Integer.TryParse(strNumber, NumberStyles.Integer, FormatGG, intValue) Then
            Return False
        End If

        pNumber = intValue

        Return True

    End Function

#Region "ViewState"
    ''' <summary>
    ''' 配列を取得する
    ''' </summary>
    ''' <param name="pKey">キー</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ViewStateGetArrayList(ByVal pKey As String) As System.Collections.ArrayList

    End Function


    Public Sub ViewStateAdd(ByVal pKey As String, ByVal pValue As Object)


    End Sub

#End Region

#Region "コード"

    ''' <summary>
    ''' Values 0 to 3 cover the ward, book, page and line codes, and 10 to 13 the town, ban, gou and
    ''' eda codes. GetCodePlace maps each to one E_SENDAI column and returns Int32.MinValue for
    ''' anything else.
    ''' </summary>
    Private Enum enmFlagCode As Integer

        投票区 = 0
        簿冊 = 1
        頁 = 2
        行 = 3

        町丁目 = 10
        番地 = 11
        号 = 12
        枝番 = 13


    End Enum


#End Region

End Class
