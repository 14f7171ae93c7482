' A pending-reference picker form whose load handler hides the filter rows, sets up the pre-filter
' choices and reads column widths from parameterconfig. btnFltr_Click copies up to three filter
' rows into the shared temp fields and sets the title from temprectype and tempvchtype. It then
' calls either a LoadJobWorkOutVchfltr or a LoadPurchaseOrderVchfltr variant, chosen by how many
' rows are chained. The form depends on tempvchtype, temprectype and the ConfInventoryVij flags
' already holding their values. Button2 re-enables the caller's pre-filter controls and closes the
' form.
Partial Public Class frmFetchPendingOrderVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the form on every load, so no filter settings or list rows from an earlier use carry
    ''' over.
    ''' </summary>
    Private Sub frmFetchPendingOrderVch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        firstTimeActive = False
        ' Every filter-row control, including both filter buttons, starts hidden. btnFltr_Click
        ' later reads the texts of these same listcol, filterslst, fltrvalue and AndOrEnd
        ' controls.
        lblf4fltr.Text = "(Press F4 to apply filter on Reference List)"
        lbrmrk.Visible = False
        lbfltr.Visible = False
        listcol.Visible = False
        filterslst.Visible = False
        fltrvalue.Visible = False
        listcol2.Visible = False
        filterslst2.Visible = False
        fltrvalue2.Visible = False
        listcol3.Visible = False
        filterslst3.Visible = False
        fltrvalue3.Visible = False
        AndOrEnd.Visible = False
        AndOrEnd3.Visible = False
        btnFltr.Visible = False
        btnfltrclr.Visible = False
        Button3.Visible = False

        ' Only voucher type 5 sets EnterKey_NotValid and shows Label2, lbrmrk, Button3 and the
        ' material-centre list box. For any other type, the label and the whole txtMatCentre
        ' control are hidden.
        If tempvchtype = 5 Then
            EnterKey_NotValid = True
            Label2.Visible = True
            txtMatCentre.ListBox1.Visible = True
            lbrmrk.Visible = True
            Button3.Visible = True
        Else
            Label2.Visible = False
            txtMatCentre.Visible = False
        End If


        Dim Rst1 As New ADODB.Recordset
        Dim CmdStr As String
        ' Only rows with itemgrpcode = -1 are read. Columns v1 to v5 give the widths, and the
        ' other selected columns are not used here.
        CmdStr = "select numberofparameter,p1,p2,p3,p4,p5,v1,v2,v3,v4,v5 from parameterconfig where itemgrpcode=-1"
        Rst1 = C_EQ.RunSqlQueryReturn(CmdStr, 1)

        ' Rows are read in order, so when several match, the last non-null value of each column
        ' wins. A null value leaves that hsize as it was, and an empty result leaves all five
        ' unchanged.
        Do While Not Rst1.EOF
            If Not IsDBNull(Rst1.Fields("v5").Value) Then
                ' Each stored value is scaled by 8. For example, v5 = 15 gives hsize5 = 120.
                hsize5 = Rst1.Fields("v5").Value * 8
            End If
            If Not IsDBNull(Rst1.Fields("v1").Value) Then
                hsize1 = Rst1.Fields("v1").Value * 8
            End If
            If Not IsDBNull(Rst1.Fields("v2").Value) Then
                hsize2 = Rst1.Fields("v2").Value * 8
            End If
            If Not IsDBNull(Rst1.Fields("v3").Value) Then
                hsize3 = Rst1.Fields("v3").Value * 8
            End If
            If Not IsDBNull(Rst1.Fields("v4").Value) Then
                hsize4 = Rst1.Fields("v4").Value * 8
            End If
            Rst1.MoveNext()
        Loop
        Rst1.Close()
        ' The list is rebuilt from empty on each load so the options are not added twice when the
        ' form is loaded again.
        txtPreFilter1.ListBox1.Items.Clear()
        txtPreFilter1.ListBox1.Items.Add("All")
        ' "Open Job Card No" is offered only when job card numbers are enabled and the voucher
        ' type is not 42. It then sits between "All" and "Tracking ID".
        If ConfInventoryVij.EnableJobCardNo And tempvchtype <> 42 Then
            txtPreFilter1.ListBox1.Items.Add("Open Job Card No")
        End If
        txtPreFilter1.ListBox1.Items.Add("Tracking ID")
        txtPreFilter1.ListBox1.Items.Add("Ref No")
        txtPreFilter1.ListBox1.Items.Add("Item Name")
        txtPreFilter1.ListBox1.Items.Add("Item Alias")
        ' The list and its text box are both set, so the shown choice matches the selected one;
        ' "All" is the default pre-filter field.
        txtPreFilter1.ListBox1.Text = "All"
        txtPreFilter1.TextBox1.Text = "All"
        txtPreFilter2.ListBox1.Items.Clear()
        txtPreFilter2.ListBox1.Items.Add("Containing")
        txtPreFilter2.ListBox1.Items.Add("Having")
        txtPreFilter2.ListBox1.Items.Add("Not Having")
        txtPreFilter2.ListBox1.Items.Add("Starting")
        txtPreFilter2.ListBox1.Items.Add("Selective")
        ' "Having" is the default condition. The condition and value selectors start disabled, so
        ' only the field choice can be changed at first.
        txtPreFilter2.ListBox1.Text = "Having"
        txtPreFilter2.TextBox1.Text = "Having"
        txtPreFilter2.Enabled = False
        txtPreFilter3.Enabled = False
        txtPreFilter3.TextBox1.Text = ""
        Button4.Text = "Apply"
        ' Both items and columns are removed, so the list is fully empty until a loader fills it
        ' again.
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()
    End Sub

    Private Sub MastList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles MastList.ColumnClick

    End Sub

    ''' <summary>
    ''' Puts the pre-filter controls and Button4 back in a usable state before the form closes.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        txtPreFilter1.Enabled = True
        txtPreFilter2.Enabled = True
        txtPreFilter3.Enabled = True
        Button4.Enabled = True

        ' Focus is set while the form is still open, just before Close.
        txtPreFilter1.Focus()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the Checked state of every MastList item to match the select-all box; an empty list
    ''' leaves nothing to change.
    ''' </summary>
    Private Sub selectall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selectall.CheckedChanged
        Dim i As Integer
        If selectall.Checked = True Then
            For i = 0 To MastList.Items.Count - 1
                MastList.Items(i).Checked = True

            Next i
        Else
            For i = 0 To MastList.Items.Count - 1

                MastList.Items(i).Checked = False
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Applies the filter rows. AndOrEnd joins rows 1 and 2, and AndOrEnd3 joins rows 2 and 3;
    ''' "End" stops the chain.
    ''' </summary>
    Private Sub btnFltr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFltr.Click
        ' Only rows up to the first "End" are copied into the temp fields. Later rows keep
        ' whatever they held before. If AndOrEnd matches none of the three cases, for example when
        ' it is empty, no field is copied and no loader below is called.
        If AndOrEnd.ListBox1.Text = "End" Then
            templstcol = listcol.ListBox1.Text
            tempfltrcndtn = filterslst.ListBox1.Text
            tempfltrvalue = fltrvalue.TextBox1.Text
        ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And AndOrEnd3.ListBox1.Text = "End" Then
            templstcol = listcol.ListBox1.Text
            tempfltrcndtn = filterslst.ListBox1.Text
            tempfltrvalue = fltrvalue.TextBox1.Text
            templstcol2 = listcol2.ListBox1.Text
            tempfltrcndtn2 = filterslst2.ListBox1.Text
            tempfltrvalue2 = fltrvalue2.TextBox1.Text
        ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or") Then
            templstcol = listcol.ListBox1.Text
            tempfltrcndtn = filterslst.ListBox1.Text
            tempfltrvalue = fltrvalue.TextBox1.Text
            templstcol2 = listcol2.ListBox1.Text
            tempfltrcndtn2 = filterslst2.ListBox1.Text
            tempfltrvalue2 = fltrvalue2.TextBox1.Text
            templstcol3 = listcol3.ListBox1.Text
            tempfltrcndtn3 = filterslst3.ListBox1.Text
            tempfltrvalue3 = fltrvalue3.TextBox1.Text
        End If

        ' The first matching case sets the title. The checks on temprectype alone come before any
        ' check on tempvchtype. So temprectype = 5 with tempvchtype = 11 gives the sale order
        ' title, not the material outward one.
        If temprectype = 1 Or temprectype = 2 Then
            lblTitle.Text = "Pending Sale Quotation References"
        ElseIf temprectype = 16 Or temprectype = 17 Then
            lblTitle.Text = "Pending Purchase Quotation References"
        ElseIf temprectype = 18 Or temprectype = 21 Then
            lblTitle.Text = "Pending Purchase Order References"
        ElseIf temprectype = 3 Or temprectype = 5 Then
            lblTitle.Text = "Pending Sale Order References"
        ElseIf temprectype = 38 Then
            lblTitle.Text = "Pending Purchase Requisition References"
        ElseIf temprectype = 39 Then
            lblTitle.Text = "Pending Production Order References"
        ElseIf temprectype = 37 Then
            lblTitle.Text = "Pending In-House Requisitions References"
        ElseIf tempvchtype = 11 And temprectype <> 41 Then
            lblTitle.Text = "Pending Material Outward References"
        ElseIf tempvchtype = 11 And temprectype = 41 Then
            ' For record type 41, the title names either all processes or the text that
            ' C_MS.MasterCode2Name returns for tmpProcess. Example: tempvchtype = 4, temprectype =
            ' 41, tmpGetProcessRange = "ALL" gives "Pending Job Card References , All Process ".
            If tmpGetProcessRange = "ALL" Then
                lblTitle.Text = "Pending Job Card References , All Process "
            Else
                lblTitle.Text = "Pending Job Card References ,  Process :  " & C_MS.MasterCode2Name(tmpProcess)
            End If
        ElseIf tempvchtype = 4 And temprectype <> 41 Then
            lblTitle.Text = "Pending Material Inward References"
        ElseIf tempvchtype = 4 And temprectype = 41 Then
            If tmpGetProcessRange = "ALL" Then
                lblTitle.Text = "Pending Job Card References , All Process "
            Else
                lblTitle.Text = "Pending Job Card References ,  Process :  " & C_MS.MasterCode2Name(tmpProcess)
            End If
        ElseIf tempvchtype = 8 And temprectype = 41 Then
            If tmpGetProcessRange = "ALL" Then
                lblTitle.Text = "Pending Job Card References , All Process "
            Else
                lblTitle.Text = "Pending Job Card References ,  Process :  " & C_MS.MasterCode2Name(tmpProcess)
            End If
        ElseIf tempvchtype = 5 And temprectype = 41 Then
            If tmpGetProcessRange = "ALL" Then
                lblTitle.Text = "Pending Job Card References , All Process "
            Else
                lblTitle.Text = "Pending Job Card References ,  Process :  " & C_MS.MasterCode2Name(tmpProcess)
            End If
        Else
            ' Any other combination clears the title.
            lblTitle.Text = ""
        End If


        ' The first matching pair of record and voucher types, along with its config flag, sends
        ' the copied filter values to a LoadJobWorkOutVchfltr variant. The variant chosen takes
        ' one, two or three rows, using the same AndOrEnd tests as above.
        If ConfInventoryVij.EnableJobWorkOutSite = True And temprectype = 20 And tempvchtype = 11 Then
            If AndOrEnd.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr(templstcol, tempfltrcndtn, tempfltrvalue)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And AndOrEnd3.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr2(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or") Then
                Call LoadJobWorkOutVchfltr3(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2, templstcol3, tempfltrcndtn3, tempfltrvalue3)
            End If
        ElseIf ConfInventoryVij.EnableJobWork = True And temprectype = 4 And tempvchtype = 4 Then
            If AndOrEnd.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr(templstcol, tempfltrcndtn, tempfltrvalue)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And AndOrEnd3.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr2(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or") Then
                Call LoadJobWorkOutVchfltr3(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2, templstcol3, tempfltrcndtn3, tempfltrvalue3)
            End If
        ElseIf temprectype = 12 And tempvchtype = 42 Then
            If AndOrEnd.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr(templstcol, tempfltrcndtn, tempfltrvalue)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And AndOrEnd3.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr2(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or") Then
                Call LoadJobWorkOutVchfltr3(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2, templstcol3, tempfltrcndtn3, tempfltrvalue3)
            End If
        ElseIf (ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True And temprectype = 29 And tempvchtype = 4) Or (temprectype = 12 And tempvchtype = 11) Then
            If AndOrEnd.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr(templstcol, tempfltrcndtn, tempfltrvalue)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And AndOrEnd3.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr2(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or") Then
                Call LoadJobWorkOutVchfltr3(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2, templstcol3, tempfltrcndtn3, tempfltrvalue3)
            End If
        ElseIf ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True And temprectype = 28 And tempvchtype = 11 Then
            If AndOrEnd.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr(templstcol, tempfltrcndtn, tempfltrvalue)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And AndOrEnd3.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr2(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or") Then
                Call LoadJobWorkOutVchfltr3(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2, templstcol3, tempfltrcndtn3, tempfltrvalue3)
            End If
        ElseIf (ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_TrackFinishGoods = True And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePendingOrderItemWise = True And temprectype = 29 And tempvchtype = 4) Or (temprectype = 12 And tempvchtype = 11) Then
            If AndOrEnd.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr(templstcol, tempfltrcndtn, tempfltrvalue)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And AndOrEnd3.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr2(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or") Then
                Call LoadJobWorkOutVchfltr3(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2, templstcol3, tempfltrcndtn3, tempfltrvalue3)
            End If
        ElseIf temprectype = 45 Then
            If AndOrEnd.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr(templstcol, tempfltrcndtn, tempfltrvalue)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And AndOrEnd3.ListBox1.Text = "End" Then
                Call LoadJobWorkOutVchfltr2(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or") Then
                Call LoadJobWorkOutVchfltr3(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2, templstcol3, tempfltrcndtn3, tempfltrvalue3)
            End If
        Else
            ' Every combination not matched above uses the LoadPurchaseOrderVchfltr variants, with
            ' the same one-, two- or three-row choice.
            If AndOrEnd.ListBox1.Text = "End" Then
                Call LoadPurchaseOrderVchfltr(templstcol, tempfltrcndtn, tempfltrvalue)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And AndOrEnd3.ListBox1.Text = "End" Then
                Call LoadPurchaseOrderVchfltr2(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2)
            ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or") Then
                Call LoadPurchaseOrderVchfltr3(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2, templstcol3, tempfltrcndtn3, tempfltrvalue3)
            End If
        End If
    End Sub
End Class
