' Master types under the names frmItem uses for them.
Friend Module GlobalEnumCore
    Friend Enum ClsSrvType
        mtAccGRP = ConstMasters.AccountGroup ' account group
        mtDisCountStructure = ConstMasters.Discount ' discount structure (frmDisMarkupStructure, "DiscountStruct")
        mtDisMarkupStructure = ConstMasters.Markup ' markup structure (frmDisMarkupStructure, "MarkupStruct")
    End Enum
End Module
