' Master types under the names frmItem uses for them.
Friend Module GlobalEnumCore
    Friend Enum ClsSrvType
        mtAccGRP = 1 ' account group
        mtDisCountStructure = 30 ' discount structure (frmDisMarkupStructure, "DiscountStruct")
        mtDisMarkupStructure = 31 ' markup structure (frmDisMarkupStructure, "MarkupStruct")
    End Enum
End Module
