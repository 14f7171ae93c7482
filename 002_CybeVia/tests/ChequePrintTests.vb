Imports System.Reflection
Imports System.Linq
Imports GALRAZO
Imports Xunit

' A payment's cheque: the fields the cheque designer offers (PrintCategory's Cheque_Printing), each read as the cheque
' print FrmChequePrintPrev reads a Data Field label, for the voucher's first cheque.
Public Class ChequePrintTests
    <Fact>
    Public Sub Payment_ChequeFields_GivePayeeDateAndAmount()
        GALRAZO.Tests.TestCompany.Open()
        Dim z As Long
        MasterConfig.SetAccountMaster(New MasterConfig.udtMasterAcc With {.Name = "CPT Bank", .PrintName = "CPT Bank", .UnderGrp = GlobalConstant.C_MS.MasterName2Code("Bank Accounts", 1, z)})
        MasterConfig.SetAccountMaster(New MasterConfig.udtMasterAcc With {.Name = "CPT Party", .PrintName = "CPT Party", .ChequeName = "CPT Party Pvt Ltd", .UnderGrp = GlobalConstant.C_MS.MasterName2Code("Sundry Creditors", 1, z)})
        ' A payment of 12,500 from the bank to the party, as the payment voucher saves it.
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = 260, .VchDate = New Date(2024, 4, 5), .Vchno = "CPT1", .amount = 12500}
        Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 1, .Mastercode1 = GlobalConstant.C_MS.MasterName2Code("CPT Party", 2, z), .DebitAmt = 12500},
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 2, .Mastercode1 = GlobalConstant.C_MS.MasterName2Code("CPT Bank", 2, z), .CreditAmt = 12500}}
        Dim Code As Long = New AccountingVoucherUDT().SaveAccVoucher(Vch, 19, 0)
        Dim Fields As New Dictionary(Of String, String)
        Using F As New CybeVia.FrmChequePrintPrev
            Dim GetData As MethodInfo = GetType(CybeVia.FrmChequePrintPrev).GetMethod("GetDataFromSQLQuery", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim Rs As ADODB.Recordset = GALRAZO.Tests.TestCompany.Rows("Select FieldName From PrintCategory Where Title = 'Cheque_Printing'")
            While Not Rs.EOF
                Dim Name As String = Rs.Fields("FieldName").Value & ""
                Fields(Name) = CStr(GetData.Invoke(F, New Object() {Name, Code, 1L}))
                Rs.MoveNext()
            End While
        End Using
        Assert.Equal("CPT Party Pvt Ltd", Fields("CHEQUE_PRINT_NAME"))
        Assert.Equal("12,500.00", Fields("TOTAL_AMOUNT_TRIMMED"))
        Assert.Equal("Rupees Twelve Thousand Five Hundred|Only", Fields("AMOUNT_IN_WORDS_BASE_CUR_LINE1") & "|" & Fields("AMOUNT_IN_WORDS_BASE_CUR_LINE2"))
        Assert.Equal("05042024", String.Concat({"D1", "D2", "M1", "M2", "Y1", "Y2", "Y3", "Y4"}.Select(Function(k) Fields(k))))
    End Sub
End Class
