' Fills the toolbar item-detail fields from the voucher grid's current row and, for item-name or
' serial-stock columns, looks the item up in the item master. NextColIndex_Setting reads group and
' row values, then calls LoadNewItemSetting_Task_vijAsync and inverts a True result into False.
' Both methods read DataGridView1.CurrentRow and reopen the shared connection gcn around each
' query.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when there is no current row or VchType is not above zero. Otherwise it
    ''' returns True unless the item lookup reports True.
    ''' </summary>
    Private Async Function NextColIndex_Setting() As Task(Of Boolean)
        Dim tkCr As Boolean = False

        If DataGridView1.CurrentRow IsNot Nothing AndAlso DataGridView1.CurrentRow.Cells("VchType").Value > 0 Then
            tkCr = True

            pbWarningQty.Visible = False
            pbWarningQty.Tag = "S"
            gcn.Close()
            gcn.Open()
            Dim rsItem As New ADODB.Recordset
            ' Apostrophes in the group name are doubled so they stay inside the SQL string
            ' literal.
            rsItem.Open("select ItemGrpID,BarCodePrefix from itemgroup_mast_tbl where   ItemGrpName  = '" & Replace(DataGridView1.CurrentRow.Cells("ItemGrpName").Value & "", "'", "''") & "'", gcn, 3, 3)
            If rsItem.RecordCount > 0 Then
                Me.tsBarCodePrefix.Text = IIf(IsDBNull(rsItem!BarCodePrefix), "", rsItem!BarCodePrefix)
                ' A missing group or a NULL or empty prefix hides the prefix field.
                Me.tsBarCodePrefix.Visible = (Me.tsBarCodePrefix.Text <> "")
            Else
                Me.tsBarCodePrefix.Text = ""
                Me.tsBarCodePrefix.Visible = False
            End If
            rsItem.Close()
            gcn.Close()


            Me.tsitemName.Text = DataGridView1.CurrentRow.Cells("itemname").Value & ""
            Me.tsItemAlias.Text = DataGridView1.CurrentRow.Cells("itemalias").Value & ""
            Me.tsbarcode.Text = DataGridView1.CurrentRow.Cells("barcode").Value & ""
            pbAdvanceAmount.HeaderText = "Advance Paid"


            ' A "Dis" column and any unlisted field name leave the result True.
            If DataGridView1.CurrentRow.Cells("FieldName").Value = "ItemName" Then
                If Await LoadNewItemSetting_Task_vijAsync() = True Then tkCr = False
            ElseIf DataGridView1.CurrentRow.Cells("FieldName").Value = "Dis" Then

            ElseIf DataGridView1.CurrentRow.Cells("FieldName").Value = "TstkSn" Then
                If Val(Me.chkBatchSnoWise.GetItemChecked(0)) Then
                    If Await LoadNewItemSetting_Task_vijAsync() = True Then tkCr = False

                End If
            End If
        End If
        Return tkCr
    End Function

    Private Async Function LoadNewItemSetting_Task_vijAsync() As Task(Of Boolean)
        Dim tkCr As Boolean = False
        Dim itm As String = DataGridView1.CurrentRow.Cells("itemName").Value & ""

        If Val(Me.chkBatchSnoWise.GetItemChecked(0)) Then

            If Trim(itm) <> "" Then
                gcn.Close()
                gcn.Open()
                Dim rs As New ADODB.Recordset

                Dim bcd As String = ""


                ' Because of the join, an item with no matching group counts as not found.
                rs.Open("Select  ('" & Replace(Trim(itm), "'", "''") & "') as itemName,mt.barcode as barcode,mt.itemAlias as itemAlias from itemGroup_mast_tbl as igt,item_mast_tbl as mt where   mt.ItemName =  '" & Replace(Trim(itm), "'", "''") & "'  and mt.itemGroupID = igt.itemGroupID ", gcn, 3, 3)
                If rs.RecordCount <> 0 Then
                    Me.tsitemName.Text = IIf(IsDBNull(itm), "", itm)
                    Me.tsItemAlias.Text = IIf(IsDBNull(rs!itemAlias), "", rs!itemAlias)
                    Me.tsbarcode.Text = IIf(IsDBNull(rs!barcode), "", rs!barcode)

                    Me.tspnlItemDesc.Visible = True
                    tkCr = False

                Else
                    ' For an unknown item, the barcode is GetMstSnoItem in uppercase hex, padded
                    ' to at least three characters. For example, 26 becomes "1A" and then "01A".
                    tsbarcode.Text = GetMstSnoItem.ToString("X").PadLeft(3, "0")

                    ' True marks the item as new, and the caller turns that into False.
                    tkCr = True
                End If
                rs.Close()
                gcn.Close()

            End If

        End If

        Return tkCr
    End Function

End Class
