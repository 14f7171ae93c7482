' Voucher user-right blocks, the job ID check and the side-panel values the inventory voucher forms share.
Partial Module GlobalVariables
    ' The root number frmUsers gives each voucher type's block of rights (document type, root), as its tree numbers them.
    Private ReadOnly VchRightRoot As Integer(,) = {{GlobalConstant.SALE_QUOTATION, 1002}, {GlobalConstant.SALE_ORDER, 1068}, {GlobalConstant.MATERIAL_ISSUE, 1222}, {GlobalConstant.SALE, 1079}, {GlobalConstant.SALE_RETURN, 1101}, {GlobalConstant.PURCHASE_QUOTATION, 1024}, {GlobalConstant.PURCHASE_ORDER, 1035}, {GlobalConstant.GATE_PASS_IN, 1178}, {GlobalConstant.GATE_PASS_OUT, 1233}, {GlobalConstant.MATERIAL_RECEIPT, 1189}, {GlobalConstant.PURCHASE, 1046}, {GlobalConstant.PURCHASE_RETURN, 1057}, {GlobalConstant.RECEIPT, 1112}, {GlobalConstant.PAYMENT, 1123}, {GlobalConstant.JOURNAL, 1134}, {GlobalConstant.CONTRA, 1145}, {GlobalConstant.DR_NOTE, 1156}, {GlobalConstant.CR_NOTE, 1167}, {GlobalConstant.STOCK_TRANSFER, 1255}, {GlobalConstant.STOCK_JOURNAL, 1299}, {GlobalConstant.PRODUCTION, 1288}, {GlobalConstant.UNASSEMBLE, 1310}, {GlobalConstant.INDENT, 1244}, {GlobalConstant.WORK_ORDER, 1277}, {GlobalConstant.PACKING_LIST, 1090}, {GlobalConstant.PSTK_VERIFICATION, 1266}}

    ' True when the logged-in user lacks the action at Offset of the voucher type's block (root+1 Add, +2 Modify,
    ' +3 List, +4 Delete, +5 View, +6 Cancel), read from the user's C1 as frmUsers writes it ("M" N "T" = granted).
    ' A voucher type frmUsers does not number is not blocked.
    Private Function UserVchRightBlock(ByVal VchType As Long, ByVal Offset As Integer) As Boolean
        Dim N As Integer = 0
        For i As Integer = 0 To VchRightRoot.GetUpperBound(0)
            If VchRightRoot(i, 0) = VchType Then N = VchRightRoot(i, 1) + Offset
        Next
        If N = 0 Then Return False
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("SELECT C1 FROM UserControl WHERE [Name] = ?", 0, CurrentUser)
        If rs.EOF Then Return True
        Dim Piece() As String = Split(CStr(rs.Fields("C1").Value & ""), ChrW(&HC6))
        Return Not (N < Piece.Length AndAlso Piece(N) = "M" & N & "T")
    End Function

    Public Function UserVchDeleteBlock(ByVal VchType As Long) As Boolean
        Return UserVchRightBlock(VchType, 4)
    End Function

    Public Function UserVchCancelBlock(ByVal VchType As Long) As Boolean
        Return UserVchRightBlock(VchType, 6)
    End Function

    ' True when JobID is already the job ID of another saved voucher of the same type (its VchJobDetails rows);
    ' ErrMsg then names that voucher. Only a job ID the voucher gives itself (type "Direct") is checked: one taken
    ' over against another voucher repeats that voucher's on purpose.
    Public Function CheckVchItem_JobIDDuplicate(ByRef ErrMsg As String, ByVal Party As Long, ByVal VchCode As Long, ByVal VchType As Long, ByVal JobID As String, Optional ByVal ItemSrNo As Long = 0, Optional ByVal JobType As String = "") As Boolean
        If Trim(JobID) = "" Or (JobType <> "" And JobType <> "Direct") Then Return False
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("SELECT VchNo FROM VchJobDetails WHERE JobID = ? AND vchtype = ? AND vchcode <> ?", 1, Trim(JobID), VchType, VchCode)
        If rs.EOF Then Return False
        ErrMsg = "Job ID " & Trim(JobID) & " is already used in Voucher No. " & rs.Fields("VchNo").Value & ""
        Return True
    End Function

    Public C_MissInfo As New MissInfo

    ' The values of the voucher forms' side panels (seriessideways: 0 previous bill, 1 party, 2 item), each by its
    ' particular (a print field name). The previous bill is the last other voucher of the series up to the date.
    Public Class MissInfo
        Public Function LoadMissInfo(ByVal Particular As String, ByVal Party As Long, ByVal ItemCode As Long, ByVal MatCent As Long, ByVal VchCode As Long, ByVal SeriesCode As Long, ByVal VchDate As Date, ByVal BCN As String) As String
            Select Case Particular
                Case "Voucher_Code", "Voucher_Number", "Voucher_Date", "Amount_Grand_Total"
                    Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("SELECT TOP 1 vchcode, VchNo, dated, amount FROM Tran1 WHERE seriescode = ? AND vchcode <> ? AND dated <= ? ORDER BY dated DESC, vchcode DESC", 1, SeriesCode, VchCode, VchDate)
                    If rs.EOF Then Return ""
                    Select Case Particular
                        Case "Voucher_Code" : Return rs.Fields("vchcode").Value & ""
                        Case "Voucher_Number" : Return rs.Fields("VchNo").Value & ""
                        Case "Voucher_Date" : Return Format(CDate(rs.Fields("dated").Value), "dd-MM-yyyy")
                        Case Else : Return KPCurrencyFormat(Val(rs.Fields("amount").Value & ""), 2)
                    End Select
                Case "Party_Balance"
                    If Party = 0 Then Return ""
                    Return PrintFuntions.PartyBalance(Party, VchDate, VchCode)
                Case "Party_Name", "Party_Print_Name", "Party_Alias", "Party_GSTNo", "Party_Mobile_Number", "Party_Tel_Number", "Party_Email", "Party_IT_PAN", "Party_Contact_Person", "Party_Transport", "Party_PIN_Code", "Party_Credit_Limit"
                    If Party = 0 Then Return ""
                    Dim Col As String = Split("Name PrintName Alias T10 T18 T14 T8 T12 T6 T16 T71 V24")(Array.IndexOf(Split("Party_Name Party_Print_Name Party_Alias Party_GSTNo Party_Mobile_Number Party_Tel_Number Party_Email Party_IT_PAN Party_Contact_Person Party_Transport Party_PIN_Code Party_Credit_Limit"), Particular))
                    Return MasterField(Party, Col)
                Case "Item_Name", "Item_Print_Name", "Item_Alias"
                    If ItemCode = 0 Then Return ""
                    Return MasterField(ItemCode, Split("Name PrintName Alias")(Array.IndexOf(Split("Item_Name Item_Print_Name Item_Alias"), Particular)))
                Case "Item_Stock", "Stock_Balance"
                    If ItemCode = 0 Then Return ""
                    Return C_MS.GetStk_Balance(ItemCode, MatCent, VchDate, VchCode).StkBalanceString
            End Select
            Return ""
        End Function

        ' A column of a Master1 row (Col is one of the fixed names above, never user text).
        Private Function MasterField(ByVal Code As Long, ByVal Col As String) As String
            Dim rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("SELECT [" & Col & "] AS F FROM Master1 WHERE code = " & Code, 1)
            If rs.EOF Then Return ""
            If Col = "V24" Then Return KPCurrencyFormat(Val(rs.Fields("F").Value & ""), 2)
            Return rs.Fields("F").Value & ""
        End Function
    End Class
End Module
