' Copies voucher item reference values into a new VchItemRef row under a caller-supplied reference
' code, and handles a few work order form events. InsertInputRefrences reads column values from
' the current row of the caller's recordset RS, so RS must be positioned on a valid record, and it
' writes through the shared connection KP_Conn. The remaining handlers hide the lot number box
' when it loses focus and store the chosen work type's list position in vchData.Type.
Imports ADODB
Imports System.Management


Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one VchItemRef row per call. RefCode comes from TRefCode rather than from RS. Example:
    ''' with RS on a row whose VchCode is 12 and TRefCode 9, the new row gets VchCode 12 and RefCode
    ''' 9, and the other copied columns match RS.
    ''' </summary>
    Private Sub InsertInputRefrences(ByVal RS As ADODB.Recordset, ByVal TRefCode As Long)
        ' Any runtime error, such as a column name missing from either recordset or a failed
        ' Update, jumps straight to ErrPart. The sub then returns without raising, so the caller
        ' gets no sign that the row was not written.
        On Error GoTo ErrPart
        Dim RS2 As ADODB.Recordset
        RS2 = New ADODB.Recordset
        With RS2
            ' Top 1 limits the fetch to at most one existing row. The recordset is opened only to
            ' get an updatable keyset cursor on the table so that AddNew can append, which also
            ' works when the table is empty.
            .Open("Select  Top 1 * From VchItemRef", KP_Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            .AddNew()
            ' Values are copied as they are, so a Null in RS stays Null in the new row.
            .Fields("VchCode").Value = RS.Fields("VchCode").Value
            .Fields("RefCode").Value = TRefCode
            .Fields("RecType").Value = RS.Fields("RecType").Value
            .Fields("AdjRecType").Value = RS.Fields("AdjRecType").Value
            .Fields("ItemSrNo").Value = RS.Fields("ItemSrNo").Value
            .Fields("Method").Value = RS.Fields("Method").Value
            .Fields("VchNo").Value = RS.Fields("VchNo").Value
            .Fields("VchType").Value = RS.Fields("VchType").Value
            .Fields("PartyCode").Value = RS.Fields("PartyCode").Value
            .Fields("ItemCode").Value = RS.Fields("ItemCode").Value
            .Fields("MCCode").Value = RS.Fields("MCCode").Value
            .Fields("BinCode").Value = RS.Fields("BinCode").Value
            .Fields("BinCode").Value = RS.Fields("BinCode").Value
            .Fields("SrNo").Value = RS.Fields("SrNo").Value
            .Fields("Dated").Value = RS.Fields("Dated").Value
            .Fields("DueDate").Value = RS.Fields("DueDate").Value
            .Fields("RefNo").Value = RS.Fields("RefNo").Value
            .Fields("Para1").Value = RS.Fields("Para1").Value
            .Fields("Para2").Value = RS.Fields("Para2").Value
            .Fields("Para3").Value = RS.Fields("Para3").Value
            .Fields("Para4").Value = RS.Fields("Para4").Value
            .Fields("Para5").Value = RS.Fields("Para5").Value
            .Fields("MainQty").Value = RS.Fields("MainQty").Value
            .Fields("AltQty").Value = RS.Fields("AltQty").Value
            .Fields("SubQty").Value = RS.Fields("SubQty").Value
            .Fields("Amount").Value = RS.Fields("Amount").Value
            .Fields("MfgDate").Value = RS.Fields("MfgDate").Value
            .Fields("Narration").Value = RS.Fields("Narration").Value
            .Fields("OpenVch").Value = RS.Fields("OpenVch").Value
            .Fields("MinMainQty").Value = RS.Fields("MinMainQty").Value
            .Fields("MaxMainQty").Value = RS.Fields("MaxMainQty").Value
            .Fields("MinAltQty").Value = RS.Fields("MinAltQty").Value
            .Fields("MaxAltQty").Value = RS.Fields("MaxAltQty").Value
            .Fields("MinSubQty").Value = RS.Fields("MinSubQty").Value
            .Fields("MinMainQty").Value = RS.Fields("MinMainQty").Value
            .Fields("MaxMainQty").Value = RS.Fields("MaxMainQty").Value
            .Fields("MinAltQty").Value = RS.Fields("MinAltQty").Value
            .Fields("MaxAltQty").Value = RS.Fields("MaxAltQty").Value
            .Fields("MinSubQty").Value = RS.Fields("MinSubQty").Value
            .Fields("MaxSubQty").Value = RS.Fields("MaxSubQty").Value
            .Fields("OpenPartyType").Value = RS.Fields("OpenPartyType").Value
            .Fields("OpenPartyAppOn").Value = RS.Fields("OpenPartyAppOn").Value
            .Fields("OpenPartyGrp").Value = RS.Fields("OpenPartyGrp").Value
            .Fields("OpenItemType").Value = RS.Fields("OpenItemType").Value
            .Fields("OpenItemAppOn").Value = RS.Fields("OpenItemAppOn").Value
            .Fields("OpenItemGrp").Value = RS.Fields("OpenItemGrp").Value
            .Fields("MinMainPrice").Value = RS.Fields("MinMainPrice").Value
            .Fields("MaxMainPrice").Value = RS.Fields("MaxMainPrice").Value
            .Fields("MinAltPrice").Value = RS.Fields("MinAltPrice").Value
            .Fields("MaxAltPrice").Value = RS.Fields("MaxAltPrice").Value
            .Fields("MinSubPrice").Value = RS.Fields("MinSubPrice").Value
            .Fields("MaxSubPrice").Value = RS.Fields("MaxSubPrice").Value
            .Fields("OpnDated").Value = RS.Fields("OpnDated").Value
            .Fields("ParaItemSrno").Value = RS.Fields("ParaItemSrno").Value
            .Fields("MarkupPrice").Value = RS.Fields("MarkupPrice").Value
            .Fields("QtyType").Value = RS.Fields("QtyType").Value
            .Fields("AppliedOn").Value = RS.Fields("AppliedOn").Value
            .Fields("PercentValue").Value = RS.Fields("PercentValue").Value
            .Fields("V1").Value = RS.Fields("V1").Value
            .Fields("V2").Value = RS.Fields("V2").Value
            .Fields("V3").Value = RS.Fields("V3").Value
            .Fields("V4").Value = RS.Fields("V4").Value
            .Fields("V5").Value = RS.Fields("V5").Value
            .Fields("V6").Value = RS.Fields("V6").Value
            .Fields("T1").Value = RS.Fields("T1").Value
            .Fields("T2").Value = RS.Fields("T2").Value
            ' Apart from RefCode, T3 is the only column not taken from RS. It is always set to the
            ' string "1".
            .Fields("T3").Value = "1"
            .Fields("T4").Value = RS.Fields("T4").Value
            .Fields("T5").Value = RS.Fields("T5").Value
            ' Update writes the buffered new row to the database; until then AddNew holds it only
            ' in the recordset. Close then releases the cursor.
            .Update()
            .Close()
        End With
' Normal completion also falls through to this label, which does nothing further.
ErrPart:
    End Sub

    ''' <summary>
    ''' The lot number box is hidden as soon as focus leaves its text part.
    ''' </summary>
    Private Sub txtLotNo_Text_LostFocus(sender As Object, e As EventArgs) Handles txtLotNo.Text_LostFocus
        txtLotNo.Visible = False
    End Sub

    Private Sub txtMode_Load(sender As Object, e As EventArgs) Handles txtMode.Load

    End Sub

    Private Sub txtWType_Load(sender As Object, e As EventArgs) Handles txtWType.Load

    End Sub

    ''' <summary>
    ''' The chosen type's list position is the voucher type that LoadModify_InvData selects back.
    ''' </summary>
    Private Sub txtWType_Text_Validate(sender As Object, e As EventArgs) Handles txtWType.Text_Validate
        ' The position is stored as it is, so reordering the list's items changes which voucher
        ' type gets saved.
        vchData.Type = txtWType.ListBox1.SelectedIndex
    End Sub
End Class
