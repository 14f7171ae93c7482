Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ' F6: the "Change Inventry Voucher Type" dialog for this voucher's type.
    Private Sub ChangeVch_Setting()
        frmChangeVch.MasterVchType = InventryVchtype
        frmChangeVch.lblTitleText = KpBackScreen1.lblTitle.Text
        frmChangeVch.ShowDialog(Me)
        frmChangeVch.Dispose()
    End Sub

    ' Keeps the serial numbers of one voucher line (VchItemSN = row + 1; rows from 1000 are the consumed grid's)
    ' in step with the line: its item, location, default bin, voucher and date.
    Private Sub InsertSerialSaleGrid(ByVal GridRowIndex As Integer)
        Dim Line As InventryVoucherUDT.TranInvBodyDetails
        If GridRowIndex >= 1000 Then
            If GridRowIndex - 1000 > UBound(vchData.GridInfoConsumed) Then Exit Sub
            Line = vchData.GridInfoConsumed(GridRowIndex - 1000)
        Else
            If GridRowIndex < 0 Or GridRowIndex > UBound(vchData.GridInfo) Then Exit Sub
            Line = vchData.GridInfo(GridRowIndex)
        End If
        If Line.ItemCode = 0 Then Exit Sub
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = GlobalConntion.KP_ActiveConn(GlobalConntion.KP_Tmp_Conn)
        cmd.CommandText = "UPDATE VchItemSerialNumer SET vchcode = ?, vchtype = ?, Dated = ?, ItemCode = ?, MCCode = ?, bincode = ? WHERE FormID = ? AND VchItemSN = ?"
        For Each P As Object() In New Object()() {New Object() {ADODB.DataTypeEnum.adInteger, ModVchCode}, New Object() {ADODB.DataTypeEnum.adInteger, InventryVchtype}, New Object() {ADODB.DataTypeEnum.adDate, vchData.VchDate}, New Object() {ADODB.DataTypeEnum.adInteger, Line.ItemCode}, New Object() {ADODB.DataTypeEnum.adInteger, Line.MatCentCode}, New Object() {ADODB.DataTypeEnum.adInteger, C_MS.MasterMC2BinDefCode(Line.MatCentCode)}, New Object() {ADODB.DataTypeEnum.adVarWChar, FormID}, New Object() {ADODB.DataTypeEnum.adDouble, GridRowIndex + 1}}
            cmd.Parameters.Append(cmd.CreateParameter("", P(0), ADODB.ParameterDirectionEnum.adParamInput, 255, P(1)))
        Next
        cmd.Execute()
    End Sub
End Class
