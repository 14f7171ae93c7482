' Handles grid and pop-up editor events for the process BOM form. A new grid row shifts the stored
' parameter serial numbers down, and an entry of "Y" turns on Button1. Picking a unit or a bill
' sundry from a pop-up list writes that choice into the current grid row. Values pass to and from
' other forms through shared variables such as MainUnit, ProcessBom_AltUnitQty, Master_F3 and
' Master_AltM. Both list editors finish the same way: they move the current cell to the next
' visible column, or to column 0 of the next row, and then hide the editor.
Imports ADODB
Imports GALRAZO.MasterConfig
Imports GALRAZO
Imports System.Drawing.Drawing2D
Partial Public Class FrmProcessBOM
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW1_Row_InsertRow(ByVal sender As Object) Handles KpGridW1.Row_InsertRow
        Dim RsTemp As New ADODB.Recordset
        ' Shifts stored parameter rows for this master down by one to make room at the current
        ' row. For example, at row index 3 the filter is GridSrNo > 2, so serials 3..999 become
        ' 4..1000. Serials of 1000 and above are left alone.
        RsTemp = C_EQ.RunTmpSqlQueryReturn("UPDATE ProcessBomParameter SET  GridSrNo = GridSrNo + 1 where GridSrNo > " & KpGridW1.Grid.CurrentRow.Index - 1 & "  and GridSrNo < 1000 and mastercode=" & ModMasterCode & "", 1)
    End Sub

    Private Sub txtEnableParameter_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableParameter.Text_KeyDown
        If (e.KeyCode = Keys.Enter) Then
            ' The comparison is exact, so a lowercase "y" hides Button1. "Y" both shows the button
            ' and runs its click handler at once.
            If (txtEnableParameter.TextBox1.Text = "Y") Then
                Button1.Visible = True
                Button1_Click(sender, e)
            Else
                Button1.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter, commits the unit chosen in the pop-up list to the current row, reloads that item's
    ''' unit data, and may open the alt/sub quantity dialog before moving on.
    ''' </summary>
    Private Sub txtGridUnit_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridUnit.Text_KeyDown
        If (e.KeyCode = Keys.Enter) Then
            Dim Celclmn As Integer, ColCn As Integer, TbIndx As Integer, ClmnCn As Integer
            Celclmn = KpGridW1.Grid.CurrentCell.ColumnIndex
            ColCn = Celclmn
            TbIndx = 0

            ' Celclmn ends as the first visible column to the right of the current one. If there
            ' is none, it stays equal to the current column and TbIndx ends at ColumnCount.
            For TbIndx = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TbIndx).Visible = True Then
                    Celclmn = TbIndx
                    Exit For
                End If
            Next
            ' The selected list text goes into the row's unit cell before any check for an empty
            ' value.
            txtGridUnit.TextBox1.Text = txtGridUnit.ListBox1.Text
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = txtGridUnit.TextBox1.Text

            Dim item As GALRAZO.NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6, 0), "", False, 0, 9, Date.MinValue, 0)
            tmpConFAU = item.AltConFact
            tmpConFSU = item.SubConFact
            ' Builds the sub-conversion label from subConType 0 to 3. For example, type 2 with sub
            ' unit "Box" and main unit "Pcs" gives "Box/Pcs". Any other value keeps the label left
            ' by an earlier item.
            If item.subConType = 0 Then
                tmpSubContype = item.SubUnitName & "/" & item.AltUnitName
            End If
            If item.subConType = 1 Then
                tmpSubContype = item.AltUnitName & "/" & item.SubUnitName
            End If
            If item.subConType = 2 Then
                tmpSubContype = item.SubUnitName & "/" & item.MainUnitName
            End If
            If item.subConType = 3 Then
                tmpSubContype = item.MainUnitName & "/" & item.SubUnitName
            End If
            ' The alt-conversion label covers only AltConType 0 and 1, with the same carry-over
            ' for other values.
            If item.AltConType = 0 Then
                tmpAltContype = item.AltUnitName & "/" & item.MainUnitName
            End If
            If item.AltConType = 1 Then
                tmpAltContype = item.MainUnitName & "/" & item.AltUnitName
            End If
            MainUnit = item.MainUnitName
            SubUnit = item.SubUnitName
            AltUnit = item.AltUnitName
            ' Called only after MainUnit, SubUnit and AltUnit have been refreshed for this item.
            GridCellEditCalculate(GrdTag_Qty)
            ' The dialog opens only when the main and alt unit names differ and the chosen unit is
            ' one of them. Choosing the sub unit skips it.
            If Not item.MainUnitName = item.AltUnitName Then
                If item.MainUnitName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Or item.AltUnitName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    ' The row's current alt and sub quantities go into shared variables before the
                    ' dialog opens. Whatever those variables hold after it closes is written back
                    ' to the row. They are then zeroed so the next use starts clean.
                    ProcessBom_AltUnitQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    ProcessBom_SubUnitQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value

                    frmProcessBomAltSub.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value
                    frmProcessBomAltSub.MainUnit = MainUnit
                    frmProcessBomAltSub.AltUnit = AltUnit
                    frmProcessBomAltSub.SubUnit = SubUnit
                    frmProcessBomAltSub.SelectedUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                    frmProcessBomAltSub.ShowDialog()
                    frmProcessBomAltSub.Dispose()

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = ProcessBom_AltUnitQty
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = ProcessBom_SubUnitQty
                    ProcessBom_AltUnitQty = 0.0
                    ProcessBom_SubUnitQty = 0.0
                End If
            End If

            ' By this point the empty unit is already stored in the cell. The message is shown
            ' first, and the handler then exits without moving focus or hiding the editor.
            If txtGridUnit.TextBox1.Text = "" Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "No Unit Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            End If

            If txtGridUnit.TextBox1.Text = "" Then
                Exit Sub
            End If

            ' Not binds tighter than And, and And tighter than Or. When a later visible column was
            ' found (for example, current 4, found 6), the cell moves to that column. When none
            ' was found, Celclmn equals the current column and the cell moves to column 0 of the
            ' next row.
            If Not (KpGridW1.Grid.CurrentCell.ColumnIndex = Celclmn) And Not (KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or Celclmn > 85 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TbIndx)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' Pumps pending window messages before and after hiding the editor, so the focus
            ' change to the grid is processed around the hide.
            Application.DoEvents()
            txtGridUnit.Visible = False
            Application.DoEvents()
        End If
    End Sub

    Private Sub txtGridProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGridProcess.Load
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load
    End Sub

    Private Sub txtQty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQty.Load
    End Sub

    Private Sub txtItemName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemName.Load
    End Sub

    Private Sub txtGridBS_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGridBS.Text_KeyDown

        ' F3 or Alt+C opens the bill sundry add form, but only with add rights. Master_F3 is
        ' cleared first, so an empty value afterwards means nothing was returned.
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If (ConfUserControl.MasterDetails.BillSundry_Add = False) Then Exit Sub
            frmBSundry2.Master_F3New = True
            Master_F3 = ""
            frmBSundry2.KpBackScreen1.lblTitle.Text = "Bill Sundry  Master - Add"
            frmBSundry2.ShowDialog(Me)
            frmBSundry2.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtGridBS.ListBox1.Items.Clear()
            txtGridBS.ListBox1.Items.Add(Master_F3)
            txtGridBS.ListBox1.SelectedIndex = 0
            txtGridBS.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            ' There is no exit here, so the new name falls through to the Enter logic below and is
            ' committed to the row immediately.
            EnterKey_GridList = True

        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If (ConfUserControl.MasterDetails.BillSundry_Modify = False) Then Exit Sub
            frmBSundry2.KpBackScreen1.lblTitle.Text = "Modify Bill Sundry Master"
            frmBSundry2.ModMasterCode = C_MS.MasterName2Code(txtGridBS.TextBox1.Text, 9, 0)
            frmBSundry2.ShowDialog(Me)
            frmBSundry2.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtGridBS.ListBox1.Items.Clear()
            txtGridBS.ListBox1.Items.Add(Master_AltM)
            txtGridBS.ListBox1.SelectedIndex = 0
            txtGridBS.TextBox1.Text = Master_AltM
            Master_AltM = ""

        ElseIf Not (e.KeyCode = Keys.Enter) Then
            Exit Sub
        End If

        ' Finds the next visible column the same way the unit handler does.
        Dim Celclmn As Integer, ColCn As Integer, TbIndx As Integer, ClmnCn As Integer
        Celclmn = KpGridW1.Grid.CurrentCell.ColumnIndex
        ColCn = Celclmn
        TbIndx = 0

        For TbIndx = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TbIndx).Visible = True Then
                Celclmn = TbIndx
                Exit For
            End If
        Next

        ' An empty selection shows a message, hides the editor and returns focus to the grid
        ' without changing the row.
        txtGridBS.TextBox1.Text = txtGridBS.ListBox1.Text
        If txtGridBS.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Bill Sundry Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.txtGridBS.Visible = False
            KpGridW1.Focus()
        Else
            ' The sundry is looked up by name. Its name goes into the item cell and its default
            ' value into the quantity cell.
            Dim Item As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(txtGridBS.TextBox1.Text, 9, 0))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = Item.Name
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPCurrencyFormat(Item.DefaultValue, 2)

            ' Maps BSFedAs 0 to 6 to a unit label, where 4 blanks the cell. Any other value leaves
            ' the unit cell unchanged.
            If Item.BSFedAs = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "Abs Amt"
            ElseIf Item.BSFedAs = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "PMU"
            ElseIf Item.BSFedAs = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "PAU"
            ElseIf Item.BSFedAs = 3 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "%"
            ElseIf Item.BSFedAs = 4 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = ""
            ElseIf Item.BSFedAs = 5 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "PSU"
            ElseIf Item.BSFedAs = 6 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "Amt Equal To"
            End If
            ' Clears the quantity, price, amount, wastage and labour columns, and sets the
            ' parameter and base-item flags to "N", because a sundry row carries none of these.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(0.0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(0.0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(0.0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = KPCurrencyFormat(0.0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(0.0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = "N"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Wastage).Value = KPCurrencyFormat(0.0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value = KPCurrencyFormat(0.0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BaseItem).Value = "N"


            If txtGridBS.TextBox1.Text = "" Then
                Exit Sub
            End If

            ' Uses the same move rule as the unit handler: go to the next visible column,
            ' otherwise to column 0 of the next row.
            If Not (KpGridW1.Grid.CurrentCell.ColumnIndex = Celclmn) And Not (KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or Celclmn > 85 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TbIndx)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            Application.DoEvents()
            txtGridBS.Visible = False
            Application.DoEvents()

        End If

    End Sub

    Private Sub cmdSave_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.ClientSizeChanged

    End Sub
End Class
