' Base for report writers that emit CSV rows for an Excel design file. setFileName chooses the
' design workbook and the report name. Subclasses override SetHeaderFooter and SetDetail to write
' rows from 名簿データ. The default property builds timestamped CSV names. A CIdo created with the same
' election-type flag is shared with subclasses for move-out lookups.
Imports iClassLibrary.icom_Win

Partial Friend Class CPDF_base
    Inherits IDirect2

    Friend 行政区コード As String
    Friend 行政区名 As String
    Friend 帳票名 As String = String.Empty

    Friend 公印Path As String

    Protected Const m帳票名置き換え_選挙人_投票人 As String = "@"

    Protected mIdo As CIdo
    Public Sub New(ByVal is通常選挙 As Boolean)
        '異動クラス
        Me.mIdo = New CIdo(is通常選挙)

    End Sub

    '------------------
    '設計、ファイル名設定
    '------------------
    Protected Sub setFileName(ByVal is通常選挙 As Boolean, pDesignFileName As String, pPdfFileNameFixed As String)


        ' Example: "設計_FKU_定時" with a non-regular election gives "設計_FKU_定時T.xlsx", and "@名簿"
        ' becomes "投票人名簿"; str年齢欄WorK stays empty, so it adds nothing.
        FileDesign = pDesignFileName


        Dim str選挙人WorK As String = ""
        Dim str年齢欄WorK As String = ""
        If is通常選挙 Then
            str選挙人WorK &= "選挙人"
        Else
            str選挙人WorK &= "投票人"
            FileDesign &= "T" '2018.11.15
        End If

        帳票名 = pPdfFileNameFixed.Replace(m帳票名置き換え_選挙人_投票人, str選挙人WorK) & str年齢欄WorK

        FileDesign &= ".xlsx"
    End Sub

    Private w名簿データ As C名簿データ

    Friend Property 名簿データ() As C名簿データ
        Get
            Return w名簿データ
        End Get
        Set(value As C名簿データ)
            w名簿データ = value
        End Set
    End Property

#Region "----- 帳票ヘッダー、フッター -----"

    Friend Overridable Sub SetHeaderFooter(pPageNo As String)

    End Sub

#End Region

#Region "----- pDetail -----"
    Friend Overridable Sub SetDetail(Optional pRow As Integer = 0, Optional pIs空白表示 As Boolean = False)

    End Sub

#End Region


    ''' <summary>
    ''' A sequence number of 3 adds "_003" and 0 omits the segment; the timestamp has one-second
    ''' resolution, so two calls with the same arguments in the same second produce the same name.
    ''' </summary>
    Default Friend ReadOnly Property 取得Cvs名(pID As String, Optional pFileSeqNo As Integer = 0) As String
        Get
            Dim str連番ファイル編 As String = ""
            If pFileSeqNo <> 0 Then
                str連番ファイル編 = pFileSeqNo.ToString("_000")
            End If
            取得Cvs名 = pID & "_" & 帳票名 & "_" & Me.行政区名 & str連番ファイル編 & Now.ToString("_yyyyMMddHHmmss") & ".csv"
        End Get
    End Property

End Class
