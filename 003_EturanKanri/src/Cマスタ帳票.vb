''' <summary>
''' Maps ward codes "01" to "07" to output folders for one report type and election type. The
''' constructor fills the dictionary once. GetDirOutput looks a ward up and returns either the
''' combined root\sub1\sub2 path or only the sub2 folder name. An unknown ward code returns "".
''' </summary>
Public Class Cマスタ帳票
    Private Structure st帳票M
        Public kuCD As String '町区レコードの区コード
        Public dirRoot As String
        Public dirSub1 As String
        Public dirsub2 As String
        Public ReadOnly Property DirOutput() As String
            Get
                ' Example: TOM, SNK_SNK_OUT and PSNK_SNK0001 combine to
                ' TOM\SNK_SNK_OUT\PSNK_SNK0001 using the platform separator.
                Return System.IO.Path.Combine(System.IO.Path.Combine(Me.dirRoot, Me.dirSub1), Me.dirsub2)
            End Get
        End Property

    End Structure
    Private mdic帳票M As Dictionary(Of String, st帳票M)
    Public Sub New(p帳票種別 As enm帳票種別, pIs通常選挙 As Boolean)
        setMasterData(p帳票種別, pIs通常選挙)
    End Sub

    Private Sub setMasterData(p帳票種別 As enm帳票種別, pIs通常選挙 As Boolean)

        mdic帳票M = New Dictionary(Of String, st帳票M)
        Dim int連番 As Integer
        ' st帳票M is a structure, so each Add stores a copy and reusing r does not make the entries
        ' share fields.
        Dim r As New st帳票M
        r.kuCD = ""
        For index As Integer = 1 To 7
            r.kuCD = index.ToString("00")
            r.dirRoot = "TOM"


            Select Case p帳票種別

                Case enm帳票種別.名簿
                    r.dirRoot = "TOM"
                    r.dirSub1 = "SNK_SNK_OUT"
                    If pIs通常選挙 Then
                        ' Folder numbers: roll regular 1–7, otherwise 15–21; extract regular 8–14,
                        ' otherwise 22–28. Example: ward 3 non-regular extract gives 3-1+22=24,
                        ' i.e. PSNK_SNK0024.
                        int連番 = index - 1 + 1
                    Else
                        int連番 = index - 1 + 15
                    End If
                    r.dirsub2 = "PSNK_SNK" & int連番.ToString("0000")

                Case enm帳票種別.名簿抄本
                    r.dirRoot = "TOM"
                    r.dirSub1 = "SNK_SNK_OUT"
                    If pIs通常選挙 Then
                        int連番 = index - 1 + 8
                    Else
                        int連番 = index - 1 + 22
                    End If
                    r.dirsub2 = "PSNK_SNK" & int連番.ToString("0000")

                Case enm帳票種別.閲覧用

                    Dim str区 As String = ""
                    ' For the inspection copy each ward gets its own three-letter code, and both
                    ' election types use number 1; e.g. ward "02" gives
                    ' TOM\SNK_HKT_OUT\PSNK_HKT0001.
                    Select Case (index - 1)
                        Case 0
                            str区 = "HGS"
                        Case 1
                            str区 = "HKT"
                        Case 2
                            str区 = "CHO"
                        Case 3
                            str区 = "MNM"
                        Case 4
                            str区 = "JON"
                        Case 5
                            str区 = "SWR"
                        Case 6
                            str区 = "NSI"
                    End Select

                    r.dirSub1 = "SNK_" & str区 & "_OUT"
                    If pIs通常選挙 Then
                        '通常
                        int連番 = 1
                    Else
                        int連番 = 1
                    End If
                    r.dirsub2 = "PSNK_" & str区 & int連番.ToString("0000")

            End Select

            mdic帳票M.Add(index.ToString("00"), r)

        Next index
    End Sub

    ''' <summary>
    ''' pKu must match the two-digit keys; "1" finds nothing and returns "".
    ''' </summary>
    Public Function GetDirOutput(pKu As String, Optional pDirKind As DirKind = DirKind.Root) As String
        Dim r As New st帳票M
        GetDirOutput = ""
        If mdic帳票M.TryGetValue(pKu, r) Then
            Select Case pDirKind
                Case DirKind.Sub2
                    GetDirOutput = r.dirsub2
                Case Else
                    GetDirOutput = r.DirOutput
            End Select

        End If


    End Function

    Public Enum DirKind
        Root = 0
        Sub2 = 2
    End Enum
    Public Enum enm帳票種別
        名簿 = 1
        名簿抄本 = 2
        閲覧用 = 3
    End Enum
End Class
