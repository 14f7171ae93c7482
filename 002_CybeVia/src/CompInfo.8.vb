' Flags the voucher form sets around its message dialogs and sale-type validation.
Partial Module CompInfo
    ' Set before a Yes/No or OK message is shown: False leaves the dialog's default button at No/OK.
    Public YesNoDefault As Boolean
    ' True makes the sale-type validation run its checks; otherwise the validation is skipped.
    Public EnterKey_PerfomValidation As Boolean
End Module
