Public Module MessageBoxHost

    ' MessageBoxHelper.n_UnloadCnf の戻り値
    Public Enum eMsgDlg
        eYes = -1           '保存して終了
        eCancel = 0         '取消（終了しない）
        eNo = 1             '破棄して終了
    End Enum

End Module
