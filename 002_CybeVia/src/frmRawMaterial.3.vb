' Edits one voucher item's list of component rows in a grid and saves them to the VchJobDetails
' table, where each row is keyed by FormID, method 1, VchCode, ItemSrNo and SrNo. On load, the
' grid's columns are set up and it is filled by LoadGridBinModify; then it either applies the
' item's default settings or recalculates. Saving deletes the item's stored rows, then inserts and
' updates one row per filled grid row before closing. TempAllProcess is set to True on load and
' back to False on close. CompInfo.YesNoClick reports the outcome: 0 when validation fails, 1
' after a completed save.
Imports ADODB

Partial Public Class frmRawMaterial
    Inherits System.Windows.Forms.Form


    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Len of Nothing is 0, so an empty first cell and a never-touched first cell both block
        ' saving. The message box is shown modally and then disposed, so the next use of
        ' My.Forms.frmMsgOk gets a fresh instance.
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 Then
            CompInfo.YesNoClick = 0
            My.Forms.frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            My.Forms.frmMsgOk.lblTitle.Text = "Invalid Data !"
            My.Forms.frmMsgOk.lblMsg.Text = "Blank Item Name "
            My.Forms.frmMsgOk.ShowDialog(Me)
            My.Forms.frmMsgOk.Dispose()
            KpGridW1.Focus()
        Else
            Dim i As Integer
            Dim qry As String
            Dim rsTmp1 As Recordset
            Dim rsTmp As Recordset
            rsTmp1 = New ADODB.Recordset
            ' All stored rows for this voucher item are removed first, so rows deleted from the
            ' grid do not survive and the grid is rewritten from SrNo 1 upward.
            qry = "Delete from  VchJobDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and   method = 1 and  VchCode = " & Vchcode & " and ItemSrNo = " & ItemSrno

            rsTmp1 = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(qry, 1)

            rsTmp = New ADODB.Recordset
            For i = 0 To KpGridW1.Grid.Rows.Count - 1
                ' Saving stops at the first row whose item name is Nothing, so a gap ends the
                ' list. For example, if rows 1, 2 and 4 are filled and row 3 is empty, only SrNo 1
                ' and 2 are written.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value = Nothing Then
                    Exit For
                End If

                rsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select * from VchJobDetails where  FormID = '" & Replace(FormID, "'", "''") & "' and   method = 1 and  VchCode = " & Vchcode & " and  ItemSrNo = " & ItemSrno & " and  SrNo = " & i + 1, 1)

                ' RecordCount is read before the recordset is closed, because a closed recordset
                ' can no longer be queried.
                Dim blnNewRow As Boolean = (rsTmp.RecordCount = 0)
                If rsTmp.State = ObjectStateEnum.adStateOpen Then rsTmp.Close()
                ' Only the key columns are inserted here, so that the UPDATE below always has a
                ' row to target; every other column is filled by that UPDATE.
                If blnNewRow Then
                    qry = "Insert into  VchJobDetails (FormID ,ItemSrNo,SrNo,method,VchCode) VALUES "
                    qry &= " ('" & Replace(FormID, "'", "''") & "' ," & ItemSrno & "," & i + 1 & ",1," & KP_LongValue(Vchcode) & " )"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(qry, 1)
                End If

                ' Each Galaxy pairs a column name with a value, and the value is concatenated into
                ' the SQL text exactly as given. Values therefore have to be in SQL literal form
                ' already, which is why the due date is wrapped in hash delimiters.
                Dim Rec As New List(Of NewGlobalConstant.Galaxy)
                Rec.Add(New NewGlobalConstant.Galaxy("VchCode", KP_LongValue(Vchcode)))
                Rec.Add(New NewGlobalConstant.Galaxy("VchType", Vchtype))
                Rec.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(VchNo)))
                Rec.Add(New NewGlobalConstant.Galaxy("MasterCode", ItemCode))
                Rec.Add(New NewGlobalConstant.Galaxy("ItemSrNo", ItemSrno))
                Rec.Add(New NewGlobalConstant.Galaxy("JobID", KP_StringValue(txtJobID.TextBox1.Text)))
                Rec.Add(New NewGlobalConstant.Galaxy("SrNo", i + 1))
                Rec.Add(New NewGlobalConstant.Galaxy("Method", 1))
                ' CDate raises an exception when the due date text is not a valid date, so invalid
                ' text aborts the save partway through the rows.
                Rec.Add(New NewGlobalConstant.Galaxy("DueDated", "#" & Format(CDate(txtDueDate.TextBox1.Text), "dd-MMM-yyyy") & "#"))
                ' Names shown in the form and grid are turned into master codes before storage,
                ' and the second argument selects the master list used for the lookup.
                Rec.Add(New NewGlobalConstant.Galaxy("ProcessID", C_MS.MasterName2Code(txtProcessMaster.TextBox1.Text, 206, 0)))
                Rec.Add(New NewGlobalConstant.Galaxy("RefCode", KP_LongValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_RefCode).Value)))
                Rec.Add(New NewGlobalConstant.Galaxy("MasterCode1", C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value, 6, 0)))
                Rec.Add(New NewGlobalConstant.Galaxy("MasterCode2", PartyCode))
                Rec.Add(New NewGlobalConstant.Galaxy("MasterCode3", 0))
                Rec.Add(New NewGlobalConstant.Galaxy("v1", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value, 0)))
                Rec.Add(New NewGlobalConstant.Galaxy("v2", C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value, 8, 0)))
                Rec.Add(New NewGlobalConstant.Galaxy("v3", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value, 0)))
                Rec.Add(New NewGlobalConstant.Galaxy("v4", C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value, 8, 0)))
                Rec.Add(New NewGlobalConstant.Galaxy("v5", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 0)))
                Rec.Add(New NewGlobalConstant.Galaxy("v6", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value, 0)))

                ' v7 records which way the alternate-unit conversion text reads. With AltUnit
                ' "Box" and MainUnit "Pcs", the text "Box/Pcs" gives 0 and "Pcs/Box" gives 1. Any
                ' other text adds no v7 pair, so the UPDATE leaves that column as it was inserted.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    Rec.Add(New NewGlobalConstant.Galaxy("v7", 0))
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    Rec.Add(New NewGlobalConstant.Galaxy("v7", 1))
                End If


                Rec.Add(New NewGlobalConstant.Galaxy("v8", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value, 0)))
                Rec.Add(New NewGlobalConstant.Galaxy("v9", C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value, 8, 0)))
                Rec.Add(New NewGlobalConstant.Galaxy("v10", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value, 0)))
                Rec.Add(New NewGlobalConstant.Galaxy("v11", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value, 0)))

                ' v12 uses the same pattern for the sub-unit conversion, with four orderings:
                ' Sub/Alt gives 0, Alt/Sub gives 1, Sub/Main gives 2 and Main/Sub gives 3. When
                ' none matches, no v12 pair is added.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    Rec.Add(New NewGlobalConstant.Galaxy("v12", 0))
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    Rec.Add(New NewGlobalConstant.Galaxy("v12", 1))
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    Rec.Add(New NewGlobalConstant.Galaxy("v12", 2))
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    Rec.Add(New NewGlobalConstant.Galaxy("v12", 3))
                End If

                Rec.Add(New NewGlobalConstant.Galaxy("v13", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value, 0)))
                Rec.Add(New NewGlobalConstant.Galaxy("v14", C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value, 8, 0)))
                Rec.Add(New NewGlobalConstant.Galaxy("v15", 0))
                Rec.Add(New NewGlobalConstant.Galaxy("v16", 0))
                Rec.Add(New NewGlobalConstant.Galaxy("v17", 0))
                Rec.Add(New NewGlobalConstant.Galaxy("v18", 0))
                Rec.Add(New NewGlobalConstant.Galaxy("v19", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value, 0)))
                Rec.Add(New NewGlobalConstant.Galaxy("Remarks", KP_StringValue("")))
                Rec.Add(New NewGlobalConstant.Galaxy("RecType", Rectype))
                ' An unset checkbox cell is written back as False, both in the grid and in the
                ' SQL, so the value never reaches the query as Nothing.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_EnablePara).Value = Nothing Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_EnablePara).Value = False
                End If
                Rec.Add(New NewGlobalConstant.Galaxy("EnableParaBom", KpGridW1.Grid.Rows(i).Cells(GrdTag_EnablePara).Value))

                Rec.Add(New NewGlobalConstant.Galaxy("Para1", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Par1).Value)))
                Rec.Add(New NewGlobalConstant.Galaxy("Para2", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Par2).Value)))
                Rec.Add(New NewGlobalConstant.Galaxy("Para3", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Par3).Value)))
                Rec.Add(New NewGlobalConstant.Galaxy("Para4", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Par4).Value)))
                Rec.Add(New NewGlobalConstant.Galaxy("Para5", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Par5).Value)))

                ' Builds a single UPDATE that sets every collected column for this row, in the
                ' order the pairs were added.
                qry = ""
                qry &= "UPDATE VchJobDetails set "

                Dim icnt As Integer
                Dim cntrecmax As Integer
                cntrecmax = Rec.Count - 1

                For icnt = 0 To cntrecmax
                    Dim obj As NewGlobalConstant.Galaxy
                    obj = Rec.Item(icnt)
                    ' A comma goes before every pair except the first, which gives "col1 = x,col2
                    ' = y" with no trailing separator.
                    If icnt > 0 Then qry &= ","
                    qry &= obj.ColumnName & " = " & obj.ColumnValue
                Next
                ' The WHERE clause repeats the same key used for the insert, including SrNo = i +
                ' 1, so the update only touches the row created or found for this grid line.
                qry &= " where  FormID = '" & Replace(FormID, "'", "''") & "' and   method = 1 and  VchCode = " & Vchcode & " and  ItemSrNo = " & ItemSrno & " and  SrNo = " & i + 1 & ""
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(qry, 1)
            Next
            ' The value 1 tells the calling code that the save finished; the validation branch
            ' above sets 0 instead.
            CompInfo.YesNoClick = 1
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Clears the flag that the Load handler set, so the flag is True only while this form is open.
    ''' </summary>
    Private Sub frmRawMaterial_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        TempAllProcess = False
    End Sub

    Private Sub frmRawMaterial_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmRawMaterial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TempAllProcess = True
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        ' The process picker is shown only when both configuration switches are on. Its text is
        ' still filled in below either way, so a ProcessID is saved even when the picker is
        ' hidden.
        If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
            Label1.Visible = True
            txtProcessMaster.Visible = True
        Else
            Label1.Visible = False
            txtProcessMaster.Visible = False
        End If
        txtProcessMaster.TextBox1.Text = C_MS.MasterCode2Name(1443)


        ' Every GrdTag_ index used below has to be less than tmpGrdIndex, or the column lookups
        ' fail.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex

        KpGridW1.Grid.Columns(GrdTag_ItmName).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_Qty).Name = "Qty."
        KpGridW1.Grid.Columns(GrdTag_Unit).Name = "Unit"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "GrdTag_MainQty"
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = "GrdTag_MainUnit"
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Name = "GrdTag_ConFAU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Name = "GrdTag_ConFTypeAU"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "GrdTag_AltQty"
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Name = "GrdTag_AltUnit"
        KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Name = "GrdTag_ListPriceAU"
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Name = "GrdTag_ConFSU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Name = "GrdTag_ConFTypeSU"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "GrdTag_SubQty"
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Name = "GrdTag_SubUnit"
        KpGridW1.Grid.Columns(GrdTag_RefCode).Name = "GrdTag_RefCode"
        KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Name = "GrdTag_ListPriceSU"
        KpGridW1.Grid.Columns(GrdTag_EnablePara).Name = "GrdTag_EnablePara"

        KpGridW1.Grid.Columns(GrdTag_Par1).Name = "GrdTag_Par1"
        KpGridW1.Grid.Columns(GrdTag_Par2).Name = "GrdTag_Par2"
        KpGridW1.Grid.Columns(GrdTag_Par3).Name = "GrdTag_Par3"
        KpGridW1.Grid.Columns(GrdTag_Par4).Name = "GrdTag_Par4"
        KpGridW1.Grid.Columns(GrdTag_Par5).Name = "GrdTag_Par5"

        KpGridW1.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The hidden columns hold unit, conversion, price, reference and parameter data that the
        ' user never sees but that cmdSave_Click reads and stores.
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_EnablePara).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Par1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Par2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Par3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Par4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Par5).Visible = False

        KpGridW1.Width = 670
        KpGridW1.Grid.Columns(GrdTag_ItmName).Width = 300
        KpGridW1.Grid.Columns(GrdTag_Qty).Width = 90
        KpGridW1.Grid.Columns(GrdTag_Unit).Width = 90
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Width = 100

        ' The grid has a fixed 199 rows, which limits how many lines can be saved; CurrentRow
        ' exists only once rows are present, which the next two lines depend on.
        KpGridW1.Grid.RowCount = 199
        ' Label9 is lined up under grid column 1 by adding the grid's own Left offset to the
        ' cell's display rectangle, and lblAltSubTotal is placed 10 pixels to its right.
        Label9.Left = KpGridW1.Grid.GetCellDisplayRectangle(1, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        Label9.Width = KpGridW1.Grid.GetCellDisplayRectangle(1, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAltSubTotal.Left = Label9.Left + Label9.Width + 10


        ' Row headers show 1 to 199, which matches the SrNo of i + 1 that the save loop uses.
        For Each dgvRow As DataGridViewRow In KpGridW1.Grid.Rows
            dgvRow.HeaderCell.Value = String.Format("{0}", dgvRow.Index + 1)
        Next

        txtJobID.TextBox1.Text = JobId

        lbltitleQty.Text = "Item : " & ItemName & " (" & MainQty & " " & MainUnitName & ")"
        LoadGridBinModify()

        ' If loading left the first row empty, default settings for ItemCode are applied at the
        ' current row. Otherwise the loaded rows are recalculated, and DoEvents lets the form
        ' repaint before Load returns.
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 Then
            DefItemAltDSetting(ItemCode, KpGridW1.Grid.CurrentRow.Index)
            KpGridW1.Focus()
        Else
            RecalculateGrid()
            Application.DoEvents()
        End If
    End Sub


    ''' <summary>
    ''' While a cell has focus, the selection is shown in silver and the ListMaster, txtGrid1Qty and
    ''' txtUnit overlays are hidden; when focus leaves, the selection goes back to white, the same
    ''' colour set on load.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ListMaster.Visible = False
        txtGrid1Qty.Visible = False
        txtUnit.Visible = False
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
End Class
