' The series' optional fields (No. Of Optional Fields), asked with the voucher's narration (frmVchOptFld, which keeps
' them in OFld_Vch), are kept with the voucher in its VchOtherInfo row (OP1-OP20) and come back when it is opened for modifying.
Partial Public Class frmInventryVch
    Dim OptFldLoaded As Boolean

    ' First activation: the optional fields start blank, or as the voucher opened for modifying keeps them.
    Private Sub OptFld_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        If OptFldLoaded Then Exit Sub
        OptFldLoaded = True
        ReDim OFld_Vch(20)
        If ModVchCode = 0 Then Exit Sub
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From VchOtherInfo Where vchcode = ?", 1, ModVchCode)
        For i As Integer = 0 To 19
            If Not Rs.EOF Then OFld_Vch(i) = Rs.Fields("OP" & (i + 1)).Value & ""
        Next
    End Sub

    ' After the save: the voucher's optional fields replace its earlier ones, and the next voucher's start blank.
    Private Sub SaveOptFld(ByVal VchCode As Long)
        If VchSer.OptFld = 0 Or OFld_Vch Is Nothing Then Exit Sub
        GlobalConstant.KP_Query("Delete From VchOtherInfo Where vchcode = ?", 1, VchCode)
        GlobalConstant.KP_Query("Insert Into VchOtherInfo (vchcode,OP1,OP2,OP3,OP4,OP5,OP6,OP7,OP8,OP9,OP10,OP11,OP12,OP13,OP14,OP15,OP16,OP17,OP18,OP19,OP20) Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", 1,
            New Object() {VchCode}.Concat(Enumerable.Range(0, 20).Select(Function(i) CObj(If(i > UBound(OFld_Vch), "", OFld_Vch(i) & "")))).ToArray())
        ReDim OFld_Vch(20)
    End Sub
End Class
