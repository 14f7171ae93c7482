' Drives the filter panel, the three pre-filter pickers and the Apply/Clear button of a form that
' lists pending order lines in MastList, a checkbox ListView. Apply loads the list through
' FrmActivateEvent. Clear empties the tempPendingRefDet temp table and rebuilds MastList's columns
' from the inventory configuration. The filter-clear button copies those column headers into three
' chained rows of column, condition and value pickers, then reloads the list. Each And/Or/End
' picker shows or hides the next row when it is validated, and picking Selective in the second
' pre-filter opens a modal selection form with this form's context.
Imports Microsoft.VisualBasic.PowerPacks
Imports GALRAZO
Imports BarcodeLib
Imports System.Data.OleDb
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.ComponentModel

Partial Public Class frmFetchPendingOrderVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the filter panel to a single visible row, refills every picker, then reloads the
    ''' list. The column pickers are filled from MastList.Columns, so they follow whatever columns
    ''' Button4's Clear branch built; if MastList has no columns, the three column pickers stay
    ''' empty.
    ''' </summary>
    Private Sub btnfltrclr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfltrclr.Click

        lblf4fltr.Text = "Filters : "
        lbfltr.Visible = True
        listcol.Visible = True
        filterslst.Visible = True
        fltrvalue.Visible = True
        btnFltr.Visible = True
        btnfltrclr.Visible = True
        AndOrEnd.Visible = True

        listcol2.Visible = False
        filterslst2.Visible = False
        fltrvalue2.Visible = False
        AndOrEnd3.Visible = False

        listcol3.Visible = False
        filterslst3.Visible = False
        fltrvalue3.Visible = False

        listcol.TextBox1.Text = ""
        filterslst.TextBox1.Text = ""
        fltrvalue.TextBox1.Text = ""
        AndOrEnd.TextBox1.Text = ""

        ' Lists are cleared before refilling so that repeated clicks do not duplicate the entries
        ' added below.
        filterslst.ListBox1.Items.Clear()
        filterslst2.ListBox1.Items.Clear()
        filterslst3.ListBox1.Items.Clear()
        listcol.ListBox1.Items.Clear()
        listcol2.ListBox1.Items.Clear()
        listcol3.ListBox1.Items.Clear()
        AndOrEnd.ListBox1.Items.Clear()
        AndOrEnd3.ListBox1.Items.Clear()
        Dim iMasterCol As System.Windows.Forms.ColumnHeader

        For Each iMasterCol In MastList.Columns
            listcol.ListBox1.Items.Add(iMasterCol.Text)
            listcol2.ListBox1.Items.Add(iMasterCol.Text)
            listcol3.ListBox1.Items.Add(iMasterCol.Text)

        Next

        listcol.Focus()

        filterslst.ListBox1.Items.Add("Containing")
        filterslst.ListBox1.Items.Add("Having")
        filterslst.ListBox1.Items.Add("Not Having")
        filterslst.ListBox1.Items.Add("Starting")

        filterslst2.ListBox1.Items.Add("Containing")
        filterslst2.ListBox1.Items.Add("Having")
        filterslst2.ListBox1.Items.Add("Not Having")
        filterslst2.ListBox1.Items.Add("Starting")

        filterslst3.ListBox1.Items.Add("Containing")
        filterslst3.ListBox1.Items.Add("Having")
        filterslst3.ListBox1.Items.Add("Not Having")
        filterslst3.ListBox1.Items.Add("Starting")

        AndOrEnd.ListBox1.Items.Add("End")
        AndOrEnd.ListBox1.Items.Add("And")
        AndOrEnd.ListBox1.Items.Add("Or")
        ' Setting ListBox.Text selects the matching "End" item, so the second row stays hidden on
        ' validation unless the user picks And or Or.
        AndOrEnd.ListBox1.Text = "End"

        AndOrEnd3.ListBox1.Items.Add("End")
        AndOrEnd3.ListBox1.Items.Add("And")
        AndOrEnd3.ListBox1.Items.Add("Or")
        AndOrEnd3.ListBox1.Text = "End"

        ' Branches are tested in order and the first match wins. Every branch except Else calls
        ' LoadJobWorkOutVch(0), so the chain only chooses between the two loaders. For example,
        ' temprectype 45 reaches LoadJobWorkOutVch from whichever branch matches it first, while a
        ' pair that matches no branch falls through to LoadPurchaseOrderVch.
        If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True And (temprectype = 20 And tempvchtype = 11) Then
            LoadJobWorkOutVch(0)

        ElseIf GlobalConstant.ConfInventoryVij.EnableJobWork = True And (temprectype = 4 And tempvchtype = 4) Then

            LoadJobWorkOutVch(0)

        ElseIf (temprectype = 12 And tempvchtype = 42) Then
            LoadJobWorkOutVch(0)

        ElseIf (temprectype = 29 And tempvchtype = 39) Then
            LoadJobWorkOutVch(0)

        ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True And (temprectype = 29 And tempvchtype = 4) Or (temprectype = 12 And tempvchtype = 11) Then

            LoadJobWorkOutVch(0)

        ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True And (temprectype = 28 And tempvchtype = 11) Then

            LoadJobWorkOutVch(0)

        ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_TrackFinishGoods = True And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePendingOrderItemWise = True And (temprectype = 29 And tempvchtype = 4) Or (temprectype = 12 And tempvchtype = 11) Then

            LoadJobWorkOutVch(0)

        ElseIf temprectype = 45 Then

            LoadJobWorkOutVch(0)

        Else
            LoadPurchaseOrderVch(0)
        End If

    End Sub

    ''' <summary>
    ''' Each GotFocus and Text_GotFocus handler below moves its picker to the top of the z-order, so
    ''' the control is not drawn beneath sibling controls while in use.
    ''' </summary>
    Private Sub AndOrEnd_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AndOrEnd.GotFocus
        AndOrEnd.BringToFront()
    End Sub

    Private Sub AndOrEnd_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AndOrEnd.Text_Change


    End Sub

    Private Sub AndOrEnd_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AndOrEnd.Text_GotFocus
        AndOrEnd.BringToFront()
    End Sub

    ''' <summary>
    ''' The same toggling runs in both Validating and Validated, so the second row matches the
    ''' choice whichever event fires. "End" hides row two together with its AndOrEnd3 link, and
    ''' "And" or "Or" shows them and moves focus to the second column picker. Any other text changes
    ''' nothing.
    ''' </summary>
    Private Sub AndOrEnd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles AndOrEnd.Validating

        If AndOrEnd.ListBox1.Text = "End" Then

            listcol2.Visible = False
            filterslst2.Visible = False
            fltrvalue2.Visible = False
            AndOrEnd3.Visible = False


        ElseIf AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or" Then
            listcol2.Visible = True
            filterslst2.Visible = True
            fltrvalue2.Visible = True
            AndOrEnd3.Visible = True
            listcol2.Focus()


        End If

    End Sub

    Private Sub AndOrEnd3_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AndOrEnd3.GotFocus
        AndOrEnd3.BringToFront()
    End Sub

    Private Sub AndOrEnd3_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AndOrEnd3.Text_Change


    End Sub

    Private Sub AndOrEnd3_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AndOrEnd3.Text_GotFocus
        AndOrEnd3.BringToFront()

    End Sub

    ''' <summary>
    ''' Row three is controlled the same way by AndOrEnd3, in both its Validated and Validating
    ''' handlers. There is no further link after the third row, so at most three conditions are
    ''' offered.
    ''' </summary>
    Private Sub AndOrEnd3_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd3.Validated
        If AndOrEnd3.ListBox1.Text = "End" Then

            listcol3.Visible = False
            filterslst3.Visible = False
            fltrvalue3.Visible = False

        ElseIf AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or" Then
            listcol3.Visible = True
            filterslst3.Visible = True
            fltrvalue3.Visible = True
            listcol3.Focus()


        End If
    End Sub

    Private Sub AndOrEnd3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles AndOrEnd3.Validating
        If AndOrEnd3.ListBox1.Text = "End" Then

            listcol3.Visible = False
            filterslst3.Visible = False
            fltrvalue3.Visible = False

        ElseIf AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or" Then
            listcol3.Visible = True
            filterslst3.Visible = True
            fltrvalue3.Visible = True
            listcol3.Focus()


        End If
    End Sub

    Private Sub listcol_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listcol.GotFocus
        listcol.BringToFront()
    End Sub

    Private Sub listcol2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listcol2.GotFocus
        listcol2.BringToFront()
    End Sub

    Private Sub listcol3_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listcol3.GotFocus
        listcol3.BringToFront()
    End Sub

    Private Sub filterslst_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filterslst.GotFocus
        filterslst.BringToFront()
    End Sub

    Private Sub filterslst2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filterslst2.GotFocus
        filterslst2.BringToFront()
    End Sub

    Private Sub filterslst3_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filterslst3.GotFocus
        filterslst3.BringToFront()
    End Sub
    Private Sub filterslst3_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filterslst3.Text_GotFocus
        filterslst3.BringToFront()
    End Sub

    Private Sub filterslst2_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filterslst2.Text_GotFocus
        filterslst2.BringToFront()
    End Sub
    Private Sub filterslst_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filterslst.Text_GotFocus
        filterslst.BringToFront()
    End Sub

    Private Sub listcol_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listcol.Text_GotFocus
        listcol.BringToFront()

    End Sub

    Private Sub listcol2_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listcol2.Text_GotFocus
        listcol2.BringToFront()
    End Sub
    Private Sub listcol3_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listcol3.Text_GotFocus
        listcol3.BringToFront()
    End Sub
    Private Sub MastList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MastList.MouseMove

    End Sub

    Private Sub MastList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MastList.SelectedIndexChanged

    End Sub

    Private Sub AndOrEnd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AndOrEnd.Load

    End Sub


    Private Sub AndOrEnd3_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd3.VisibleChanged

    End Sub

    ''' <summary>
    ''' Mirrors AndOrEnd_Validating so the second row's visibility still follows the choice after
    ''' validation completes.
    ''' </summary>
    Private Sub AndOrEnd_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd.Validated

        If AndOrEnd.ListBox1.Text = "End" Then

            listcol2.Visible = False
            filterslst2.Visible = False
            fltrvalue2.Visible = False
            AndOrEnd3.Visible = False

        ElseIf AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or" Then
            listcol2.Visible = True
            filterslst2.Visible = True
            fltrvalue2.Visible = True
            AndOrEnd3.Visible = True
            listcol2.Focus()


        End If

    End Sub

    ''' <summary>
    ''' Toggles between two states, and the button's caption is the state. Apply flips the caption
    ''' first, so the next click always takes the Clear branch.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Button4.Text = "Apply" Then
            Button4.Text = "Clear"
            ' The pre-filters and the button are disabled while FrmActivateEvent runs, so neither
            ' the filter choices nor a second click can change during the load. Only the button is
            ' re-enabled afterwards; the pre-filters stay locked until Clear.
            txtPreFilter1.Enabled = False
            txtPreFilter2.Enabled = False
            txtPreFilter3.Enabled = False
            Button4.Enabled = False



            FrmActivateEvent()
            Button4.Enabled = True
        ElseIf Button4.Text = "Clear" Then
            ' Clear returns the form to its pre-Apply state: it re-enables the pre-filters,
            ' deletes the rows staged in tempPendingRefDet and empties MastList before rebuilding
            ' its headers.
            Dim tmpstr As String
            Button4.Text = "Apply"
            txtPreFilter1.Enabled = True
            txtPreFilter2.Enabled = True
            txtPreFilter3.Enabled = True
            tmpstr = "Delete  from tempPendingRefDet"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpstr, 1)
            MastList.Items.Clear()
            MastList.Columns.Clear()
            MastList.Refresh()
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And Not tempvchtype = 42 Then
                ' This adds to txtPreFilter1's list on every Clear and does not clear the list
                ' first.
                txtPreFilter1.ListBox1.Items.Add("Open Job Card No")
            End If
            ' The column order is built up conditionally. For example, with item tracking on,
            ' process range "ALL" and two parameters, the order is Tracking ID, Process, Ref No,
            ' Item Name, Para1, Para2, Pen. Qty., Due Date, followed by an optional party column.
            If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
                MastList.Columns.Add("Tracking ID", 120, System.Windows.Forms.HorizontalAlignment.Left)
            End If
            If tmpGetProcessRange = "ALL" Then
                MastList.Columns.Add("Process", 80, System.Windows.Forms.HorizontalAlignment.Left)
            End If
            MastList.Columns.Add("Ref No", 80, System.Windows.Forms.HorizontalAlignment.Left)
            MastList.Columns.Add("Item Name", 150, System.Windows.Forms.HorizontalAlignment.Left)
            ' NumberofParameter values 1 to 4 add that many Para columns, and any other value,
            ' zero included, falls to Else and adds all five. Widths come from the hsize1 to
            ' hsize5 fields.
            If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                    MastList.Columns.Add("Para1", hsize1, System.Windows.Forms.HorizontalAlignment.Right)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                    MastList.Columns.Add("Para1", hsize1, System.Windows.Forms.HorizontalAlignment.Right)
                    MastList.Columns.Add("Para2", hsize2, System.Windows.Forms.HorizontalAlignment.Right)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                    MastList.Columns.Add("Para1", hsize1, System.Windows.Forms.HorizontalAlignment.Right)
                    MastList.Columns.Add("Para2", hsize2, System.Windows.Forms.HorizontalAlignment.Right)
                    MastList.Columns.Add("Para3", hsize3, System.Windows.Forms.HorizontalAlignment.Right)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                    MastList.Columns.Add("Para1", hsize1, System.Windows.Forms.HorizontalAlignment.Right)
                    MastList.Columns.Add("Para2", hsize2, System.Windows.Forms.HorizontalAlignment.Right)
                    MastList.Columns.Add("Para3", hsize3, System.Windows.Forms.HorizontalAlignment.Right)
                    MastList.Columns.Add("Para4", hsize4, System.Windows.Forms.HorizontalAlignment.Right)
                Else
                    MastList.Columns.Add("Para1", hsize1, System.Windows.Forms.HorizontalAlignment.Right)
                    MastList.Columns.Add("Para2", hsize2, System.Windows.Forms.HorizontalAlignment.Right)
                    MastList.Columns.Add("Para3", hsize3, System.Windows.Forms.HorizontalAlignment.Right)
                    MastList.Columns.Add("Para4", hsize4, System.Windows.Forms.HorizontalAlignment.Right)
                    MastList.Columns.Add("Para5", hsize5, System.Windows.Forms.HorizontalAlignment.Right)
                End If
            End If
            MastList.Columns.Add("Pen. Qty.", 100, System.Windows.Forms.HorizontalAlignment.Right)
            MastList.Columns.Add("Due Date", 110, System.Windows.Forms.HorizontalAlignment.Left)
            ' A party-related column is added only when sale-order or quotation party tracking is
            ' on. It is headed "Party Name" if any of the four list settings equals 0 or 1, and
            ' "Saleman" otherwise.
            If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderParty = True Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationParty = True Then
                If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 0 Or GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 1 Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 0 Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 1 Then
                    MastList.Columns.Add("Party Name", 150, System.Windows.Forms.HorizontalAlignment.Left)
                Else
                    MastList.Columns.Add("Saleman", 150, System.Windows.Forms.HorizontalAlignment.Left)
                End If
            End If

            Dim tempcollist(20) As String
            ' Check boxes, details view, grid lines and full-row selection are set again after the
            ' rebuild, so the list keeps its selectable grid layout.
            MastList.CheckBoxes = True
            MastList.View = View.Details
            MastList.GridLines = True
            MastList.FullRowSelect = True
            txtPreFilter1.Focus()
        End If
    End Sub

    Private Sub txtPreFilter1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPreFilter1.Load

    End Sub

    ''' <summary>
    ''' Choosing "All" in the first pre-filter disables the second and third, and any other text,
    ''' including an empty one, enables them.
    ''' </summary>
    Private Sub txtPreFilter1_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPreFilter1.Text_Change
        If Not txtPreFilter1.TextBox1.Text = "All" Then
            txtPreFilter2.Enabled = True
            txtPreFilter3.Enabled = True
        Else
            txtPreFilter2.Enabled = False
            txtPreFilter3.Enabled = False
        End If

    End Sub
    Private Sub txtMatCentre_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMatCentre.GotFocus
        txtMatCentre.BringToFront()
    End Sub
    Private Sub txtMatCentre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMatCentre.Load

    End Sub

    Private Sub txtMatCentre_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMatCentre.Text_GotFocus
        txtMatCentre.BringToFront()
    End Sub

    Private Sub txtPreFilter2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPreFilter2.Load

    End Sub

    ''' <summary>
    ''' Only the Enter key acts. It copies the list's highlighted item into the text box, so the
    ''' "Selective" test below sees the user's pick rather than partially typed text.
    ''' </summary>
    Private Sub txtPreFilter2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreFilter2.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            txtPreFilter2.TextBox1.Text = txtPreFilter2.ListBox1.Text

            If txtPreFilter2.TextBox1.Text = "Selective" Then

                ' Cleared so that a value left from an earlier selection is not present when the
                ' dialog opens.
                GlobalConstant.TempPendOrderSelective = ""
                ' The calling context is copied into the selection form's fields before
                ' ShowDialog, because the dialog is modal and these assignments are the only
                ' hand-over shown. The first pre-filter's text is passed as the filter type.
                frmFetchPenOrderVchSelect.txtPreFilterType = txtPreFilter1.TextBox1.Text
                frmFetchPenOrderVchSelect.tempvchtype = tempvchtype
                frmFetchPenOrderVchSelect.temprectype = temprectype
                frmFetchPenOrderVchSelect.temppartycode = temppartycode
                frmFetchPenOrderVchSelect.tmpDate = tmpDate
                frmFetchPenOrderVchSelect.openVchType = openVchType
                frmFetchPenOrderVchSelect.tempMCcode = tempMCcode
                frmFetchPenOrderVchSelect.tmpGetProcessRange = tmpGetProcessRange
                frmFetchPenOrderVchSelect.tmpPartyGrp = tmpPartyGrp
                frmFetchPenOrderVchSelect.tmpProcess = tmpProcess

                ' ShowDialog blocks until the user closes the selection form. Disposing the
                ' default instance afterwards means the next Selective choice gets a fresh form,
                ' so all the fields above must be set again each time.
                frmFetchPenOrderVchSelect.ShowDialog()
                frmFetchPenOrderVchSelect.Dispose()

                ' Focus returns to Apply/Clear so the user can load the list right after making
                ' the selective choice.
                Button4.Focus()
            End If

        End If
    End Sub

End Class
