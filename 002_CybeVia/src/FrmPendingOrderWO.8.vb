' Drives a form that lists pending reference vouchers and lets the user narrow the list with up to
' three chained column filters. On load it hides the filter controls, fills a material-centre
' picker when tempvchtype is 5, and reads width factors from parameterconfig into the hsize
' fields. btnfltrclr_Click resets the filter area, reloads the full list and fills the pickers
' from MastList's column headers. The AndOrEnd and AndOrEnd3 connectors then reveal the second and
' third rows as the user picks And or Or. btnFltr_Click copies the visible conditions into shared
' temp fields, sets the title from temprectype and tempvchtype, and hands the conditions to the
' matching LoadPurchaseOrderVchfltr variant.
Partial Public Class FrmPendingOrderWO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every filter-row control and both filter buttons start hidden here; btnfltrclr_Click is the
    ''' code in this class that shows them again.
    ''' </summary>
    Private Sub frmFetchPendingOrderVch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        firstTimeActive = False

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


        ' Only voucher type 5 gets the material-centre picker; for every other type the Else
        ' branch hides Label2 and txtMatCentre, and the list is never filled.
        If tempvchtype = 5 Then

            ' EnterKey_NotValid is set only on this path and is never reset anywhere in this
            ' class.
            EnterKey_NotValid = True

            Label2.Visible = True
            txtMatCentre.ListBox1.Visible = True
            lbrmrk.Visible = True
            Button3.Visible = True

            txtMatCentre.ListBox1.Focus()

            txtMatCentre.ListBox1.Items.Clear()
            txtMatCentre.ListBox1.Refresh()

            Dim tmpSql As String

            ' The picker lists names of master1 rows of mastertype 11 whose code appears as mccode
            ' in vchitemref for the current temprectype; for temprectype 41 those rows are further
            ' limited to the ones whose v4 is in the process list held in tmpProcess.
            If temprectype = 41 And tempvchtype = 5 Then

                ' Keeps only the digits, commas, hyphens and spaces of tmpProcess, so the value
                ' can be pasted straight into the IN(...) list; for example "12, 15" stays as it
                ' is, while "12;x" becomes "12". A Nothing tmpProcess is treated as an empty
                ' string.
                Dim safeProcess As String = New String(If(tmpProcess, "").Where(Function(ch) Char.IsDigit(ch) OrElse ch = ","c OrElse ch = "-"c OrElse ch = " "c).ToArray())
                tmpSql = "select name from master1 as m where m.mastertype=11 and m.code in(select mccode from vchitemref as v where v.rectype=" & temprectype & " and v.v4 in(" & safeProcess & ")  )"

            ElseIf temprectype = 3 And tempvchtype = 5 Then
                ' This branch and the Else branch build the same query, which filters vchitemref
                ' by rectype alone.
                tmpSql = "select name from master1 as m where m.mastertype=11 and m.code in(select mccode from vchitemref as v where v.rectype=" & temprectype & "  )"

            Else
                tmpSql = "select name from master1 as m where m.mastertype=11 and m.code in(select mccode from vchitemref as v where v.rectype=" & temprectype & "  )"

            End If

            Dim rssome22 As New ADODB.Recordset

            rssome22 = C_EQ.RunSqlQueryReturn(tmpSql, 1)

            ' Each row is appended and item 0 is reselected on every pass, so after the loop the
            ' first name is both selected and copied into TextBox1. With no rows the list stays
            ' empty and TextBox1 keeps whatever text it already had.
            While (Not rssome22.EOF)
                txtMatCentre.ListBox1.Items.Add(rssome22.Fields("name").Value)
                txtMatCentre.ListBox1.SelectedItem = txtMatCentre.ListBox1.Items.Item(0)
                txtMatCentre.TextBox1.Text = txtMatCentre.ListBox1.Text

                rssome22.MoveNext()
            End While
            rssome22.Close()

        Else


            Label2.Visible = False
            txtMatCentre.Visible = False
        End If

        Dim tmpSql1 As String
        Dim rssomesize As New ADODB.Recordset
        ' Only the parameterconfig row with itemgrpcode -1 is read; numberofparameter and p1 to p5
        ' are selected, but only v1 to v5 are used below.
        tmpSql1 = "select numberofparameter,p1,p2,p3,p4,p5,v1,v2,v3,v4,v5 from parameterconfig where itemgrpcode=-1"
        rssomesize = C_EQ.RunSqlQueryReturn(tmpSql1, 1)

        ' Each non-null v value is multiplied by 8 into the matching hsize field, e.g. v1 = 12
        ' gives hsize1 = 96. A null leaves that field at its previous value, and if several rows
        ' match, the last non-null value in each column wins.
        While (Not rssomesize.EOF)
            If Not IsDBNull(rssomesize.Fields("v5").Value) Then
                hsize5 = rssomesize.Fields("v5").Value * 8
            End If
            If Not IsDBNull(rssomesize.Fields("v1").Value) Then
                hsize1 = rssomesize.Fields("v1").Value * 8
            End If
            If Not IsDBNull(rssomesize.Fields("v2").Value) Then
                hsize2 = rssomesize.Fields("v2").Value * 8
            End If
            If Not IsDBNull(rssomesize.Fields("v3").Value) Then
                hsize3 = rssomesize.Fields("v3").Value * 8
            End If
            If Not IsDBNull(rssomesize.Fields("v4").Value) Then
                hsize4 = rssomesize.Fields("v4").Value * 8
            End If
            rssomesize.MoveNext()
        End While
        rssomesize.Close()
    End Sub

    Private Sub MastList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles MastList.ColumnClick

    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()

    End Sub
    ''' <summary>
    ''' Ticks or unticks every row of MastList to match the selectall checkbox; an empty list leaves
    ''' nothing to change.
    ''' </summary>
    Private Sub selectall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selectall.CheckedChanged
        If selectall.Checked Then

            For index = 0 To MastList.Items.Count - 1
                MastList.Items(index).Checked = True
            Next
        Else

            For index = 0 To MastList.Items.Count - 1

                MastList.Items(index).Checked = False
            Next
        End If

    End Sub
    ''' <summary>
    ''' Applies the filter in three stages: copy the visible conditions into the shared fields, set
    ''' the title, then reload the list unless a job-work setting stops it first.
    ''' </summary>
    Private Sub btnFltr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFltr.Click

        ' The connector values decide how many rows are read: "End" takes row one only, And/Or
        ' followed by End takes two rows, and And/Or followed by And/Or takes all three. Fields of
        ' rows not read keep the values from an earlier apply. If AndOrEnd holds any other text,
        ' nothing is copied here and no load runs below.
        If AndOrEnd.ListBox1.Text = "End" Then

            templstcol = listcol.ListBox1.Text
            tempfltrcndtn = filterslst.ListBox1.Text
            tempfltrvalue = fltrvalue.TextBox1.Text

        ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "End") Then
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


        ' Branches are tested in order, so a rectype match wins over the vchtype tests below; for
        ' example temprectype 3 with tempvchtype 11 gets the Sale Order title, not Material
        ' Outward. The rectype 41 titles name the process through C_MS.MasterCode2Name unless
        ' tmpGetProcessRange is "ALL".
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

            If tmpGetProcessRange = "ALL" Then
                lblTitle.Text = "Pending Work Order References , All Process "
            Else
                lblTitle.Text = "Pending Work Order References ,  Process :  " & C_MS.MasterCode2Name(tmpProcess)
            End If

        ElseIf tempvchtype = 4 And temprectype <> 41 Then
            lblTitle.Text = "Pending Material Inward References"

        ElseIf tempvchtype = 4 And temprectype = 41 Then

            If tmpGetProcessRange = "ALL" Then
                lblTitle.Text = "Pending Work Order References , All Process "
            Else
                lblTitle.Text = "Pending Work Order References ,  Process :  " & C_MS.MasterCode2Name(tmpProcess)
            End If

        ElseIf tempvchtype = 8 And temprectype = 41 Then

            If tmpGetProcessRange = "ALL" Then
                lblTitle.Text = "Pending Work Order References , All Process "
            Else
                lblTitle.Text = "Pending Work Order References ,  Process :  " & C_MS.MasterCode2Name(tmpProcess)
            End If
        ElseIf tempvchtype = 5 And temprectype = 41 Then

            If tmpGetProcessRange = "ALL" Then
                lblTitle.Text = "Pending Work Order References , All Process "
            Else
                lblTitle.Text = "Pending Work Order References ,  Process :  " & C_MS.MasterCode2Name(tmpProcess)
            End If

        Else
            ' No listed rectype/vchtype pair matched, so the title is blanked rather than left
            ' from an earlier call.
            lblTitle.Text = ""
        End If

        ' When EnableJobWorkOutSite is on for rectype 20 with vchtype 11, or EnableJobWork is on
        ' for rectype 4 with vchtype 4, the handler stops after setting the title, so the list is
        ' not reloaded with the filter.
        If ConfInventoryVij.EnableJobWorkOutSite And temprectype = 20 And tempvchtype = 11 Then

            Exit Sub

        ElseIf ConfInventoryVij.EnableJobWork And temprectype = 4 And tempvchtype = 4 Then

            Exit Sub

        End If


        ' Calls the loader that takes the same number of conditions as were copied above, passing
        ' the shared fields in row order; the And/Or choices themselves are not passed as
        ' arguments.
        If AndOrEnd.ListBox1.Text = "End" Then
            LoadPurchaseOrderVchfltr(templstcol, tempfltrcndtn, tempfltrvalue)
        ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "End") Then
            LoadPurchaseOrderVchfltr2(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2)
        ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or") Then
            LoadPurchaseOrderVchfltr3(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2, templstcol3, tempfltrcndtn3, tempfltrvalue3)
        End If

    End Sub
    ''' <summary>
    ''' Resets the filter area: reloads the unfiltered list with LoadPurchaseOrderVch(0), shows row
    ''' one with both buttons, and hides rows two and three together with the second connector.
    ''' </summary>
    Private Sub btnfltrclr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfltrclr.Click
        LoadPurchaseOrderVch(0)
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

        ' The texts and lists are refilled below; the column pickers are filled after the reload,
        ' so they list the headers MastList has at that point.
        listcol.TextBox1.Text = ""
        filterslst.TextBox1.Text = ""
        fltrvalue.TextBox1.Text = ""
        AndOrEnd.TextBox1.Text = ""
        listcol.ListBox1.Items.Clear()
        listcol2.ListBox1.Items.Clear()
        listcol3.ListBox1.Items.Clear()
        filterslst.ListBox1.Items.Clear()
        filterslst2.ListBox1.Items.Clear()
        filterslst3.ListBox1.Items.Clear()
        AndOrEnd.ListBox1.Items.Clear()
        AndOrEnd3.ListBox1.Items.Clear()
        For Each column As ColumnHeader In MastList.Columns
            listcol.ListBox1.Items.Add(column.Text)
            listcol2.ListBox1.Items.Add(column.Text)
            listcol3.ListBox1.Items.Add(column.Text)

        Next
        listcol.Focus()

        ' Each condition row gets the same four operator names; they are only offered here and are
        ' interpreted by the LoadPurchaseOrderVchfltr loaders.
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


        ' Both connectors default to "End", so a filter applied without touching them uses row one
        ' only.
        AndOrEnd.ListBox1.Items.Add("End")
        AndOrEnd.ListBox1.Items.Add("And")
        AndOrEnd.ListBox1.Items.Add("Or")
        AndOrEnd.ListBox1.Text = "End"

        AndOrEnd3.ListBox1.Items.Add("End")
        AndOrEnd3.ListBox1.Items.Add("And")
        AndOrEnd3.ListBox1.Items.Add("Or")
        AndOrEnd3.ListBox1.Text = "End"

    End Sub

    ''' <summary>
    ''' Each picker is raised above its neighbours when it or its inner text box takes focus, so its
    ''' ListBox1 is drawn over any controls that overlap it.
    ''' </summary>
    Private Sub AndOrEnd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd.GotFocus
        AndOrEnd.BringToFront()
    End Sub

    Private Sub AndOrEnd_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd.Text_Change

    End Sub

    Private Sub AndOrEnd_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd.Text_GotFocus
        AndOrEnd.BringToFront()
    End Sub

    ''' <summary>
    ''' Validating and Validated run the same logic: "End" hides row two and the third connector,
    ''' while And or Or shows them and moves focus to row two's column picker. Row three itself is
    ''' not hidden here, and any other text leaves visibility unchanged.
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

    Private Sub AndOrEnd3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd3.GotFocus
        AndOrEnd3.BringToFront()
    End Sub

    Private Sub AndOrEnd3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd3.Text_Change

    End Sub

    Private Sub AndOrEnd3_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd3.Text_GotFocus
        AndOrEnd3.BringToFront()
    End Sub

    ''' <summary>
    ''' Same rule one level down: "End" hides row three, And or Or shows it and moves focus to
    ''' listcol3. Validating below repeats this, so the outcome does not depend on which of the two
    ''' events fires.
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

    ''' <summary>
    ''' Every column and operator picker follows the same raise-on-focus pattern as the connectors,
    ''' both for the control and for its inner text box.
    ''' </summary>
    Private Sub listcol_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles listcol.GotFocus
        listcol.BringToFront()

    End Sub
    Private Sub listcol2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles listcol2.GotFocus
        listcol2.BringToFront()

    End Sub
    Private Sub listcol3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles listcol3.GotFocus
        listcol3.BringToFront()

    End Sub
    Private Sub filterslst_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterslst.GotFocus
        filterslst.BringToFront()

    End Sub
    Private Sub filterslst2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterslst2.GotFocus
        filterslst2.BringToFront()

    End Sub
    Private Sub filterslst3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterslst3.GotFocus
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

    Private Sub listcol_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles listcol.Text_GotFocus
        listcol.BringToFront()
    End Sub
    Private Sub listcol2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles listcol2.Text_GotFocus
        listcol2.BringToFront()

    End Sub

    Private Sub listcol3_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listcol3.Text_GotFocus
        listcol3.BringToFront()
    End Sub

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
    ''' Closes the GroupBox1 panel, re-enables Button1 and PictureBox1, and returns focus to
    ''' MastList.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        GroupBox1.Visible = False
        Button1.Enabled = True
        PictureBox1.Enabled = True
        MastList.Focus()
    End Sub


    ''' <summary>
    ''' A double-click and the Enter key in ListBox1 both reuse Button5_Click; on the KeyDown path
    ''' the KeyEventArgs is passed as the plain EventArgs.
    ''' </summary>
    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        Button5_Click(sender, e)
    End Sub

    Private Sub ListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Button5_Click(sender, e)
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub

    Private Sub MastList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MastList.SelectedIndexChanged

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
