' Declares the module-level field gobjErMsg, of type エラーメッセージ.
Partial Module mdlメイン

    Dim gobjErMsg As エラーメッセージ

End Module
