''' <summary>
''' Builds one of two Excel-template reports from the browsing log held in obj閲覧ログ管理, then previews,
''' prints and/or saves it. On Load, 帳票種類 (read there, so it must be set before the form is shown)
''' selects which report object goes into mobj帳票, and 帳票ファイル設定 locates its template, disabling the
''' run button if none is found. cmdExec_Click fills the report's header and detail rows from the
''' log and writes the file to the temp folder. It then passes that file to PrintData and SaveData
''' according to the checkboxes, and finally deletes the temporary file.
''' </summary>
Public Class frm公示用帳票出力

    ''' <summary>
    ''' Defaults to 公示用帳票 (0) if the caller never assigns it; Load and cmdExec_Click both branch on
    ''' it, so it must not change while the form is open.
    ''' </summary>
    Friend 帳票種類 As 帳票種類enum
    ''' <summary>
    ''' Read only when the report is built, so it must be assigned before cmdExec is clicked.
    ''' </summary>
    Friend obj閲覧ログ管理 As C閲覧ログ管理
    ''' <summary>
    ''' Created in Load; both build functions cast it to a concrete report class, so its type has to
    ''' agree with 帳票種類.
    ''' </summary>
    Private mobj帳票 As C帳票_共通部

    ''' <summary>
    ''' Appended to the application directory: templates are read from here, and generated files are
    ''' written to cTempFolder.
    ''' </summary>
    Private Const cSourceFolder As String = "\XLSDATA\"
    Private Const cTempFolder As String = "\PRTTEMP\"

    Friend Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent の呼び出しの後で初期化を追加

    End Sub

#Region "帳票作成処理"
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub frm公示用帳票出力_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the 公示用帳票 report shows the date group, prefilled with today's date in Japanese-era
        ' form.
        Select Case 帳票種類
            Case 帳票種類enum.公示用帳票
                Me.grp公示日.Visible = True
                Me.txt公示日.Text = C日付.和暦変換(Microsoft.VisualBasic.Today)

                mobj帳票 = New C帳票_公示用
            Case 帳票種類enum.名簿閲覧状況一覧表
                mobj帳票 = New C帳票_名簿閲覧状況一覧表
        End Select

        ' Print and preview are mutually exclusive defaults, while the save option is set
        ' independently.
        If gobjIni情報.DefaultPrint = "1" Then
            Me.chkPrint.Checked = True
        Else
            Me.chkPreview.Checked = True
        End If
        If gobjIni情報.DefaultFileSave = "1" Then
            chkSave.Checked = True
        End If
        ' The template is checked once, at load; if it is missing, the run button stays disabled
        ' for the life of the form.
        If Me.帳票ファイル設定() = False Then
            cmdExec.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Together with chkPrint_CheckedChanged, this keeps preview and print mutually exclusive while
    ''' still allowing both to be unchecked.
    ''' </summary>
    Private Sub chkPreview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreview.CheckedChanged
        If Me.chkPreview.Checked Then
            Me.chkPrint.Checked = False
        End If
    End Sub

    Private Sub chkPrint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrint.CheckedChanged
        If Me.chkPrint.Checked Then
            Me.chkPreview.Checked = False
        End If
    End Sub

    Private Sub cmdカレンダー_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdカレンダー.Click

        Dim dtm日付 As DateTime
        Dim frmCal As New frmカレンダー
        With frmCal
            ' Seeds the calendar with the typed date only when it parses; otherwise the calendar
            ' keeps its own default.
            If C日付.TryParse(txt公示日.Text, dtm日付) Then
                .選択日付 = dtm日付
            End If
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txt公示日.Text = C日付.和暦変換(.選択日付)
            End If
        End With
        ' Explicit Dispose is needed because a form shown with ShowDialog is not disposed when it
        ' closes.
        frmCal.Dispose()
    End Sub


    ''' <summary>
    ''' Looks for the template first in a subfolder named after 市情報 and falls back to the base
    ''' folder. For example, with app dir C:\App and 市情報 "A", it tries
    ''' C:\App\XLSDATA\A\&lt;template&gt; and then C:\App\XLSDATA\&lt;template&gt;. Returns True
    ''' only when a file is found.
    ''' </summary>
    Private Function 帳票ファイル設定() As Boolean

        帳票ファイル設定 = False

        Dim 雛形パス As String = ""
        Dim strFileName As String = ""
        Dim FName As String = ""
        雛形パス = My.Application.Info.DirectoryPath & cSourceFolder

        If gobjIni情報.市情報.Length > 0 Then
            雛形パス = 雛形パス & gobjIni情報.市情報 & "\"
            ' Dir returns an empty string when no file matches, which is what the following checks
            ' rely on.
            FName = Dir(雛形パス & mobj帳票.雛型ファイル名 _
                                , vbNormal)
        End If
        If FName = "" Then
            雛形パス = My.Application.Info.DirectoryPath & cSourceFolder
            FName = Dir(雛形パス & mobj帳票.雛型ファイル名 _
                                , vbNormal)
        End If

        ' The error shows the base-folder path, because that is the last location tried.
        If FName = "" Then
            lblDatName.Text = ""
            メッセージ表示_エラー("印刷用の雛型ファイルが無いため処理できません。" & vbCrLf & 雛形パス & mobj帳票.雛型ファイル名, "印刷")

            Exit Function
        End If

        ' The template and output paths are stored on the report only on success; cmdExec_Click
        ' later reads the output path.
        mobj帳票.雛型ファイルパス = 雛形パス
        mobj帳票.作成ファイルパス = My.Application.Info.DirectoryPath & cTempFolder
        lblDatName.Text = mobj帳票.帳票名
        帳票ファイル設定 = True

    End Function

    Private Sub cmdExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExec.Click

        Dim ret As Boolean = False
        ' The output path is read before the build function runs, so 作成ファイル名 must already be known
        ' from the report object at this point.
        Dim str作成ファイル As String = mobj帳票.作成ファイルパス & mobj帳票.作成ファイル名
        Dim strメッセージ As String = ""
        'エラー
        If chkPreview.Checked = False _
            And Me.chkPrint.Checked = False _
            And Me.chkSave.Checked = False Then
            メッセージ表示_エラー("出力形式を指定してください。", "")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Select Case 帳票種類
            Case 帳票種類enum.公示用帳票
                ret = 帳票ファイル作成(strメッセージ)
            Case 帳票種類enum.名簿閲覧状況一覧表
                ret = 帳票ファイル作成_状況一覧表(strメッセージ)
        End Select

        Me.Cursor = Cursors.Default

        ' On failure, strメッセージ carries the report object's Message, set by the build function.
        If ret = False Then
            メッセージ表示_エラー(strメッセージ, "")

        Else
            If Me.chkPreview.Checked Then
                PrintData(str作成ファイル, True)
            End If
            If Me.chkPrint.Checked Then
                PrintData(str作成ファイル, False)
            End If
            ' Lets the form repaint after Excel preview or print returns, before the save dialog
            ' opens.
            Application.DoEvents()
            Me.Refresh()
            If Me.chkSave.Checked Then
                SaveData(str作成ファイル)
            End If
        End If

        ' The temporary file is removed whenever it exists, whether the build failed or succeeded;
        ' any save has already copied it.
        Dim strDir As String
        strDir = Dir(str作成ファイル, vbNormal)
        If strDir <> "" Then
            Kill(str作成ファイル)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a destination and copies the generated file there; FileCopy targets whatever
    ''' strExcelFile holds after the dialog call.
    ''' </summary>
    Private Sub SaveData(ByVal str作成ファイル As String)
        Dim objファイルダイアログ As New Cファイルダイアログ
        Dim strExcelFile As String = mobj帳票.帳票名 & ".xls"
        With objファイルダイアログ
            If .ファイル保存(gobjIni情報.ExcelFolder, strExcelFile) Then
                Try
                    'オフィスファイル出力
                    FileCopy(str作成ファイル, strExcelFile)
                    メッセージ表示_情報("ファイルを保存しました。", "ファイル保存")
                Catch ex As Exception
                    メッセージ表示_エラー("ファイル出力時にエラーが発生しました" & vbCrLf & _
                    "(" & ex.Message & ")", "")
                End Try
            Else
                ' A cancelled dialog with no error text ends silently.
                If .strエラー情報 <> "" Then
                    メッセージ表示_エラー("ファイル出力時にエラーが発生しました" & vbCrLf & _
                    "(" & .strエラー情報 & ")", "")
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Creates a new Excel helper on every call; preview reports only errors, while print also
    ''' confirms success.
    ''' </summary>
    Private Sub PrintData(ByVal str作成ファイル As String, ByVal pView As Boolean)

        With New Cエクセルアプリ
            If pView Then
                If .プレビュー(str作成ファイル, False) = False Then
                    メッセージ表示_エラー("プレビュー時にエラーが発生しました" & vbCrLf & _
                    "(" & .strエラー情報 & ")", "")

                End If
            Else
                If .印刷(str作成ファイル, False) Then
                    メッセージ表示_情報("印刷を実行しました。", "")

                Else
                    メッセージ表示_エラー("印刷時にエラーが発生しました" & vbCrLf & _
                    "(" & .strエラー情報 & ")", "")

                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' For each log record, emits detail rows that pair the j-th distinct viewer entry's date with
    ''' the j-th browsing-range name, looping until both lists are used up. The row count is
    ''' therefore the longer length: 3 dates and 1 range give 3 rows, and the range is blank in rows
    ''' 2 and 3.
    ''' </summary>
    Private Function 帳票ファイル作成(ByRef strメッセージ As String) As Boolean

        Dim objMyBase As C帳票_公示用 = mobj帳票

        With objMyBase

            Call .印刷明細データ初期化()

            With .stt印刷ヘッダーデータ

                .str閲覧日開始 = obj閲覧ログ管理.閲覧日開始
                .str閲覧日終了 = obj閲覧ログ管理.閲覧日終了
                .str公示日 = Me.txt公示日.Text

            End With

            '明細データ
            Dim i As Integer
            Dim j明細 As Integer

            For i = 0 To obj閲覧ログ管理.閲覧ログ件数 - 1

                Dim str出力値 As String = ""
                Dim objRec As EturanKanri.C閲覧ログ管理.st閲覧ログ = obj閲覧ログ管理(i)

                Dim objSt閲覧者() As EturanKanri.C閲覧ログ管理.st閲覧者情報 = Nothing
                Dim objSt閲覧者情報() As EturanKanri.C閲覧ログ管理.st閲覧者情報 = Nothing

                ' Must fill both arrays, because GetUpperBound below needs them. An empty array
                ' has upper bound -1, so the loop still runs once, yields a blank row that is
                ' skipped, and exits at j明細 = 1.
                objRec.閲覧者情報重複なし(objSt閲覧者, objSt閲覧者情報)

                j明細 = 0
                Do

                    With .stt印刷明細データ

                        .str閲覧申請日 = objRec.申請日
                        .str閲覧申請連番 = objRec.申請連番

                        ' Applicant details and purpose are assigned only on a record's first row.
                        If j明細 = 0 Then
                            .str申請者氏名等 = objRec.申出者氏名 & 改行付加(" " & objRec.責任者氏名) & _
                                                    改行付加(" " & objRec.責任者住所)

                            ' Falls back to 閲覧目的名 when no specific purpose is recorded; IIf
                            ' returns Object, hence ToString.
                            .str利用目的 = IIf(objRec.閲覧事項利用目的.Length = 0, _
                                          objRec.閲覧目的名, _
                                          objRec.閲覧事項利用目的).ToString
                        End If
                        If j明細 <= objSt閲覧者情報.GetUpperBound(0) Then
                            .str閲覧年月日 = C日付.和暦変換(objSt閲覧者情報(j明細).閲覧日)
                        Else
                            .str閲覧年月日 = ""
                        End If
                        If j明細 <= objRec.閲覧範囲情報.GetUpperBound(0) Then
                            .str選挙人の範囲 = objRec.閲覧範囲情報(j明細).閲覧範囲名
                        Else
                            .str選挙人の範囲 = ""
                        End If
                    End With

                    'データが異常
                    If Not (.stt印刷明細データ.str閲覧年月日 = "" AndAlso .stt印刷明細データ.str選挙人の範囲 = "") Then
                        Call .印刷明細データ追加(.stt印刷明細データ)
                    End If

                    j明細 = j明細 + 1
                Loop Until j明細 > objSt閲覧者情報.GetUpperBound(0) _
                            AndAlso j明細 > objRec.閲覧範囲情報.GetUpperBound(0)

            Next

            帳票ファイル作成 = .ファイル作成(Nothing)

            If 帳票ファイル作成 = False Then
                strメッセージ = mobj帳票.Message
            End If
        End With

    End Function

    ''' <summary>
    ''' Same loop as 帳票ファイル作成, but it pairs viewer names and addresses (objSt閲覧者) with viewer dates
    ''' (objSt閲覧者情報). The voter range is a single text set on the first row, and the header count is
    ''' the number of log records.
    ''' </summary>
    Private Function 帳票ファイル作成_状況一覧表(ByRef strメッセージ As String) As Boolean

        Dim objMyBase As C帳票_名簿閲覧状況一覧表 = mobj帳票

        With objMyBase
            Call .印刷明細データ初期化()

            With .stt印刷ヘッダーデータ

                .str閲覧日開始 = obj閲覧ログ管理.閲覧日開始
                .str閲覧日終了 = obj閲覧ログ管理.閲覧日終了
                .str公表件数 = obj閲覧ログ管理.閲覧ログ件数.ToString

            End With

            '明細データ
            Dim i As Integer
            Dim j明細 As Integer

            For i = 0 To obj閲覧ログ管理.閲覧ログ件数 - 1
                Dim objRec As EturanKanri.C閲覧ログ管理.st閲覧ログ = obj閲覧ログ管理(i)

                Dim objSt閲覧者() As EturanKanri.C閲覧ログ管理.st閲覧者情報 = Nothing
                Dim objSt閲覧者情報() As EturanKanri.C閲覧ログ管理.st閲覧者情報 = Nothing

                objRec.閲覧者情報重複なし(objSt閲覧者, objSt閲覧者情報)
                j明細 = 0
                Do

                    With .stt印刷明細データ
                        .str閲覧申請日 = objRec.申請日
                        .str閲覧申請連番 = objRec.申請連番

                        If j明細 = 0 Then
                            .str閲覧申出者 = objRec.申出者氏名
                            .str代表者 = objRec.責任者氏名 & 改行付加(" " & objRec.責任者住所)
                            .str利用目的 = IIf(objRec.閲覧事項利用目的.Length = 0, _
                                          objRec.閲覧目的名, _
                                          objRec.閲覧事項利用目的).ToString
                            .str選挙人の範囲 = objRec.閲覧対象者範囲
                        End If
                        If j明細 <= objSt閲覧者情報.GetUpperBound(0) Then
                            .str閲覧年月日 = C日付.和暦変換(objSt閲覧者情報(j明細).閲覧日)
                        Else
                            .str閲覧年月日 = ""
                        End If

                        ' Each viewer's address is appended through 改行付加 below the name.
                        If j明細 <= objSt閲覧者.GetUpperBound(0) Then
                            .str閲覧者 = objSt閲覧者(j明細).閲覧者氏名 & 改行付加(objSt閲覧者(j明細).閲覧者住所)
                        Else
                            .str閲覧者 = ""
                        End If
                    End With
                    ' Skipped only when both the date and the viewer are blank for this index.
                    If Not (.stt印刷明細データ.str閲覧年月日 = "" AndAlso .stt印刷明細データ.str閲覧者 = "") Then
                        Call .印刷明細データ追加(.stt印刷明細データ)
                    End If

                    j明細 = j明細 + 1
                Loop Until j明細 > objSt閲覧者.GetUpperBound(0) AndAlso j明細 > objSt閲覧者情報.GetUpperBound(0)
            Next

            帳票ファイル作成_状況一覧表 = .ファイル作成(Nothing)

            If 帳票ファイル作成_状況一覧表 = False Then
                strメッセージ = mobj帳票.Message
            End If

        End With

    End Function

#End Region

#Region "ENUM"

    ''' <summary>
    ''' Values matched in Load and cmdExec_Click; a new report kind needs a case in both places.
    ''' </summary>
    Friend Enum 帳票種類enum
        公示用帳票 = 0
        名簿閲覧状況一覧表 = 1
    End Enum

#End Region

End Class
