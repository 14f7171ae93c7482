' Lets the user drag this borderless-style form by its title label, and saves an item bundle. The
' drag handlers share the drag flag and the mousex and mousey offsets. Saving, from the button or
' a keyboard shortcut, first updates the BundleUID row's prices and narration, then replaces the
' MasterBundle rows for this item and grid entry with the current grid rows. Only when both steps
' succeed does it hand back the quantity and amount, set CompInfo.YesNoClick to 1 and close.
Imports System.IO.Directory
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.ControlChars
Imports ADODB             'NOTE :ActiveX Data Object Library (2.8 or 6.0)
Imports GALRAZO


Partial Public Class frmItemBundleConfig
    Inherits System.Windows.Forms.Form


    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Keeps the cursor's offset from the form's corner so the form does not jump. For example,
        ' with the cursor at X=500 and Left=420, mousex is 80, and moving the cursor to 600 puts
        ' Left at 520.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Empty or non-numeric price text is saved as 0. Single
        ' quotes in the remarks are doubled so they stay inside the SQL string.
        Try
            C_EQ.RunTmpSqlQueryExecute("Update BundleUID set MRP= " & KP_DoubleValue(txtMRP.TextBox1.Text) & " , SalePrice1 = " & KP_DoubleValue(txtSalePrice1.TextBox1.Text) & "  , SalePrice2 = " & KP_DoubleValue(txtSalePrice2.TextBox1.Text) & " , SalePrice3 = " & KP_DoubleValue(txtSalePrice3.TextBox1.Text) & " , Narration = '" & Replace(txtRemarks.TextBox1.Text, "'", "''") & "'  where SrNo = " & MCSrno & " and ItemSrno = " & ItemGridSrno, 1)
            ' Runs only after the BundleUID update succeeds. A failure in either step shows the
            ' message and returns, so the form stays open and YesNoClick is not set to 1.
            InsertGridBinChanges(MCSrno)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        ' The label texts are kept in shared variables so they are still available after the form
        ' closes.
        tmpBundleQty = lblMainQty.Text
        tmpBundleAmount = lblAmount.Text
        CompInfo.YesNoClick = 1
        Me.Close()

    End Sub

    Private Sub InsertGridBinChanges(ByVal GridRowIndex As Integer)
        ' Any error, such as CDbl on an empty cell, ends the sub and is passed to the caller. The delete and
        ' any rows inserted before the error stay in place.
        On Error GoTo eDelBincodeCode

        Dim didcObject As Guid = New Guid("00000535-0000-0010-8000-00AA006D2EA4")
        Dim itmRcd As ADODB.Recordset = New ADODB.Recordset
        Dim i As Integer

        ' Clearing the existing rows first means saving again replaces this bundle's rows instead
        ' of adding duplicates.
        itmRcd = C_EQ.RunTmpSqlQueryExecute("Delete from  MasterBundle  where VchItemSrno = " & ItemGridSrno & " and GridSN = " & MCSrno, 1)

        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The loop stops at the first row with an empty name, so any filled rows below a blank
            ' row are not saved.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value = Nothing Then Exit For
            ' Uses the 1-based row position (i + 1) as the line number and turns name and unit
            ' text into codes through MasterName2Code. The date goes in as a #dd-MMM-yyyy#
            ' literal. MainPrice fills three columns. Appending "" turns an empty narration into
            ' an empty string before its quotes are doubled.
            itmRcd = C_EQ.RunTmpSqlQueryExecute("Insert into  MasterBundle VALUES (" & tmpVchCode & "," & VchType & ",'" & VchNo & "'," & ItemGridSrno & "," & MCSrno & " ,#" & Format(Dated, "dd-MMM-yyyy") & "# ," & ItemCode & "," & MCCode & "," & BINCode & "," & (i + 1) & "," & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value, 6, 0) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) & "," & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value, 8, 0) & "," & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value, 8, 0) & "," & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value, 8, 0) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value) & "," & KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value & ",0,0,0," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup).Value) & ",'" & LotUID & "'," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdPrice).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdAmount).Value) & ",0,0,0,'" & Replace(KpGridW1.Grid.Rows(i).Cells(GrdTag_Narration).Value & "", "'", "''") & "') ", 1)
        Next

    eDelBincodeCode:
        If Err.Number <> 0 Then Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub

    End Sub

    Private Sub frmItemBundleConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form even when saving is disabled. The save shortcuts (Ctrl+S, Alt+S
        ' and F2) are checked only after this and only while cmdSave is enabled.
        If e.KeyCode = Keys.Escape Then Me.Close()
        If cmdSave.Enabled = False Then Exit Sub
        If (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) _
            Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True) Then cmdSave_Click(sender, e)
    End Sub


End Class
