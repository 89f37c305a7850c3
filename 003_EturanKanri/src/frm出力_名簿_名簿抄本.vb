''' <summary>
''' Lets the user choose a district and an output folder, then produces either voter-register (名簿)
''' or register-extract (名簿抄本) PDFs from the register table. On Shown the district combo is filled
''' first, and only if that succeeds is mdic公印Path built, mapping each district code to a seal image
''' path. The PDF button validates the folder, stores it in the ini settings, queries register rows
''' sorted by district, polling district, page and line, and streams them into per-district CSV
''' files through a CPDF_base subclass. The PDF is created from those files and an output record is
''' logged; outputToPDF reads mdic公印Path for each district.
''' </summary>
Public Class frm出力_名簿_名簿抄本

    Private m管理 As New C管理ベース
    Private mdic公印Path As New Dictionary(Of String, String)

    Private Sub frm出力_名簿_名簿抄本_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.画面名 = "名簿・名簿抄本出力"

        ' Prefills the folder box with PathToOutputPDF so the user usually only confirms it.
        txtファイル出力先.Text = PathToOutputPDF(False)
    End Sub


    Private Sub frm出力_名簿_名簿抄本_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Dim bln As Boolean = False

        bln = 行政区コンボ設定()

        ' Seal paths are loaded only when the district combo was set up without error.
        If (bln = True) Then
            bln = getKouinPath()
        End If

        Return
    End Sub

    Private Function 行政区コンボ設定() As Boolean

        Dim lst As New List(Of C項目名管理.st項目名)

        Dim blnRet As Boolean
        Dim strSystemID As String = ""
        Dim strMsg As String
        Dim strRtn As String
        Dim strWhere As String

        strMsg = ""
        strRtn = ""
        strWhere = ""
        blnRet = False

        cbo行政区.Items.Clear()

        ' Users of category "00" get an extra 全市 entry keyed "00", which SQL名簿データ検索 treats as
        ' every district. Other users pass their own district as the filter instead.
        If (gobjユーザー.ユーザー区分2 = "00") Then
            Dim st As New C項目名管理.st項目名

            st.キー１ = "00"
            st.翻訳１ = "全市"

            lst.Add(st)
        Else
            strWhere = gobjユーザー.ユーザー区分2
        End If

        ' Category "23" is the district master. On failure strRtn carries the error text shown
        ' below.
        If (項目名データ取得(strSystemID, "23", "", cbo行政区, strRtn, strWhere, "", "", lst) = True) Then

            ' With no districts the PDF button is disabled, and a blank item is added so the combo
            ' is not left empty.
            If (cbo行政区.Items.Count = 0) Then
                strMsg = "ログインしているユーザーに設定されている行政区はありません。"
                strMsg &= vbCrLf & vbCrLf & "ユーザーマスタを確認してください。"
                メッセージ表示_警告(strMsg, "")
                cmdPDF出力.Enabled = False
                cbo行政区.Items.Add("")
            Else
                cbo行政区.SelectedIndex = 0
            End If
            blnRet = True
        Else
            メッセージ表示_エラー(メッセージ編集("", strRtn), "")
        End If

        Return blnRet

    End Function

    Private Sub cmd戻る_Click(sender As Object, e As EventArgs) Handles cmd戻る.Click

        Me.Close()

    End Sub

    Private Sub cmd参照_Click(sender As Object, e As EventArgs) Handles cmd参照.Click

        With txtファイル出力先
            If (フォルダ参照(.Text, "PDFファイルを保存するフォルダを指定してください。") = True) Then
            End If
        End With

    End Sub

    Private Sub cmdPDF出力_Click(sender As Object, e As EventArgs) Handles cmdPDF出力.Click

        Dim strMsg As String = ""
        If 入力チェック(strMsg) = False Then
            メッセージ表示_警告(strMsg, "")
            Exit Sub
        End If
        ' The folder is remembered under section PDF, key PdfFolder, before generation starts.
        Dim blnret = gobjIni情報.出力("PDF", "PdfFolder", txtファイル出力先.Text)

        blnret = 名簿データPDF出力(txtファイル出力先.Text)

    End Sub
    ''' <summary>
    ''' Returns False at the first failed check, with the message, a warning background and focus on
    ''' the box. The colour is reset first so an earlier warning clears.
    ''' </summary>
    Private Function 入力チェック(ByRef strメッセージ As String) As Boolean

        入力チェック = False
        strメッセージ = ""

        With txtファイル出力先
            .BackColor = 正常背景色

            'ファイル出力先の未入力ﾁｪｯｸ
            If (.Text.Trim.Length = 0) Then
                .BackColor = 警告背景色
                strメッセージ = "PDFファイルを出力するフォルダを入力してください。"
                .Focus()
                Exit Function
            End If

            If My.Computer.FileSystem.DirectoryExists(.Text) = False Then
                .BackColor = 警告背景色
                strメッセージ = "入力されたフォルダは存在しません。"
                .Focus()
                Exit Function
            End If

        End With

        Return True

    End Function

    ''' <summary>
    ''' Returns True only when the PDF was created, even if logging the output record failed
    ''' afterwards; that case shows a warning instead.
    ''' </summary>
    Private Function 名簿データPDF出力(str出力先フォルダ As String) As Boolean

        Dim blnRet As Boolean = False
        Dim blnRegist As Boolean = False
        Dim strMsg As String = ""
        Dim strErr As String = ""

        Dim is名簿 As Boolean = Me.opt帳票_選挙人名簿.Checked
        Dim is通常選挙 As Boolean = Me.opt名簿区分_通常選挙.Checked
        ' SelectedValue is the district code, "00" for the whole city.
        Dim str行政区 As String = Me.cbo行政区.SelectedValue.ToString

        マウスポインタWait(True)

        Try
            Dim strSQL = SQL名簿データ検索(台帳DB名(1), str行政区, is通常選挙)

            Dim obj名簿データ As New C名簿データ(is通常選挙)

            If (obj名簿データ.データ検索(strSQL, "", False) = False) Then
                strMsg = メッセージ編集("名簿データの検索でエラーが発生しました。", obj名簿データ.エラー内容)
                メッセージ表示_エラー(strMsg, "")
                Exit Try
            End If

            '対象データのCHK
            If (obj名簿データ.HasRow() = False) Then
                メッセージ表示_情報("名簿データが未登録のため出力できません。", "")
                Exit Try
            End If

            blnRet = outputToPDF(obj名簿データ, is名簿, is通常選挙, str出力先フォルダ, strErr)
            If (blnRet = False) Then
                strMsg = メッセージ編集("", strErr)
                メッセージ表示_エラー(strMsg, "")
                Exit Try
            End If

            ' A failure here changes only the message, not the return value.
            blnRegist = 出力記録登録(画面名, enmProcess.ＰＤＦ出力, obj名簿データ, strErr)

            strMsg = "PDFファイルの出力が完了しました。"
            If (blnRegist = True) Then
                メッセージ表示_情報(strMsg, "")
            Else
                strMsg &= vbCrLf & vbCrLf & "出力記録の登録でエラーが発生しました。"
                strMsg &= vbCrLf & "(" & strErr & ")"
                メッセージ表示_警告(strMsg, "")
            End If

        Catch ex As Exception
            ' strMsg may already hold text from an earlier step, so the unexpected-error text is
            ' appended to it.
            strMsg &= vbCrLf & "予期せぬエラーが発生しました。"
            strMsg &= vbCrLf & "(" & ex.Message & ")"
            メッセージ表示_エラー(strMsg, "")
            Exit Try

        End Try

        マウスポインタWait(False)
        Return blnRet
    End Function
    ''' <summary>
    ''' strRaise names the current step, so an exception is reported as that step plus the exception
    ''' message.
    ''' </summary>
    Private Function outputToPDF(obj名簿データ As C名簿データ, is名簿 As Boolean, is通常選挙 As Boolean, str出力先フォルダ As String, ByRef strエラー内容 As String) As Boolean

        outputToPDF = False

        Dim strRaise As String = ""
        Dim strOld行政区 As String = String.Empty
        Dim intRyakuGyo As Integer
        Dim strOld大字 As String = String.Empty
        Dim blnNew大字 As Boolean
        Dim strKuId As String
        Dim txtCsvFile As String
        Dim intMaxRecord As Integer
        Dim intNowRecord As Integer
        Dim intPageNum As Integer

        Try
            strRaise = "初期設定"

            Dim obj帳票 As Cマスタ帳票
            Dim objPDF As CPDF_base
            If (is名簿 = True) Then
                objPDF = New CPDF_名簿(is通常選挙)
                obj帳票 = New Cマスタ帳票(Cマスタ帳票.enm帳票種別.名簿, is通常選挙)
                ' intMaxRecord is the number of blocks allowed in one CSV page file.
                intMaxRecord = PDF一覧表行数(帳票分類Old.選挙人名簿)
            Else
                objPDF = New CPDF_名簿抄本(is通常選挙)
                obj帳票 = New Cマスタ帳票(Cマスタ帳票.enm帳票種別.名簿抄本, is通常選挙)
                intMaxRecord = PDF帳票行数(帳票分類Old.名簿抄本)
            End If
            objPDF.名簿データ = obj名簿データ
            objPDF.PathIDirect2 = PathIDirect2Installed()
            objPDF.PathToCreatePdf = str出力先フォルダ

            txtCsvFile = ""

            Do Until obj名簿データ.EOF()

                ' The SQL sorts by d_ku first, so each district's rows are contiguous. A change of
                ' code closes the previous CSV and starts that district's files. On the first row
                ' CloseCsv runs before any CSV has been opened.
                If (strOld行政区 <> obj名簿データ.FieldValue(名簿データ.Enm項目.行政区コード)) Then

                    strKuId = obj名簿データ.FieldValue(名簿データ.Enm項目.行政区コード)

                    '行政区が変わるたびに、cngファイルを作成
                    strRaise = "CSVファイル(" & txtCsvFile & ")のClose"
                    objPDF.CloseCsv()

                    strOld行政区 = strKuId
                    objPDF.行政区コード = strKuId
                    objPDF.行政区名 = obj名簿データ.FieldValue(名簿データ.Enm項目.行政区名)

                    ' A district with no dictionary entry gets an empty seal path.
                    If (mdic公印Path.TryGetValue(strKuId, objPDF.公印Path) = False) Then
                        objPDF.公印Path = ""
                    End If

                    ' With a real limit, files are numbered from page 1. Integer.MaxValue means
                    ' the limit is never reached, so a single file uses page number 0.
                    If (intMaxRecord <> Integer.MaxValue) Then
                        intPageNum = 1
                    Else
                        intPageNum = 0
                    End If

                    ' The default indexed property of objPDF yields the CSV file name for the
                    ' district's Sub2 directory and the given page number.
                    txtCsvFile = objPDF(obj帳票.GetDirOutput(strKuId, Cマスタ帳票.DirKind.Sub2), intPageNum)

                    strRaise = "CSVファイル(" & System.IO.Path.Combine(objPDF.PathToCreateCsv, txtCsvFile) & ")へのデータ出力"
                    objPDF.OpenCsv(txtCsvFile, System.IO.Path.Combine(str出力先フォルダ, obj帳票.GetDirOutput(strKuId, Cマスタ帳票.DirKind.Root)))

                    ' Record and block counters restart for every district.
                    intNowRecord = 0
                    intRyakuGyo = 0
                End If


                'データの読み込み
                strRaise = "名簿データ読み込み"
                intNowRecord += 1

                blnNew大字 = False
                ' A block (header/footer) starts when the 大字 code changes or every 20 records
                ' within the same 大字. For example, records 1, 21 and 41 start blocks because 21
                ' Mod 20 = 1.
                If (strOld大字 <> obj名簿データ.FieldValue(名簿データ.Enm項目.大字コード)) Then
                    strOld大字 = obj名簿データ.FieldValue(名簿データ.Enm項目.大字コード)
                    blnNew大字 = True
                    intNowRecord = 1
                Else
                    If (intNowRecord Mod 20) = 1 Then
                        blnNew大字 = True
                    End If
                End If

                If (blnNew大字 = True) Then

                    ' intRyakuGyo counts blocks in the current file. With intMaxRecord = 3, blocks
                    ' 1 to 3 go to page 1, and the fourth block closes that file and opens page 2.
                    If (intRyakuGyo = intMaxRecord) Then
                        intPageNum += 1
                        strRaise = "CSVファイル(" & txtCsvFile & ")のClose"
                        objPDF.CloseCsv()
                        txtCsvFile = objPDF(obj帳票.GetDirOutput(strKuId, Cマスタ帳票.DirKind.Sub2), intPageNum)

                        strRaise = "CSVファイル(" & System.IO.Path.Combine(objPDF.PathToCreateCsv, txtCsvFile) & ")へのデータ出力"
                        objPDF.OpenCsv(txtCsvFile, System.IO.Path.Combine(str出力先フォルダ, obj帳票.GetDirOutput(strKuId, Cマスタ帳票.DirKind.Root)))

                        intNowRecord = 1
                        intRyakuGyo = 0
                    End If

                    intRyakuGyo += 1
                    objPDF.SetHeaderFooter(strOld大字)
                End If

                'データセット
                objPDF.SetDetail(0, False)

                ' Advancing here is what lets the loop reach EOF.
                obj名簿データ.MoveNext()

            Loop
            strRaise = "CSVファイル(" & txtCsvFile & ")のClose"
            objPDF.CloseCsv()

            strRaise = "PDFファイル(" & objPDF.PathToCreatePdf & ")の作成"
            ' Runs only after the last CSV is closed, so all pages are complete.
            objPDF.CreatePDF(False)

            outputToPDF = True

        Catch ex As Exception
            ' The result is the failed step followed by the exception message in full-width
            ' parentheses.
            strエラー内容 = strRaise
            strエラー内容 &= "（" & ex.Message & "）"

        End Try

    End Function

    Private Function SQL名簿データ検索(str台帳ＤＢ名 As String, str行政区コード As String, is通常選挙 As Boolean) As String

        Dim strSQL As String = ""

        strSQL &= "SELECT"

        strSQL &= " d.*"
        strSQL &= ",s.c_data as 性別名"
        strSQL &= ",z.c_data as 属性名"
        strSQL &= ",t.c_data as 続柄名"
        strSQL &= ",g.c_data as 行政区名"
        strSQL &= ",tou.c_data as 投票区名"
        strSQL &= ",c.c_data as 公称町名"
        strSQL &= ",c.c_sdata as 公称町カナ"
        strSQL &= ",j1.c_data as 転出異動事由名"
        strSQL &= ",j2.c_data as 選管異動事由１名"
        strSQL &= ",j3.c_data as 選管異動事由２名"
        strSQL &= ",j4.c_data as 住基異動事由名"
        strSQL &= ",j1.c_sb1 as 転出異動事由優先順"
        strSQL &= ",j2.c_sb1 as 選管異動事由１優先順"
        strSQL &= ",j3.c_sb1 as 選管異動事由２優先順"
        strSQL &= ",j4.c_sb1 as 住基異動事由優先順"
        strSQL &= ",k.h2 as 異動先自治体名"
        strSQL &= ",k.h7 as 異動先都道府県名"

        ' Ordinary elections read E_SENDAI; otherwise E_TOUDAI is used.
        Dim strTable As String = IIf(is通常選挙 = True, "E_SENDAI", "E_TOUDAI").ToString
        ' The ledger DB name is prefixed directly to the table name.
        strSQL &= " FROM " & str台帳ＤＢ名 & strTable & " AS d"

        strSQL &= " LEFT JOIN vSENCOM_性別 as s ON d.d_sex = s.c_key"
        strSQL &= " LEFT JOIN vSENCOM_選挙人属性 as z ON d.d_zok = z.c_key"
        strSQL &= " LEFT JOIN vSENCOM_続柄 as t ON d.d_zokugaracd = t.c_key"
        strSQL &= " LEFT JOIN vSENCOM_異動事由 as j1 ON d.d_outjiu = j1.c_key"
        strSQL &= " LEFT JOIN vSENCOM_異動事由 as j2 ON d.d_sjiu1 = j2.c_key"
        strSQL &= " LEFT JOIN vSENCOM_異動事由 as j3 ON d.d_sjiu2 = j3.c_key"
        strSQL &= " LEFT JOIN vSENCOM_異動事由 as j4 ON d.d_jjiu = j4.c_key"
        strSQL &= " LEFT JOIN vSENCOM_行政区 as g ON d.d_ku = g.c_key"
        strSQL &= " LEFT JOIN vSENCOM_町丁目 as c ON d.d_maticd = c.c_key"
        strSQL &= " LEFT JOIN vSENCOM_投票区 as tou ON d.d_tou = tou.c_key"
        ' Polling district codes are matched within their district via c_skey, so the same code in
        ' two districts does not duplicate rows.
        strSQL &= " AND d.d_ku = tou.c_skey"
        strSQL &= " LEFT JOIN KEN_add2 as k ON d.d_mjcd = k.h1"
        strSQL &= " WHERE d_tou <> ''"

        ' A specific district is quoted through m管理.SqlString, while "00" selects all districts.
        If (str行政区コード <> "00") Then
            strSQL &= " AND d_ku = " & m管理.SqlString(str行政区コード)
        Else
            strSQL &= " AND d_ku <> ''" 'この条件がないとカラでも取得する不具合がある

        End If

        ' outputToPDF depends on this order to group files by district and blocks by page and
        ' line.
        strSQL &= " ORDER BY d_ku, d_tou, d_pj, d_gyo"

        Return strSQL

    End Function

    ''' <summary>
    ''' Builds mdic公印Path from the district master, using 翻訳２ as the seal image path or else a
    ''' default mark&lt;key&gt;.jpg under the startup folder. Dictionary.Add throws on a repeated
    ''' key, so this must run only once per form.
    ''' </summary>
    Private Function getKouinPath() As Boolean

        Dim blnRet As Boolean = False

        Dim iz項目名 As New C項目名管理

        If (iz項目名.項目名検索("23", "", "", "", "", False, False) = False) Then
            メッセージ表示_エラー(メッセージ編集("項目名情報（行政区マスタ）の取得でエラーが発生しました。", iz項目名.エラー内容), "")
            Exit Function
        End If

        ' With zero items the loop is skipped and True is still returned.
        If (iz項目名.項目名件数 >= 0) Then

            Dim i As Integer
            Dim strPath As String
            For i = 0 To iz項目名.項目名件数 - 1

                strPath = iz項目名(i).翻訳２.Trim
                If (strPath = String.Empty) Then
                    strPath = System.IO.Path.Combine(Application.StartupPath, "iDirect2\作成\公印\mark" & iz項目名(i).キー１ & ".jpg")
                End If

                mdic公印Path.Add(iz項目名(i).キー１, strPath)
            Next
            blnRet = True
        End If

        Return blnRet

    End Function

End Class
