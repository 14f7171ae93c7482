' Three import screens are driven through their private handlers. In the first test, Excel interop
' writes a workbook that is imported as a sale. In the second, a format's defaults are saved and
' then reloaded by choosing the format's name again. In the third, the job-card import must find
' an Item_Name mapping below the current grid row. Each test runs a 200 ms Timer that closes every
' modal window, so message boxes raised by the handlers do not hold the test up. The last test
' also keeps the text of the message it closes.
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Import Voucher From Excel: a sale of two lines whose sheet gives item, quantity and price but no net amount is saved
' with the voucher amount the lines add up to (4 x 50 + 2 x 150).
Public Class ExcelImportTests
    <Fact>
    Public Sub SaleWithoutNetAmountColumn_VoucherAmountIsTheLinesSum()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "EXI Soap", .MCName = 201, .MainUnit = 1149, .AltUnit = 1149, .AltConFact = 1, .SubUnit = 1149, .SubConFact = 1}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "EXI Oil", .MCName = 201, .MainUnit = 1149, .AltUnit = 1149, .AltConFact = 1, .SubUnit = 1149, .SubConFact = 1}, Nothing, Nothing)
        Dim Xlsx As String = IO.Path.Combine(IO.Path.GetTempPath(), "ExcelImportSale.xlsx")
        Dim App As New Microsoft.Office.Interop.Excel.Application
        Dim Book As Microsoft.Office.Interop.Excel.Workbook = App.Workbooks.Add()
        Dim Sheet As Microsoft.Office.Interop.Excel.Worksheet = Book.Worksheets(1)
        ' Each entry gives the row, item, quantity and price. Rows 2 and 3 get the item in column
        ' A, the quantity in B and the price in C, and row 1 is left empty. No column holds a net
        ' amount.
        For Each L In {New Object() {2, "EXI Soap", 4, 50}, New Object() {3, "EXI Oil", 2, 150}}
            Sheet.Range("A" & L(0)).Value = L(1) : Sheet.Range("B" & L(0)).Value = L(2) : Sheet.Range("C" & L(0)).Value = L(3)
        Next
        ' The workbook is saved to the temp folder under a fixed name, and Excel is quit before
        ' the import opens the file.
        Book.SaveAs(Xlsx) : App.Quit()
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' The company info is kept before State is set to Gujarat and is assigned back in the
        ' Finally block, so later tests see it as it was.
        Dim Company As CybeVia.NewGlobalConstant.udtCompanyInfo = CybeVia.NewGlobalConstant.CompanyInfoIxdatix
        CybeVia.NewGlobalConstant.CompanyInfoIxdatix.State = "Gujarat"
        Dim F As New CybeVia.frmImportVchFromExcel
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                F.txtVchType.TextBox1.Text = "Sales"
                ' txtVchType_Validated is called after Sales is typed, as leaving the box would
                ' do, so the form takes up the voucher type before the other boxes are filled.
                F.GetType().GetMethod("txtVchType_Validated", Flags).Invoke(F, {F.txtVchType, EventArgs.Empty})
                F.ListMaster.TextBox1.Text = "EXI Format"
                F.txtSeries.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(258)
                F.txtParty.TextBox1.Text = "Cash"
                F.txtSaleType.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(1183)
                F.txtMatCent.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(201)
                F.txtVchNo.TextBox1.Text = "EXI1" : F.txtDateNepali.TextDateBefore = New Date(2024, 5, 15)
                F.TxtPath.TextBox1.Text = Xlsx : F.KpTextBox3.TextBox1.Text = "Sheet1" : F.txtStartRow.TextBox1.Text = "2" : F.txtEndRow.TextBox1.Text = "3"
                ' There are three mappings, each an Item Field naming a column: item from A,
                ' main-unit quantity from B and list price from C. With no net amount mapped, the
                ' saved amount must come from 4 x 50 + 2 x 150 = 200 + 300 = 500.
                Dim Map As Object()() = {New Object() {"Item", "A"}, New Object() {"Quantity_Main_Unit", "B"}, New Object() {"List_Price", "C"}}
                For i As Integer = 0 To Map.Length - 1
                    F.KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" : F.KpGridW1.Grid.Rows(i).Cells(1).Value = Map(i)(0) : F.KpGridW1.Grid.Rows(i).Cells(2).Value = Map(i)(1)
                Next
                F.GetType().GetMethod("CmdImport_Click", Flags).Invoke(F, {F.CmdImport, EventArgs.Empty})
            Finally
                F.Close() : F.Dispose()
                CybeVia.NewGlobalConstant.CompanyInfoIxdatix = Company
            End Try
        End Using
        ' VchNo is matched with a leading wildcard, so it still matches even if text is placed
        ' before EXI1 when the voucher is saved.
        Dim Saved As ADODB.Recordset = TestCompany.Rows("Select amount From Tran1 Where VchType = 9 And VchNo Like '%EXI1'")
        Assert.False(Saved.EOF, "the imported sale EXI1 is saved")
        Assert.Equal(500.0, CDbl(Saved.Fields("amount").Value))
    End Sub

    ' A format's saved default values come back when the format is chosen again, the sale type (T5) and the parent group
    ' for new locations (T10) each in its own box.
    <Fact>
    Public Sub FormatDefaults_SaleTypeAndLocationGroup_ComeBackInTheirOwnBoxes()
        TestCompany.Open()
        Dim Sale As String = GlobalConstant.C_MS.MasterCode2Name(1183)
        Dim F As New CybeVia.frmImportVchFromExcel
        Using T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o) o.Close())
            T.Start()
            Try
                F.Show()
                F.ListMaster.TextBox1.Text = "EXI Defaults"
                F.txtSaleType.TextBox1.Text = Sale : F.txtMCGrp.TextBox1.Text = "EXI Stores"
                ' saveFormat takes no arguments and stores the current boxes under the format name
                ' EXI Defaults.
                F.GetType().GetMethod("saveFormat", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
                F.txtSaleType.TextBox1.Text = "" : F.txtMCGrp.TextBox1.Text = ""
                ' The name is cleared before it is typed again so that the box's text really
                ' changes. The format's defaults are then loaded afresh into the emptied boxes.
                F.ListMaster.TextBox1.Text = "" : F.ListMaster.TextBox1.Text = "EXI Defaults"
                Assert.Equal({Sale, "EXI Stores"}, {F.txtSaleType.TextBox1.Text, F.txtMCGrp.TextBox1.Text})
            Finally
                F.Close() : F.Dispose()
            End Try
        End Using
    End Sub

    ' Import From Excel Open Job Card Opening Ref: an Item_Name mapping in a row below the current cell counts, so Import
    ' goes on to its next check (the blank path) instead of refusing with "Item Is Missing.".
    <Fact>
    Public Sub JobCardRefImport_ItemNameBelowTheCurrentRow_IsFound()
        TestCompany.Open()
        Dim Said As String = ""
        Using F As New CybeVia.frmImportExcelAccount With {.tempimportfilenum = 7}, T As New Timer With {.Interval = 200}
            ' Each tick keeps the text of the modal message it closes, so Said ends up holding the
            ' message at which Import stopped. The cast expects every modal window here to be a
            ' frmMsgOk.
            AddHandler T.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList().ForEach(Sub(o)
                                                                                                                          Said = CType(o, CybeVia.frmMsgOk).lblMsg.Text : o.Close()
                                                                                                                      End Sub)
            T.Start()
            F.Show()
            F.KpGridW1.Grid.Rows(0).Cells(0).Value = "Party_Name" : F.KpGridW1.Grid.Rows(0).Cells(1).Value = "A"
            F.KpGridW1.Grid.Rows(1).Cells(0).Value = "Item_Name" : F.KpGridW1.Grid.Rows(1).Cells(1).Value = "B"
            ' The current cell is on row 0 and Item_Name sits on row 1, below it. This is the
            ' placement that Import must still find.
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(0)
            ' With an empty path, Import stops at its next check. Getting the blank-path message
            ' instead of "Item Is Missing." shows that the Item_Name mapping was found.
            F.TxtPath.TextBox1.Text = ""
            F.GetType().GetMethod("CmdImport_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F.CmdImport, EventArgs.Empty})
            F.Close()
        End Using
        Assert.Equal("Excel File Path is Blank.", Said)
    End Sub
End Class
