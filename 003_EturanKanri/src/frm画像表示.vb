''' <summary>
''' 申請書画像の表示画面。渡されたパスとファイル名(パス & ファイル名)の画像を表示する。
''' 画像をクリックすると次のページ(複数ページの TIFF)、「実寸」で画面に合わせる表示と実寸表示を切り替える。
''' </summary>
Public Class frm画像表示

    ''' <summary>
    ''' The decoded image is kept for the form's whole life so that other pages can be selected from
    ''' it later, and it is released only when the form closes; the picture box is always given a
    ''' separate Bitmap copy.
    ''' </summary>
    Private mImage As Image = Nothing
    ''' <summary>
    ''' This stays 1 when loading fails or the file has one page, so page clicks do nothing. mPage
    ''' is zero-based, which is why the title shows mPage + 1.
    ''' </summary>
    Private mPageCount As Integer = 1
    Private mPage As Integer = 0

    Public Sub New(ByVal strFile As String, ByVal strPath As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' The path and file name are joined as they are, so strPath must already end with a
        ' separator.
        Dim strFullPath As String = strPath & strFile
        Me.lblH_Title.Text = strFullPath
        Try
            ' ファイルを開いたままにしないよう、読み込んだ内容から画像を作る
            mImage = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(strFullPath)))
            mPageCount = mImage.GetFrameCount(Imaging.FrameDimension.Page)
        Catch ex As Exception
            Me.ShowErrorMessageCommon("申請書の画像ファイルを開けません。" & vbCrLf & strFullPath & vbCrLf & ex.Message, Me.Text, MessageBoxIcon.Exclamation)
            mImage = Nothing
        End Try
        ' This shows page 0 at once. If loading failed, mImage is Nothing and showPage returns at
        ' once, leaving the picture box empty.
        Me.showPage()
    End Sub

    Private Sub showPage()
        If mImage Is Nothing Then Exit Sub
        If mPageCount > 1 Then
            ' SelectActiveFrame changes the current frame of the shared mImage. Copying it into a
            ' new Bitmap on the next step captures just that page.
            mImage.SelectActiveFrame(Imaging.FrameDimension.Page, mPage)
            Me.Text = "申請書画像　" & (mPage + 1).ToString & "/" & mPageCount.ToString
        End If
        Me.picImage.Image = New Bitmap(mImage)
    End Sub

    Private Sub picImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picImage.Click
        If mPageCount < 2 Then Exit Sub
        ' The page number wraps around: with 3 pages, clicks go 0 → 1 → 2 → 0.
        mPage = (mPage + 1) Mod mPageCount
        Me.showPage()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The button text always names the mode a click switches to: "全体" while actual size is
        ' shown, and "実寸" while the image is zoomed.
        If Me.picImage.SizeMode = PictureBoxSizeMode.Zoom Then
            Me.picImage.SizeMode = PictureBoxSizeMode.AutoSize
            Me.btnOK.Text = "全体"
        Else
            Me.picImage.SizeMode = PictureBoxSizeMode.Zoom
            ' AutoSize has resized the box to the image, so it is set back to the panel's client
            ' size; otherwise Zoom would fit the image to the old, image-sized box.
            Me.picImage.Size = New Size(Me.pnlImage.ClientSize.Width, Me.pnlImage.ClientSize.Height)
            Me.btnOK.Text = "実寸"
        End If
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mImage IsNot Nothing Then mImage.Dispose()
        mImage = Nothing
    End Sub

End Class
