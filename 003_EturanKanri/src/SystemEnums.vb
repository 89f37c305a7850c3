Option Explicit On

' 各画面が gSystemMode(0:臨時福祉給付金 1:子育て世帯臨時特例給付金)や国籍区分などと比べる値。
' 画面ごとに別の名前で書かれているが、値は設定ファイルの SystemMode と DB の値に合わせる。

Public Enum SystemMode As Integer
    ''' <summary>
    ''' PROV and TEMPORARY_BENEFIT are both 0, so they compare equal. Converting 0 to a name may
    ''' give either one.
    ''' </summary>
    TEMPORARY_BENEFIT = 0
    PROV = 0
    CHILE_REARING_BENEFIT = 1
End Enum

Public Enum Syori_Mode As Integer
    Rinji = 0
    kosodate = 1
End Enum

''' <summary>児童手当は加算対象項目を持つ給付のモード(臨時)。</summary>
Public Enum SysMode As Integer
    ''' <summary>
    ''' Teigaku and 児童手当 are both 0 and interchangeable in comparisons.
    ''' </summary>
    Teigaku = 0
    児童手当 = 0
    Child = 1
End Enum

Public Enum EnmSystemMode As Integer
    臨時福祉給付金 = 0
    ''' <summary>
    ''' Temporary is another name for 0, equal to 臨時福祉給付金.
    ''' </summary>
    Temporary = 0
    子育て世帯臨時特例給付金 = 1
End Enum

Public Enum enuSystemMode As Integer
    smTeigakuKyufu = 0
    smShikakuKakunin = 1
End Enum

Public Enum SystemModeConstants As Integer
    PROC_APPL = 0
    PROC_CHILD = 1
End Enum

Public Enum enumSystemMode As Integer
    MODE_COMMON = 0
End Enum

Public Enum E_SYSTEM_KBN As Integer
    RINJI_SYSTEM = 0
End Enum

''' <summary>個人情報・定額給付情報の [国籍区分]</summary>
Public Enum NationalityNo As Integer
    Japan = 0
    Foreign = 1
End Enum

Public NotInheritable Class CDS
    ''' <summary>
    ''' Nested in a NotInheritable class, so callers write CDS.GiveMoneyType.
    ''' </summary>
    Public Enum GiveMoneyType As Integer
        定額給付金 = 0
        子育て給付金 = 1
    End Enum
End Class

Public NotInheritable Class Cシステム固定値
    Public Enum ESystemDesignateNumber As Integer
        E定額給付金 = 0
        E給付金 = 1
    End Enum
End Class
