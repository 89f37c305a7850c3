' Renames scanned application images after the barcode read from a fixed rectangle of each image,
' moves them into a second folder, and can pass the renamed files on to a bulk acceptance dialog.
' The load handler reads the crop rectangle and a server folder from the 項目名 table, filtered by
' system mode. ReadPicture loads an image into the shared img field, GetBCDataMulti crops and
' decodes it, and ReNameIMGFile must dispose img before renaming so the file is no longer locked.
' Separately, SetImageInfo writes barcode-based image file names into the personal information
' table inside one transaction.
Imports GrapeCity.Win.BaseGrid.Editors
Imports ADODB
Imports System.IO
Imports zxing

Public Class frm画像受付
    Inherits frm受付系画面ベース

    ''' <summary>
    ''' 画面タイトル
    ''' </summary>
    ''' <remarks></remarks>
    Private Const cTitle As String = "画像受付"

    ''' <summary>
    ''' 元画像フォルダ
    ''' </summary>
    ''' <remarks></remarks>
    Private SelFolder As String

    ''' <summary>
    ''' 名前変更済画像フォルダ
    ''' </summary>
    ''' <remarks></remarks>
    Private PutFolder As String

    ''' <summary>
    ''' 受付済画像フォルダ
    ''' </summary>
    ''' <remarks></remarks>
    Private AccFolder As String

    ''' <summary>　
    ''' 変更後の画像名
    ''' </summary>
    ''' <remarks></remarks>
    Public pFileName() As String

    ''' <summary>
    '''エラー内容
    ''' </summary>
    ''' <remarks></remarks>
    Protected mstrエラー内容 As String

    ''' <summary>
    '''レコードセット
    ''' </summary>
    ''' <remarks></remarks>
    Protected mobjRecordSet As ADODB.Recordset = Nothing

    ''' <summary>
    ''' 対象画像
    ''' </summary>
    ''' <remarks></remarks>
    Private img As Image

    ''' <summary>
    ''' Width and height of the crop region, read as "width,height" from 属性１ at load; -1 means no
    ''' valid row was found.
    ''' </summary>
    Private cWidth As Integer

    Private cHeight As Integer

    ''' <summary>
    ''' Used as the left (X) and top (Y) offsets of the crop rectangle in GetBCDataMulti, read as
    ''' "x,y" from 翻訳２ at load; -1 means not configured.
    ''' </summary>
    Private cRectW As Integer

    Private cRectH As Integer

    ''' <summary>
    ''' Last non-null 翻訳１ value for item kind '64', or empty when the query fails or returns no
    ''' rows; chkServer uses it as the accepted folder.
    ''' </summary>
    Private ServerPath As String

    ''' <summary>
    ''' Extension appended to the barcode text, ".TIF" or ".JPG" from optType1; set again at the
    ''' start of btnStrat_Click and SetImageInfo so it follows the current option.
    ''' </summary>
    Private pEXT As String

    ''' <summary>
    ''' Becomes True only after SetImageInfo commits; read by callers through IsUpdated.
    ''' </summary>
    Private mIsUpdated As Boolean

    ''' <summary>
    ''' Number of files whose barcode was valid in the last ReNameIMGFile run, including files left
    ''' in place because of a name clash.
    ''' </summary>
    Private RNCnt As Integer

    ''' <summary>
    ''' One handler serves all three folder buttons; the chosen folder is cleared first, so a
    ''' cancelled dialog leaves it empty and its label shows the not-selected text.
    ''' </summary>
    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click, btnSelect3.Click, btnSelect2.Click
        If sender.Equals(btnSelect) Then
            SelFolder = ""
        ElseIf sender.Equals(btnSelect2) Then
            PutFolder = ""
        ElseIf sender.Equals(btnSelect3) Then
            AccFolder = ""
        End If

        FldDlg.Description = "フォルダを指定してください。"                     '上部のタイトル
        FldDlg.RootFolder = System.Environment.SpecialFolder.Desktop            'ルートフォルダ
        FldDlg.SelectedPath = "C:\Windows"                                      'デフォルトフォルダ
        FldDlg.ShowNewFolderButton = True                                       'フォルダを作成するボタン

        '選択したボタンに応じてコントロールする
        If sender.Equals(btnSelect) Then

            If FldDlg.ShowDialog(Me) = DialogResult.OK Then                         'コモンダイアログボックス表示
                SelFolder = FldDlg.SelectedPath
            Else
                SelFolder = ""
            End If
            If SelFolder = "" Then
                Label1.Text = "選択されていません"
            Else
                Label1.Text = SelFolder
            End If
        ElseIf sender.Equals(btnSelect2) Then
            If FldDlg.ShowDialog(Me) = DialogResult.OK Then                         'コモンダイアログボックス表示
                PutFolder = FldDlg.SelectedPath
            Else
                PutFolder = ""
            End If
            If PutFolder = "" Then
                Label2.Text = "選択されていません"
            Else
                Label2.Text = PutFolder
            End If
        ElseIf sender.Equals(btnSelect3) Then
            If FldDlg.ShowDialog(Me) = DialogResult.OK Then                         'コモンダイアログボックス表示
                AccFolder = FldDlg.SelectedPath
            Else
                AccFolder = ""
            End If
            If AccFolder = "" Then
                Label3.Text = "選択されていません"
            Else
                Label3.Text = AccFolder
            End If
        End If

    End Sub

    ''' <summary>
    ''' optSyori1 renames only, optSyori2 renames and then opens the bulk acceptance dialog, and
    ''' optSyori3 opens that dialog for files already in PutFolder, so each mode requires a
    ''' different set of folders.
    ''' </summary>
    Private Sub btnStrat_Click(sender As Object, e As EventArgs) Handles btnStrat.Click

        If optType1.Checked Then
            pEXT = ".TIF"
        Else
            pEXT = ".JPG"
        End If

        ' The source folder is not needed when only already-renamed files are accepted.
        If SelFolder.Trim = "" And optSyori3.Checked = False Then
            Me.ShowErrorMessageCommon("元画像フォルダが選択されていません", cTitle, MessageBoxIcon.Error)
            Exit Sub
        End If

        If PutFolder.Trim = "" Then
            Me.ShowErrorMessageCommon("名前変更済フォルダが選択されていません", cTitle, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The accepted folder is not needed when files are only renamed.
        If AccFolder.Trim = "" And optSyori1.Checked = False Then
            Me.ShowErrorMessageCommon("受付済フォルダが選択されていません", cTitle, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Files are moved between these folders, so any two of them pointing to the same path are
        ' rejected before anything is touched.
        If SelFolder.Trim = PutFolder.Trim Then
            Me.ShowErrorMessageCommon("元画像フォルダと名前変更済フォルダに同じフォルダが選択されています", cTitle, MessageBoxIcon.Error)
            Exit Sub
        End If

        If SelFolder.Trim = AccFolder.Trim Then
            Me.ShowErrorMessageCommon("元画像フォルダと受付済フォルダに同じフォルダが選択されています", cTitle, MessageBoxIcon.Error)
            Exit Sub
        End If

        If PutFolder.Trim = AccFolder.Trim Then
            Me.ShowErrorMessageCommon("名前変更済フォルダと受付済フォルダに同じフォルダが選択されています", cTitle, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim files() As String
        Dim Dir1 As String
        ' In optSyori3 nothing is renamed, so the file list comes straight from the renamed
        ' folder.
        If optSyori3.Checked = False Then Dir1 = SelFolder Else Dir1 = PutFolder
        files = System.IO.Directory.GetFiles(Dir1, "*", System.IO.SearchOption.TopDirectoryOnly)

        If files.Length > 0 Then
            ' For example, a folder holding 20001 files is refused before any image is opened.
            If files.Length > 20000 Then  '一度に処理するファイル数は2万以内
                Me.ShowErrorMessageCommon("一度に読み取るファイルが多すぎます", cTitle, MessageBoxIcon.Error)
                Exit Sub
            End If
            If optSyori1.Checked = True Or optSyori2.Checked = True Then

                ' The form stays disabled while files are renamed to block a second start, and the
                ' Finally block re-enables it even when a file operation throws.
                Me.Enabled = False
                Try
                    ReNameIMGFile(files)
                Finally
                    Me.Enabled = True
                End Try

                ' Shows, for example, "15/20": 15 of the 20 listed files had a usable barcode.
                Me.ShowInformationMessage(RNCnt & "/" & files.Length & "のファイル名を変更しました", cTitle)

            End If

            If optSyori2.Checked = True Or optSyori3.Checked = True Then
                If optSyori2.Checked = True Then
                    ' The renaming step moved files out of SelFolder, so the list is rebuilt from
                    ' PutFolder to pass the renamed files on.
                    files = System.IO.Directory.GetFiles(PutFolder, "*", System.IO.SearchOption.TopDirectoryOnly)
                End If

                If files.Length > 0 Then
                    ' The dialog is shown modally and disposed once it closes; it receives the
                    ' file list, PutFolder as the source and AccFolder as the destination.
                    Dim _frm受付一括更新 As New frm受付一括更新()
                    _frm受付一括更新.IMGList = files
                    _frm受付一括更新.ORGFolder = PutFolder
                    _frm受付一括更新.ACCFolder = AccFolder
                    _frm受付一括更新.ShowDialog(Me)
                    _frm受付一括更新.Dispose()
                Else
                    Me.ShowErrorMessageCommon("名前変更済画像ファイル情報が取得できません", cTitle, MessageBoxIcon.Error)
                End If
            End If
        Else
            If optSyori3.Checked = False Then
                Me.ShowErrorMessageCommon("元画像ファイル情報が取得できません", cTitle, MessageBoxIcon.Error)
            Else
                Me.ShowErrorMessageCommon("名前変更済画像ファイル情報が取得できません", cTitle, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each file: load the image, decode the barcode, check the text is a usable file name,
    ''' rename the file inside SelFolder to barcode + pEXT, then move it to PutFolder. chkOVWrite
    ''' chooses between deleting clashing files and skipping them. Every outcome, successes
    ''' included, is collected in ErrLst and written to a timestamped log.
    ''' </summary>
    Private Sub ReNameIMGFile(files As String())
        Dim BCdata As String
        RNCnt = 0
        ' Reset to a zero-length array so that only barcodes from this run are kept.
        ReDim pFileName(-1)

        Dim ErrLst(-1) As String

        For fcnt = 0 To files.GetUpperBound(0)

            BCdata = ""
            If ReadPicture(files(fcnt)) Then
                BCdata = GetBCDataMulti()
                ' Image.FromFile keeps the file locked until the image is disposed, so this must
                ' happen before the rename or move below.
                img.Dispose()
                ' Lets the disabled form repaint between files during long runs.
                Application.DoEvents()
                If BCdata.Trim() <> "" AndAlso IsPlainFileName(BCdata) Then
                    ReDim Preserve pFileName(pFileName.GetUpperBound(0) + 1)
                    pFileName(pFileName.GetUpperBound(0)) = BCdata
                    If chkOVWrite.Checked = True Then
                        ' Overwrite mode: an older file in SelFolder that already has the target
                        ' name is deleted so the rename can succeed. For example, scan001.tif with
                        ' barcode A123 clashes with an existing A123.TIF. The case-insensitive
                        ' check stops the current file from deleting itself when it already
                        ' carries that name.
                        If String.Compare(Path.GetFileName(files(fcnt)), BCdata & pEXT, True) <> 0 AndAlso My.Computer.FileSystem.FileExists(SelFolder & "\" & BCdata & pEXT) Then
                            My.Computer.FileSystem.DeleteFile(SelFolder & "\" & BCdata & pEXT)
                        End If
                        ' A file that already has the target name, in any letter case, is not
                        ' renamed and goes straight to the move.
                        If String.Compare(Path.GetFileName(files(fcnt)), BCdata & pEXT, True) <> 0 Then My.Computer.FileSystem.RenameFile(files(fcnt), BCdata & pEXT)
                        ReDim Preserve ErrLst(ErrLst.GetUpperBound(0) + 1)
                        ErrLst(ErrLst.GetUpperBound(0)) = "バーコード読取成功：" & files(fcnt) & "→" & BCdata & pEXT
                        ' Any same-named file in PutFolder is deleted so the move does not fail.
                        If My.Computer.FileSystem.FileExists(PutFolder & "\" & BCdata & pEXT) Then
                            My.Computer.FileSystem.DeleteFile(PutFolder & "\" & BCdata & pEXT)
                        End If
                        My.Computer.FileSystem.MoveFile(SelFolder & "\" & BCdata & pEXT, PutFolder & "\" & BCdata & pEXT)
                    Else
                        ' Skip mode: if the target name already exists in SelFolder, including
                        ' when the current file already has that name, the file is left untouched
                        ' and only logged.
                        If My.Computer.FileSystem.FileExists(SelFolder & "\" & BCdata & pEXT) Then
                            ReDim Preserve ErrLst(ErrLst.GetUpperBound(0) + 1)
                            ErrLst(ErrLst.GetUpperBound(0)) = "同名ファイルあり(リネーム前)：" & files(fcnt) & "→" & BCdata & pEXT
                        Else
                            My.Computer.FileSystem.RenameFile(files(fcnt), BCdata & pEXT)
                            ReDim Preserve ErrLst(ErrLst.GetUpperBound(0) + 1)
                            ErrLst(ErrLst.GetUpperBound(0)) = "バーコード読取成功：" & files(fcnt) & "→" & BCdata & pEXT
                            ' If PutFolder already holds the name, the renamed file stays in
                            ' SelFolder under its new name, and both a success line and a clash
                            ' line are logged.
                            If My.Computer.FileSystem.FileExists(PutFolder & "\" & BCdata & pEXT) Then
                                ReDim Preserve ErrLst(ErrLst.GetUpperBound(0) + 1)
                                ErrLst(ErrLst.GetUpperBound(0)) = "同名ファイルあり(リネーム後)：" & files(fcnt) & "→" & BCdata & pEXT
                            Else
                                My.Computer.FileSystem.MoveFile(SelFolder & "\" & BCdata & pEXT, PutFolder & "\" & BCdata & pEXT)
                            End If
                        End If
                    End If
                    ' Counted for every valid barcode, whether or not the file reached PutFolder.
                    RNCnt += 1
                Else
                    ReDim Preserve ErrLst(ErrLst.GetUpperBound(0) + 1)
                    ErrLst(ErrLst.GetUpperBound(0)) = "バーコード読取エラー：" & files(fcnt)
                End If
            Else
                ReDim Preserve ErrLst(ErrLst.GetUpperBound(0) + 1)
                ErrLst(ErrLst.GetUpperBound(0)) = "画像読込エラー：" & files(fcnt)
            End If
        Next

        ' Because success lines are also collected, a log is written whenever at least one file
        ' was examined; it goes to the Log folder under the application directory.
        If ErrLst.Length > 0 Then
            Dim objファイル As Cテキスト作成 = Nothing

            Dim mstrログフォルダ As String = My.Application.Info.DirectoryPath & "\Log\"

            Dim strログファイル名 As String = "申請書イメージ読取エラー" & C日付.西暦変換(Now, "yyyyMMdd_HHmmss") & ".log"

            Dim blnExportログ As Boolean = True
            If objファイル Is Nothing Then
                objファイル = New Cテキスト作成
                With objファイル
                    blnExportログ = .Open(mstrログフォルダ & strログファイル名, Cテキストベース.EncodingEnum.Default)
                    If blnExportログ Then
                        For x = 0 To ErrLst.GetUpperBound(0)
                            ' The result is overwritten on each line, so a failed line does not
                            ' stop the rest from being written.
                            blnExportログ = .テキスト１行出力(ErrLst(x), True)
                        Next
                    End If
                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rejects barcode text holding any character that is invalid in file names, such as "\" or
    ''' ":", and the names "." and "..". This keeps the rename inside SelFolder: "AB\12" returns
    ''' False, while "AB12" returns True.
    ''' </summary>
    Private Function IsPlainFileName(name As String) As Boolean
        If name.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then Return False
        Dim n As String = name.Trim()
        Return n <> "." AndAlso n <> ".."
    End Function

    ''' <summary>
    ''' Leaves the loaded image in the img field for GetBCDataMulti; any load failure, such as a
    ''' non-image file, returns False and leaves img unchanged. The caller must dispose img.
    ''' </summary>
    Private Function ReadPicture(pFilePath As String) As Boolean
        Try
            img = Image.FromFile(pFilePath)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the region starting at (cRectW, cRectH) with size cWidth by cHeight onto the origin
    ''' of a new bitmap, then decodes it with ZXing. For example, offsets 100,50 and size 300,120
    ''' decode the pixels at x 100–399 and y 50–169. Returns "" when no barcode is found or decoding
    ''' throws; in the second case an error message is shown first.
    ''' </summary>
    Private Function GetBCDataMulti() As String

        GetBCDataMulti = ""
        ' Works on a bitmap copy of img, so img itself can be disposed by the caller.
        Dim Bmp As New Bitmap(img)                              'ビットマップオブジェクト作成
        Dim Cut As New Bitmap(cWidth, cHeight)                  'せん断ビットマップオブジェクト作成
        Dim g As Graphics = Graphics.FromImage(Cut)             'Graphicsオブジェクト作成
        Dim srcRect As New Rectangle(cRectW, cRectH, cWidth, cHeight)      'Bmp内の切り取り部分
        Dim destRect As New Rectangle(0, 0, srcRect.Width, srcRect.Height) 'Gr上の貼り付け部分
        ''指定した大きさで取り込む場合
        g.DrawImage(Bmp, destRect, srcRect, GraphicsUnit.Pixel)             'Bmpの必要部分をGr上に書き込み
        g.Dispose()                                             'Grは以後不要
        Bmp.Dispose()

        Dim tmpImage As System.Drawing.Image = Cut

        Try
            Dim reader As New ZXing.BarcodeReader
            Dim result As ZXing.Result = reader.Decode(tmpImage)
            If result IsNot Nothing Then
                GetBCDataMulti = result.Text
            End If

        Catch ex As Exception
            Me.ShowErrorMessageException("バーコード読取中にエラーが発生しました。", ex.Message, cTitle, MessageBoxIcon.Error)
        Finally
            ' Disposes the cropped bitmap on every path, because it is created for each file.
            tmpImage.Dispose()
        End Try

    End Function

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets all three folders, then loads the barcode crop rectangle and the server folder for
    ''' the current system mode from the 項目名 table.
    ''' </summary>
    Private Sub frm画像受付_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SelFolder = ""
        Label1.Text = "選択されていません"
        PutFolder = ""
        Label2.Text = "選択されていません"
        AccFolder = ""
        Label3.Text = "選択されていません"

        ''DB抽出用SQL文の宣言
        Dim strSql As String
        Dim mblnRet As Boolean

        ' 翻訳２ holds the crop offset and 属性１ the crop size, both as "a,b" text; rows are read in
        ' order, so a later valid row overrides earlier ones.
        strSql = "SELECT [翻訳２],[属性１] "
        strSql = strSql + " FROM [項目名] "
        strSql = strSql + " WHERE [項目種別コード] = '63'"
        If gSystemMode = Syori_Mode.Rinji Then
            strSql = strSql + " AND [キー1] = '1'"
        ElseIf gSystemMode = Syori_Mode.kosodate Then
            strSql = strSql + " AND [キー1] = '2'"
        End If

        '取得処理
        mblnRet = データ抽出(strSql, mobjRecordSet)

        cWidth = -1
        cHeight = -1
        cRectW = -1
        cRectH = -1
        If mblnRet = True Then
            Dim tmpstr As String
            Dim ArrB() As String = New String() {}
            With mobjRecordSet
                Do Until .EOF
                    tmpstr = ""
                    ReDim ArrB(-1)
                    tmpstr = CDB.NullToSpace(.Fields("翻訳２").Value)
                    If tmpstr.Trim() <> "" Then
                        ' The comma must not be the first character, and the value must split into
                        ' exactly two parts with a numeric first part. For example, "120,45" gives
                        ' 120 and 45, while ",45" or "1,2,3" is ignored.
                        If tmpstr.IndexOf(",") > 0 Then
                            ArrB = tmpstr.Split(CChar(","))
                            If ArrB.GetUpperBound(0) = 1 Then
                                If IsNumeric(ArrB(0)) Then
                                    cRectW = CInt(ArrB(0))
                                    cRectH = CInt(ArrB(1))
                                End If
                            End If
                        End If
                    End If

                    tmpstr = ""
                    ReDim ArrB(-1)
                    tmpstr = CDB.NullToSpace(.Fields("属性１").Value)
                    If tmpstr.Trim() <> "" Then
                        If tmpstr.IndexOf(",") > 0 Then
                            ArrB = tmpstr.Split(CChar(","))
                            If ArrB.GetUpperBound(0) = 1 Then
                                If IsNumeric(ArrB(0)) Then
                                    cWidth = CInt(ArrB(0))
                                    cHeight = CInt(ArrB(1))
                                End If
                            End If
                        End If
                    End If

                    .MoveNext()
                Loop
            End With
        End If

        ' Without a crop rectangle no barcode can be read, so both renaming modes are unchecked
        ' and disabled, leaving only acceptance of already-renamed files.
        If cWidth = -1 Or cRectW = -1 Then
            Me.ShowErrorMessageCommon("バーコード位置情報が取得出来ませんでした", cTitle, MessageBoxIcon.Error)
            optSyori1.Checked = False
            optSyori1.Enabled = False
            optSyori2.Checked = False
            optSyori2.Enabled = False
        End If

        strSql = "SELECT [翻訳１] "
        strSql = strSql + " FROM [項目名] "
        strSql = strSql + " WHERE [項目種別コード] = '64'"
        If gSystemMode = Syori_Mode.Rinji Then
            strSql = strSql + " AND [キー1] = '1'"
        ElseIf gSystemMode = Syori_Mode.kosodate Then
            strSql = strSql + " AND [キー1] = '2'"
        End If

        '取得処理
        mblnRet = データ抽出(strSql, mobjRecordSet)
        ' Cleared first so that a failed query leaves an empty server path rather than a stale
        ' one.
        ServerPath = ""
        If mblnRet = True Then
            With mobjRecordSet
                Do Until .EOF
                    ServerPath = CDB.NullToSpace(.Fields("翻訳１").Value)
                    .MoveNext()
                Loop
            End With
        End If
    End Sub

    ''' <summary>
    ''' Runs the SELECT through the shared gobjDB and returns its success flag; the recordset is
    ''' filled through the ByRef parameter. On failure the database error text is copied into
    ''' mstrエラー内容.
    ''' </summary>
    Private Function データ抽出(ByVal strSql As String, ByRef objRecordSet As ADODB.Recordset, Optional ByVal intCommandTimeout As Integer = 30) As Boolean

        '関数名　：データ抽出
        '機能　　：SELECT文実行処理
        '返り値　：True:成功、False:エラー発生
        '機能説明：SELECT文(Strsql)を実行し、結果を戻す
        '　　　　：Recordsetオブジェクトの所有権は呼び出し側になる
        '　　　　：処理結果がNo_Recordの場合は発生しない
        '備考　　：エラーが発生した場合、"mstrエラー内容にエラー内容をセットする

        'DBオブジェクト設定
        Dim objDB As CDB = gobjDB
        '成功失敗フラグ
        Dim blnRet As Boolean = False

        blnRet = objDB.RsSelect(strSql, objRecordSet, intCommandTimeout)
        If blnRet = False Then
            mstrエラー内容 = objDB.エラー内容
        End If
        'オブジェクト消去
        objDB = Nothing
        Return blnRet
    End Function

    ''' <summary>
    ''' システムに応じて画像を表示する
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetModeImage()
        If gSystemMode = Syori_Mode.Rinji Then
            btnSelect.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            btnSelect2.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            btnSelect3.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            btnStrat.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            btnBack.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Else
            btnSelect.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            btnSelect2.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            btnSelect3.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            btnStrat.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            btnBack.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        End If
    End Sub

    ''' <summary>
    ''' Checking the box uses the configured server folder, with one trailing backslash removed, as
    ''' the accepted folder and locks its browse button. If the folder cannot be seen, ConnectSrv is
    ''' called with the logged-in user's ID and password first. Unchecking the box clears the folder
    ''' and unlocks the button.
    ''' </summary>
    Private Sub chkServer_CheckedChanged(sender As Object, e As EventArgs) Handles chkServer.CheckedChanged
        If chkServer.Checked = True Then
            Dim strServer As String
            If ServerPath.EndsWith("\") Then
                strServer = ServerPath.Substring(0, ServerPath.Length - 1)
            Else
                strServer = ServerPath
            End If
            If Not My.Computer.FileSystem.DirectoryExists(strServer) Then
                'サーバパスの存在確認で、無い場合（未接続の場合）
                ConnectSrv(strServer, gobjユーザー.ユーザーID, gobjユーザー.パスワード)
            End If

            AccFolder = strServer
            Label3.Text = AccFolder
            btnSelect3.Enabled = False
        Else
            AccFolder = ""
            Label3.Text = "選択されていません"
            btnSelect3.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Asks for a yes/no confirmation before SetImageInfo updates database rows in bulk.
    ''' </summary>
    Private Sub cmdSetting_Click(sender As Object, e As EventArgs) Handles cmdImgSet.Click
        Dim result As Integer = MsgBox("申請書画像のファイル名を代表者の個人情報に設定します。よろしいですか", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "")
        If result = MsgBoxResult.Yes Then
            SetImageInfo()
        End If
    End Sub

    Public ReadOnly Property IsUpdated() As Boolean
        Get
            Return mIsUpdated
        End Get
    End Property

    ''' <summary>
    ''' Returns the database name with ".dbo." appended, so table names in SetImageInfo become
    ''' three-part names across the two databases.
    ''' </summary>
    Friend ReadOnly Property 受給者ＤＢ物理名() As String
        Get
            Return gobjIni情報.DB_DatabaseJ & ".dbo."
        End Get
    End Property


    Friend ReadOnly Property 受付ＤＢ物理名() As String
        Get
            Return gobjIni情報.DB_DatabaseU & ".dbo."
        End Get
    End Property

    ''' <summary>
    ''' Inside one transaction, sets the image file name of every personal record whose 個人番号 matches
    ''' a 代表者番号 in 定額給付情報 to that row's barcode plus pEXT. For example, barcode A123 with TIF
    ''' selected gives "A123.TIF". The target column and 種別コード depend on the system mode. If the
    ''' transaction cannot start, nothing is executed.
    ''' </summary>
    Private Sub SetImageInfo()
        Dim blnRet As Boolean = False
        Dim strsql As String = ""
        'トランザクションの開始
        blnRet = gobjDB.DbBeginTrans()
        If blnRet = False Then
            '失敗メッセージを表示して、処理を抜ける
            Me.ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", gobjDB.エラー内容, "再発送日登録",
                                  MessageBoxIcon.Error)
            Exit Sub
        End If

        If optType1.Checked Then
            pEXT = ".TIF"
        Else
            pEXT = ".JPG"
        End If

        strsql = ""
        strsql = strsql + "UPDATE " & 受給者ＤＢ物理名 & "個人情報"
        strsql = strsql + " SET "
        If gSystemMode = Syori_Mode.Rinji Then
            strsql = strsql + " 申請書画像ファイル名 = TK1.[バーコード] + '" & pEXT & "' "
        ElseIf gSystemMode = Syori_Mode.kosodate Then
            strsql = strsql + " 申請書画像パス = TK1.[バーコード] + '" & pEXT & "' "
        End If
        strsql = strsql + " FROM " & 受給者ＤＢ物理名 & "個人情報"
        strsql = strsql + " INNER JOIN " & 受付ＤＢ物理名 & "定額給付情報 AS TK1 "
        strsql = strsql + " ON " & 受給者ＤＢ物理名 & "個人情報.個人番号 = TK1.代表者番号 "
        If gSystemMode = Syori_Mode.Rinji Then
            strsql = strsql + " WHERE TK1.種別コード = '0'"
        ElseIf gSystemMode = Syori_Mode.kosodate Then
            strsql = strsql + " WHERE TK1.種別コード = '1'"
        End If

        '実行
        blnRet = gobjDB.DbExecute(strsql, 60)
        If blnRet = False Then
            '登録中にエラーが発生した場合
            Me.ShowErrorMessageDB("登録中にエラーが発生しました。", gobjDB.エラー内容, "シーケンス番号登録",
                                  MessageBoxIcon.Error)
        End If

        If blnRet = True Then
            blnRet = gobjDB.DbCommitTrans()
            If blnRet = False Then
                '登録中にエラーが発生した場合
                Me.ShowErrorMessageDB("登録中にエラーが発生しました。", gobjDB.エラー内容, "シーケンス番号登録",
                                      MessageBoxIcon.Error)

            End If
        End If

        'トランザクション終了処理(失敗として終了)
        If blnRet = False Then
            ' Reached when either the UPDATE or the commit failed, so no partial change is kept;
            ' mIsUpdated is set only after a successful commit.
            blnRet = gobjDB.DbRollbackTrans()
        Else
            mIsUpdated = True
        End If

    End Sub
End Class
