Imports System.Reflection
Imports System.Linq
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' A payment's cheque: the fields the cheque designer offers (PrintCategory's Cheque_Printing), each read as the cheque
' print FrmChequePrintPrev reads a Data Field label, for the voucher's first cheque.
Public Class ChequePrintTests
    <Fact>
    Public Sub Payment_ChequeFields_GivePayeeDateAndAmount()
        GALRAZO.Tests.TestCompany.Open()
        Dim SubType As Long
        MasterConfig.SetAccountMaster(New MasterConfig.udtMasterAcc With {.Name = "CPT Bank", .PrintName = "CPT Bank", .UnderGrp = GlobalConstant.C_MS.MasterName2Code("Bank Accounts", 1, SubType)})
        MasterConfig.SetAccountMaster(New MasterConfig.udtMasterAcc With {.Name = "CPT Party", .PrintName = "CPT Party", .ChequeName = "CPT Party Pvt Ltd", .UnderGrp = GlobalConstant.C_MS.MasterName2Code("Sundry Creditors", 1, SubType)})
        ' A payment of 12,500 from the bank to the party, as the payment voucher saves it.
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = 260, .VchDate = New Date(2024, 4, 5), .Vchno = "CPT1", .amount = 12500}
        Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 1, .Mastercode1 = GlobalConstant.C_MS.MasterName2Code("CPT Party", 2, SubType), .DebitAmt = 12500},
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 2, .Mastercode1 = GlobalConstant.C_MS.MasterName2Code("CPT Bank", 2, SubType), .CreditAmt = 12500}}
        Dim Code As Long = New AccountingVoucherUDT().SaveAccVoucher(Vch, 19, 0)
        Dim Fields As New Dictionary(Of String, String)
        Using F As New CybeVia.FrmChequePrintPrev
            Dim GetData As MethodInfo = GetType(CybeVia.FrmChequePrintPrev).GetMethod("GetDataFromSQLQuery", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim Rs As ADODB.Recordset = GALRAZO.Tests.TestCompany.Rows("Select FieldName From PrintCategory Where Title = 'Cheque_Printing'")
            While Not Rs.EOF
                Dim Name As String = Rs.Fields("FieldName").Value & ""
                Fields(Name) = CStr(GetData.Invoke(F, New Object() {Name, Code, 1L, Nothing, Nothing}))
                Rs.MoveNext()
            End While
        End Using
        Assert.Equal("CPT Party Pvt Ltd", Fields("CHEQUE_PRINT_NAME"))
        Assert.Equal("12,500.00", Fields("TOTAL_AMOUNT_TRIMMED"))
        Assert.Equal("Rupees Twelve Thousand Five Hundred|Only", Fields("AMOUNT_IN_WORDS_BASE_CUR_LINE1") & "|" & Fields("AMOUNT_IN_WORDS_BASE_CUR_LINE2"))
        Assert.Equal("05042024", String.Concat({"D1", "D2", "M1", "M2", "Y1", "Y2", "Y3", "Y4"}.Select(Function(k) Fields(k))))
    End Sub

    ' A payment from one bank to two parties: the cheque printer lists a cheque each; the second, renamed and printed
    ' alone, gives the payee and amount its row lists to the fields the print reads for it.
    <Fact>
    Public Sub ChequePrinter_SecondListedCheque_PrintsItsListedPayeeAndAmount()
        GALRAZO.Tests.TestCompany.Open()
        Dim SubType As Long
        MasterConfig.SetAccountMaster(New MasterConfig.udtMasterAcc With {.Name = "CPT2 Bank", .UnderGrp = GlobalConstant.C_MS.MasterName2Code("Bank Accounts", 1, SubType)})
        For Each Party As String In {"CPT2 Ravi", "CPT2 Meena"}
            MasterConfig.SetAccountMaster(New MasterConfig.udtMasterAcc With {.Name = Party, .UnderGrp = GlobalConstant.C_MS.MasterName2Code("Sundry Creditors", 1, SubType)})
        Next
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails With {.SeriesCode = 260, .VchDate = New Date(2024, 4, 6), .Vchno = "CPT2", .amount = 3345}
        Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 1, .Mastercode1 = GlobalConstant.C_MS.MasterName2Code("CPT2 Ravi", 2, SubType), .DebitAmt = 1000},
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 1, .Mastercode1 = GlobalConstant.C_MS.MasterName2Code("CPT2 Meena", 2, SubType), .DebitAmt = 2345},
            New AccountingVoucherUDT.TranAccBodyDetails With {.DC_Nature = 2, .Mastercode1 = GlobalConstant.C_MS.MasterName2Code("CPT2 Bank", 2, SubType), .CreditAmt = 3345}}
        Dim Code As Long = New AccountingVoucherUDT().SaveAccVoucher(Vch, 19, 0)
        Using P As New CybeVia.FrmChequePrinter With {.VchCode = Code}
            P.Show()
            ' As the rename (double-click) leaves the row; only the second cheque is checked, and Ok queues it (its preview closed at once).
            P.ListView1.Items(1).SubItems(1).Text = "Meena Devi Proprietor"
            P.ListView1.Items(1).Checked = True
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.Close())
                T.Start()
                P.Button2.PerformClick()
            End Using
        End Using
        Dim Q As CybeVia.GlobalVariables.udtBarCodeToPrintInfo = CybeVia.udtBarCodeToPrint(1)
        Dim GetData As MethodInfo = GetType(CybeVia.FrmChequePrintPrev).GetMethod("GetDataFromSQLQuery", BindingFlags.NonPublic Or BindingFlags.Instance)
        Using F As New CybeVia.FrmChequePrintPrev
            Assert.Equal("Meena Devi Proprietor 2,345.00", GetData.Invoke(F, {"CHEQUE_PRINT_NAME", Q.MasterCode, Q.ItemRow, Q.ItemName, Q.Amount}) & " " & GetData.Invoke(F, {"TOTAL_AMOUNT_TRIMMED", Q.MasterCode, Q.ItemRow, Q.ItemName, Q.Amount}))
        End Using
    End Sub

    ' Cheque Print Setting > Configure: the height box cleared and left with Enter is checked against the limits and
    ' answered with the form's own message, instead of failing on the empty text.
    <Fact>
    Public Sub ChequeConfigure_HeightLeftEmpty_ShowsItsMessage()
        GALRAZO.Tests.TestCompany.Open()
        Dim Msg As String = ""
        Using F As New CybeVia.FrmChequeConfigure
            F.Show()
            F.KpTextBox6.TextControl = ""
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                           If TypeOf Open Is CybeVia.FrmError Then Msg = CType(Open, CybeVia.FrmError).lblMessage.Text
                                           Open.Close()
                                       Next
                                   End Sub
                T.Start()
                GetType(CybeVia.FrmChequeConfigure).GetMethod("KpTextBox6_Text_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F.KpTextBox6, New KeyEventArgs(Keys.Enter)})
            End Using
        End Using
        Assert.Equal("Cheque height can not be less than 2.5 inches ", Msg)
    End Sub

    ' Two cheques, one a page: after the preview has drawn both pages, the print its Print button starts (a second job on the
    ' same document) draws both again, from the first cheque, not only the last.
    <Fact>
    Public Sub ChequePreview_PrintAfterPagesDrawn_StartsAtTheFirstCheque()
        GALRAZO.Tests.TestCompany.Open()
        GALRAZO.Tests.TestCompany.Exec("Delete From Master1 Where Name = 'CPT3 Cheque'")
        Dim FCode As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Max(Code) As M From Master1").Fields("M").Value) + 1
        GlobalConstant.KP_Query("Insert Into Master1 (Code, MasterType, Name, Alias, PrintName) Values (?, ?, ?, ?, ?)", 1, FCode, 1106, "CPT3 Cheque", "CPT3 Cheque", "CPT3 Cheque")
        ' One plain text a cheque: Pay, 10 pixels in, in Arial 10 Regular.
        Dim Text As String = "<#Row$>" & String.Join("<#Col$>", {"", "1", "Plain Text", "", "Pay", "", "", "10", "10", "20", "100", "Left", "Arial", "N", "N", "Regular", "10"})
        GlobalConstant.KP_Query("Insert Into atBarcodeDesign (FCode, M1, C1, C2, D2, D3, D4, D5, D6) Values (?, ?, ?, ?, ?, ?, ?, ?, ?)", 1, FCode, Text, "Inches", "Portrait", 0, 0, 0, 3, 8)
        Dim Drawn As New List(Of String)
        Using F As New CybeVia.FrmChequePrintPrev With {.P_DocName = "CPT3 Cheque", .P_TotalCount = 2}
            Using T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
                T.Start()
                F.Show()
            End Using
            ' The pages of the preview, then of the print, each as the document asks for them; the form's page label names the cheque drawn.
            Dim PrintPage As MethodInfo = GetType(CybeVia.FrmChequePrintPrev).GetMethod("PrintDocument1_PrintPage", BindingFlags.NonPublic Or BindingFlags.Instance)
            Using Page As New Drawing.Bitmap(850, 1100), G As Drawing.Graphics = Drawing.Graphics.FromImage(Page)
                For Each Job As String In {"Preview", "Print"}
                    Dim E As Drawing.Printing.PrintPageEventArgs
                    Do
                        E = New Drawing.Printing.PrintPageEventArgs(G, New Drawing.Rectangle(0, 0, 850, 1100), New Drawing.Rectangle(0, 0, 850, 1100), Nothing)
                        PrintPage.Invoke(F, {F.PrintDocument1, E})
                        Drawn.Add(Job & ": " & F.Label5.Text)
                    Loop While E.HasMorePages And Drawn.Count < 10
                Next
            End Using
        End Using
        Assert.Equal({"Preview: Page 1 of 2", "Preview: Page 2 of 2", "Print: Page 1 of 2", "Print: Page 2 of 2"}, Drawn)
    End Sub
End Class
