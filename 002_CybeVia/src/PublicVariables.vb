' Integer codes 0 through 8 for instrument kinds, from Inst_NA at zero to Inst_Other at eight.
' Each code is distinct, so callers can store and compare them as plain integers.
Imports Microsoft.VisualBasic.PowerPacks.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Module PublicVariables
    Public Const Inst_NA As Integer = 0
    Public Const Inst_Rtgs As Integer = 1
    Public Const Inst_Neft As Integer = 2
    Public Const Inst_Chq As Integer = 3
    Public Const Inst_PO As Integer = 4
    Public Const Inst_DD As Integer = 5
    Public Const Inst_ECS As Integer = 6
    Public Const Inst_A2A As Integer = 7
    Public Const Inst_Other As Integer = 8
End Module
