' Part of a settings form that works on two grids and a searchable field list. T1 walks the first
' tmpGrdIndex columns of KpGridV1 and stores, in each GrdTag_ field, the index of the column whose
' Tag holds that field's own name. Other code can then reach columns by role instead of by fixed
' position. The txtSearch handlers keep ListBox1's selection on the first entry that starts with
' the typed text: KeyPress tests the text as it will be after the key, KeyUp checks the real text
' afterwards, and KeyDown takes Enter, which KeyPress lets through. The remaining handlers write a
' lookup choice into KpGridV2's current cell and set the width of that grid's column 6 from
' TextBox1.
Imports System.IO.Directory
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class frmConfigGridSetting4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the GrdTag_ index fields from the column tags. A field is written only when a matching
    ''' column is found, so a tag missing from the grid leaves its field holding whatever value it
    ''' had before, because T1 never resets the fields. If two columns carry the same tag, the later
    ''' column wins, since the assignments run in column order. tmpGrdIndex must not exceed the
    ''' number of columns, or the column lookup by position fails.
    ''' </summary>
    Private Sub T1()
        Dim R As Integer
        ' R runs from 0 to tmpGrdIndex - 1, so with tmpGrdIndex = 0 the body never runs. Example:
        ' if the column at position 3 has the tag "GrdTag_Qty", GrdTag_Qty becomes that column's
        ' Index. A column whose tag matches none of the strings below changes no field.
        For R = 0 To tmpGrdIndex - 1
            ' The tests are separate If statements with no Else, so every test runs for every
            ' column, even after one has matched. Each compares the whole tag text with one name.
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ItmName" Then GrdTag_ItmName = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ItemGRP" Then GrdTag_ItemGRP = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_MC" Then GrdTag_MC = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ItemAddFld1" Then GrdTag_ItemAddFld1 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ItemAddFld2" Then GrdTag_ItemAddFld2 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ItemAddFld3" Then GrdTag_ItemAddFld3 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ItemMRP" Then GrdTag_ItemMRP = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Qty" Then GrdTag_Qty = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Unit" Then GrdTag_Unit = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_FreeQty" Then GrdTag_FreeQty = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_FreeUnit" Then GrdTag_FreeUnit = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_FreeMU" Then GrdTag_FreeMU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ItemSrno" Then GrdTag_ItemSrno = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_AltQty" Then GrdTag_AltQty = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_AltUnit" Then GrdTag_AltUnit = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_FreeAU" Then GrdTag_FreeAU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ConFAU" Then GrdTag_ConFAU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ConFTypeAU" Then GrdTag_ConFTypeAU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_SubQty" Then GrdTag_SubQty = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_SubUnit" Then GrdTag_SubUnit = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_FreeSU" Then GrdTag_FreeSU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ConFSU" Then GrdTag_ConFSU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ConFTypeSU" Then GrdTag_ConFTypeSU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ListPriceAllUnit" Then GrdTag_ListPriceAllUnit = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_RatePerUnit" Then GrdTag_RatePerUnit = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ListPriceMU" Then GrdTag_ListPriceMU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ListPriceAU" Then GrdTag_ListPriceAU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ListPriceSU" Then GrdTag_ListPriceSU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_BCN" Then GrdTag_BCN = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ItemMultiPriceName" Then GrdTag_ItemMultiPriceName = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Para1" Then GrdTag_Para1 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Para2" Then GrdTag_Para2 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Para3" Then GrdTag_Para3 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Para4" Then GrdTag_Para4 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Para5" Then GrdTag_Para5 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_PriceCategory" Then GrdTag_PriceCategory = KpGridV1.Grid.Columns(R).Index

            ' The Bill tags are checked apart from the Qty, FreeQty, AltQty and SubQty tags above.
            ' A grid can carry both sets, and each field points only at the column with its own
            ' exact tag.
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_BillMainQty" Then GrdTag_BillMainQty = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_BillFreeMU" Then GrdTag_BillFreeMU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_BillAltQty" Then GrdTag_BillAltQty = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_BillFreeAU" Then GrdTag_BillFreeAU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_BillSubQty" Then GrdTag_BillSubQty = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_BillFreeSU" Then GrdTag_BillFreeSU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_BillMainPlusFree" Then GrdTag_BillMainPlusFree = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_BillAltPlusFree" Then GrdTag_BillAltPlusFree = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_BillSubPlusFree" Then GrdTag_BillSubPlusFree = KpGridV1.Grid.Columns(R).Index

            ' Discount and markup tags come in numbered pairs from 1 to 5. Each member of a pair
            ' is looked up on its own, so a grid with only some of them leaves the other fields
            ' unchanged.
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Discount1" Then GrdTag_Discount1 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_DisAmt1" Then GrdTag_DisAmt1 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Discount2" Then GrdTag_Discount2 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_DisAmt2" Then GrdTag_DisAmt2 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Discount3" Then GrdTag_Discount3 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_DisAmt3" Then GrdTag_DisAmt3 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Discount4" Then GrdTag_Discount4 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_DisAmt4" Then GrdTag_DisAmt4 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Discount5" Then GrdTag_Discount5 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_DisAmt5" Then GrdTag_DisAmt5 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_TotalDis" Then GrdTag_TotalDis = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_AfterDiscount" Then GrdTag_AfterDiscount = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Markup1" Then GrdTag_Markup1 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_MarkAmt1" Then GrdTag_MarkAmt1 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Markup2" Then GrdTag_Markup2 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_MarkAmt2" Then GrdTag_MarkAmt2 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Markup3" Then GrdTag_Markup3 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_MarkAmt3" Then GrdTag_MarkAmt3 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Markup4" Then GrdTag_Markup4 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_MarkAmt4" Then GrdTag_MarkAmt4 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Markup5" Then GrdTag_Markup5 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_MarkAmt5" Then GrdTag_MarkAmt5 = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_TotalMrk" Then GrdTag_TotalMrk = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_NetPriceAllUnit" Then GrdTag_NetPriceAllUnit = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_PerUnitSelection" Then GrdTag_PerUnitSelection = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_NetPriceMU" Then GrdTag_NetPriceMU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_NetPriceAU" Then GrdTag_NetPriceAU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_NetPriceSU" Then GrdTag_NetPriceSU = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_AmtBeforTax" Then GrdTag_AmtBeforTax = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_IGSTPer" Then GrdTag_IGSTPer = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_IGSTAmt" Then GrdTag_IGSTAmt = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_IGSTPer" Then GrdTag_IGSTPer = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_CessIGSTPer" Then GrdTag_CessIGSTPer = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_CessIGSTAmt" Then GrdTag_CessIGSTAmt = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ACessIGSTPer" Then GrdTag_ACessIGSTPer = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_ACessIGSTAmt" Then GrdTag_ACessIGSTAmt = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_CGSTPer" Then GrdTag_CGSTPer = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_CGSTAmt" Then GrdTag_CGSTAmt = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_SGSTPer" Then GrdTag_SGSTPer = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_SGSTAmt" Then GrdTag_SGSTAmt = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_TaxPer" Then GrdTag_TaxPer = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_TaxType" Then GrdTag_TaxType = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_TaxAmt" Then GrdTag_TaxAmt = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_NetAmt" Then GrdTag_NetAmt = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_HSNCode" Then GrdTag_HSNCode = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_AccountPost" Then GrdTag_AccountPost = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_Alias" Then GrdTag_Alias = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_NotionalPer" Then GrdTag_NotionalPer = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_NotionalAmt" Then GrdTag_NotionalAmt = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_DisStructure" Then GrdTag_DisStructure = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_MarkStructure" Then GrdTag_MarkStructure = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_MainUnit" Then GrdTag_MainUnit = KpGridV1.Grid.Columns(R).Index

            ' GrdTag_MainQty, GrdTag_Qty and GrdTag_BillMainQty are filled from three different
            ' tag strings, so the same grid can set all three to different columns.
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_MainQty" Then GrdTag_MainQty = KpGridV1.Grid.Columns(R).Index
            If KpGridV1.Grid.Columns(R).Tag = "GrdTag_TrackingID" Then GrdTag_TrackingID = KpGridV1.Grid.Columns(R).Index

        Next
    End Sub
    ''' <summary>
    ''' Runs after the key has changed the text, and selects the first entry that begins with the
    ''' full text. FindString returns -1 when nothing matches, and setting SelectedIndex to -1
    ''' clears the selection.
    ''' </summary>
    Private Sub txtSearch_KeyUp(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyUp
        ListBox1.SelectedIndex = ListBox1.FindString(txtSearch.Text)
    End Sub
    ''' <summary>
    ''' The guard means Enter does nothing while no entry is selected (SelectedIndex = -1). And
    ''' evaluates both sides, which is harmless here because both are plain property reads.
    ''' </summary>
    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        ' Enter shows the field found in the list again, as Button3 does.
        If e.KeyCode = Keys.Enter And ListBox1.SelectedIndex >= 0 Then Button3_Click(sender, e)
    End Sub
    Private Sub txtSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Enter (character 13, the value of Keys.Return) is left to KeyDown. Returning here keeps
        ' it out of the match test below, where no entry would match it and the character would be
        ' replaced.
        If Asc(e.KeyChar) = Keys.Return Then
            Exit Sub
        End If
        ' When the caret is at the start, which includes the case where all the text is selected,
        ' the box is emptied. The new key then begins a fresh search instead of being inserted
        ' before the old text.
        If txtSearch.SelectionStart = 0 Then txtSearch.Text = ""
        ' Backspace goes to the Else branch. Every other key is tested against the text it would
        ' produce.
        If e.KeyChar <> vbBack Then
            ' The next text is predicted by adding the key at the end, which assumes the caret is
            ' at the end. Example: with the entries "Item MRP" and "Item Name", the text "Item M"
            ' plus "R" gives "Item MR", which selects "Item MRP". FindString ignores case, so
            ' "item mr" selects the same entry.
            ListBox1.SelectedIndex = ListBox1.FindString(txtSearch.Text & e.KeyChar)
            ' No entry starts with the predicted text. The typed character is replaced before the
            ' text box handles it, and the -1 has already cleared the selection.
            If ListBox1.SelectedIndex = -1 Then e.KeyChar = ""
        Else
            ' Backspace has not removed its character yet, so this still matches the old text.
            ' KeyUp then searches again with the shorter text.
            ListBox1.SelectedIndex = ListBox1.FindString(txtSearch.Text)
        End If
    End Sub

#Region "Grid Lookup"
    ''' <summary>
    ''' Enter in the ListPriceOn lookup accepts the entry highlighted in its list. The choice is
    ''' copied into the lookup's own text box and then into the grid cell, so both hold the same
    ''' text.
    ''' </summary>
    Private Sub ListPriceOn_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListPriceOn.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ListPriceOn.TextBox1.Text = ListPriceOn.ListBox1.Text
            ' KpGridV2 must have a current cell here, or this line fails. The value is written
            ' before the lookup is hidden and focus goes back to the grid, so the cell already
            ' holds the choice when the grid becomes active.
            KpGridV2.Grid.CurrentCell.Value = ListPriceOn.TextBox1.Text
            ListPriceOn.Visible = False
            KpGridV2.Focus()
            ' DoEvents lets pending window messages, such as the repaint after the lookup is
            ' hidden, run before the handler returns.
            Application.DoEvents()
        End If
    End Sub
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Val reads only the leading number, so "120px" gives 120, and empty or non-numeric text
        ' gives 0. A fractional result is rounded when it becomes the integer width. Column 6 is
        ' the seventh column, so KpGridV2 must have at least seven columns.
        KpGridV2.Grid.Columns(6).Width = Val(TextBox1.Text)
    End Sub
#End Region
End Class
