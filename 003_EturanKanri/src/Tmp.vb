''' <summary>
''' Declares two code enums: ChangeCodeKind00 holds values 11 to 52 and ChangeCodeKind01 values 21
''' to 61, each with NONE as 0.
''' </summary>
Module Tmp

    Enum ChangeCodeKind00
        NONE = 0
        国外転出 = 11
        県外転出 = 12
        県内転出 = 13
        転出取消 = 14

        死亡 = 41
        国籍喪失 = 42
        失踪宣告 = 43

        職権消除 = 51
        職権回復 = 52
    End Enum

    Enum ChangeCodeKind01
        NONE = 0
        十一条 = 21
        誤載 = 31
        新住所地 = 32
        四ヶ月抹消 = 33
        補正登録 = 34

        在外移転 = 61
    End Enum
End Module
