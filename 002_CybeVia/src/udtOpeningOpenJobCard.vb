' One OpenJobCardOpn row (an opening job card's header or process line), as FrmOpnJobCardOpening reads it.
Public Structure udtOpeningOpenJobCard
    Dim Dated As Date, NepaliDate As Object, NepaliFY As Object
    Dim VchType As Long, VchCode As Long, TranType As Long, Srno As Long, VchNo As String
    Dim MasterCode1 As Long, MasterCode2 As Long, MasterCode3 As Long, MasterCode4 As Long, MasterCode5 As Long
    Dim RecType As Long, AdjRectype As Long
    Dim MainQty As Double, AltQty As Double, SubQty As Double, MainUnit As Long, AltUnit As Long, SubUnit As Long
    Dim V1 As Double, V2 As Double, V3 As Double, V4 As Double, V5 As Double
    Dim T1 As String, T2 As String, T3 As String, T4 As String, T5 As String
    Dim B1 As Boolean, B2 As Boolean, B3 As Boolean, B4 As Boolean, B5 As Boolean
End Structure
