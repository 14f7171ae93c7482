' Lets the user edit and save a grid layout in which each column of KpGridV1 is described by one
' row of KpGridV2, holding the caption, width, tag id, field type and a sequence value. Saving
' runs in a fixed order: a sequence check on column 6, a Yes/No confirmation, an all-or-none check
' on parameter tag rows when parameter details are enabled, then a copy of every row into
' udtudtGridSets and of three text boxes into ConfVoucherSeries, and finally UpdateGridConfig for
' tmpSeriesCode. The focus handlers switch the selection colour, Button7 unhides everything, and
' ListBox1 drives the selection of ListBox2. YesNoClick is reset to 0 before each Yes/No dialog
' and read after it closes, and 0 is treated as No.
Partial Public Class frmConfigGridSetting4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entering a cell clears GridValueValid and shows the selection in Silver; the lost-focus
    ''' handler below sets it back to White, so the highlight only shows while a cell has focus.
    ''' </summary>
    Private Sub KpGridV1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellGotFocus
        GridValueValid = False
        KpGridV1.BackColor = Color.Transparent
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub
    Private Sub KpGridV1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellLostFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Gives the grid control the same transparent background that is set again each time a cell
    ''' gets focus.
    ''' </summary>
    Private Sub KpGridV1_Load_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Load
        KpGridV1.BackColor = Color.Transparent
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The Chk_Grd_Para flags start False and only become True when the scan below finds a
        ' visible row carrying that tag.
        Dim Chk_Grd_Para1, Chk_Grd_Para2, Chk_Grd_Para3, Chk_Grd_Para4, Chk_Grd_Para5, blnChkOK As Boolean
        Dim i, qryrocount, ictr, SRno As Integer
        SRno = 25
        Try
            SRno = 26
            SRno = 27
            ' Compares each row's column 6 value with the next row's, but only when the next row
            ' is visible; stopping at ColumnCount - 2 keeps ictr + 1 within one row per column.
            ' For values 1, 3, 2 the second row (3 > 2) raises the warning.
            For ictr = 0 To KpGridV1.Grid.ColumnCount - 2
                If KpGridV2.Grid.Rows(ictr).Cells(6).Value > Val(KpGridV2.Grid.Rows(ictr + 1).Cells(6).Value) And KpGridV2.Grid.Rows(ictr + 1).Visible Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Invalid Sequence !"
                    frmMsgYesNo.lblMsg.Text = "It is recomended to maintane  the item grid fields in Sequence. Do you want to continue?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' Answering No puts the cursor on the out-of-order row and abandons the save;
                    ' answering Yes stops checking the remaining rows and goes on to the save
                    ' prompt.
                    If YesNoClick = 0 Then
                        KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(ictr).Cells(0)
                        Exit Sub
                    Else
                        Exit For
                    End If
                End If
            Next

            ' ReDim without Preserve leaves tmpGrdIndex + 1 elements all at default values, and it
            ' runs before the confirmation, so declining still leaves the array cleared.
            ReDim udtudtGridSets(tmpGrdIndex)
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Save ?"
            frmMsgYesNo.lblMsg.Text = "Save this Grid Setting ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
            If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
                GrdTag_Para1 = 0 : GrdTag_Para2 = 0
                ' Marks which parameter tags (column 4) sit on visible rows; hidden rows never set
                ' a flag.
                For i = 0 To KpGridV1.Grid.ColumnCount - 1
                    If (KpGridV2.Grid.Rows(i).Visible = True) And (KpGridV2.Grid.Rows(i).Cells(4).Value = "GrdTag_Para1") Then
                        Chk_Grd_Para1 = True
                    End If
                    If (KpGridV2.Grid.Rows(i).Visible = True) And (KpGridV2.Grid.Rows(i).Cells(4).Value = "GrdTag_Para2") Then
                        Chk_Grd_Para2 = True
                    End If
                    If (KpGridV2.Grid.Rows(i).Visible = True) And (KpGridV2.Grid.Rows(i).Cells(4).Value = "GrdTag_Para3") Then
                        Chk_Grd_Para3 = True
                    End If
                    If (KpGridV2.Grid.Rows(i).Visible = True) And (KpGridV2.Grid.Rows(i).Cells(4).Value = "GrdTag_Para4") Then
                        Chk_Grd_Para4 = True
                    End If
                    If (KpGridV2.Grid.Rows(i).Visible = True) And (KpGridV2.Grid.Rows(i).Cells(4).Value = "GrdTag_Para5") Then
                        Chk_Grd_Para5 = True
                    End If
                Next
                ' The first NumberofParameter tags must be visible all together or hidden all
                ' together; a mix shows an error and stops the save. With three parameters, Para1
                ' and Para2 shown but Para3 hidden fails, while all three hidden passes. Counts
                ' other than 2 to 5 are not checked.
                If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2) Then
                    If Chk_Grd_Para1 = True And Chk_Grd_Para2 = True Then
                        blnChkOK = True
                    ElseIf Chk_Grd_Para1 = False And Chk_Grd_Para2 = False Then
                        blnChkOK = True
                    Else
                        frmMsgOk.MsgImg.Image = My.Resources.cry
                        frmMsgOk.lblTitle.Text = "Invalid Parameter !"
                        frmMsgOk.lblMsg.Text = "Some Manadatory Parameter Fields are Not Selected . Can't Proceed."
                        frmMsgOk.ShowDialog()
                        frmMsgOk.Dispose()
                        Exit Sub
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                    If Chk_Grd_Para1 = False And Chk_Grd_Para2 = False And Chk_Grd_Para3 = False Then
                        blnChkOK = True
                    ElseIf Chk_Grd_Para1 = True And Chk_Grd_Para2 = True And Chk_Grd_Para3 = True Then
                        blnChkOK = True
                    Else
                        frmMsgOk.MsgImg.Image = My.Resources.cry
                        frmMsgOk.lblTitle.Text = "Invalid Parameter !"
                        frmMsgOk.lblMsg.Text = "Some Manadatory Parameter Fields are Not Selected . Can't Proceed."
                        frmMsgOk.ShowDialog()
                        frmMsgOk.Dispose()
                        Exit Sub
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                    If Chk_Grd_Para1 = False And Chk_Grd_Para2 = False And Chk_Grd_Para3 = False And Chk_Grd_Para4 = False Then
                        blnChkOK = True
                    ElseIf Chk_Grd_Para1 = True And Chk_Grd_Para2 = True And Chk_Grd_Para3 = True And Chk_Grd_Para4 = True Then
                        blnChkOK = True
                    Else
                        frmMsgOk.MsgImg.Image = My.Resources.cry
                        frmMsgOk.lblTitle.Text = "Invalid Parameter !"
                        frmMsgOk.lblMsg.Text = "Some Manadatory Parameter Fields are Not Selected . Can't Proceed."
                        frmMsgOk.ShowDialog()
                        frmMsgOk.Dispose()
                        Exit Sub
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 5 Then
                    ' With five parameters every one of the five flags must match; any single
                    ' hidden or shown one among them blocks the save.
                    If Chk_Grd_Para1 = False And Chk_Grd_Para2 = False And Chk_Grd_Para3 = False And Chk_Grd_Para4 = False And Chk_Grd_Para5 = False Then
                        blnChkOK = True
                    ElseIf Chk_Grd_Para1 = True And Chk_Grd_Para2 = True And Chk_Grd_Para3 = True And Chk_Grd_Para4 = True And Chk_Grd_Para5 = True Then
                        blnChkOK = True
                    Else
                        frmMsgOk.MsgImg.Image = My.Resources.cry
                        frmMsgOk.lblTitle.Text = "Invalid Parameter !"
                        frmMsgOk.lblMsg.Text = "Some Manadatory Parameter Fields are Not Selected . Can't Proceed."
                        frmMsgOk.ShowDialog()
                        frmMsgOk.Dispose()
                        Exit Sub
                    End If
                End If
            End If
            SRno = 250
            SRno = 100

            ' Srno is the row index, so the saved order follows the rows of KpGridV2. Visible
            ' comes from the row's visibility, not from the KpGridV1 column.
            For i = 0 To KpGridV1.Grid.ColumnCount - 1
                SRno = 1
                udtudtGridSets(i).Srno = i
                SRno = 2
                udtudtGridSets(i).Caption = KpGridV2.Grid.Rows(i).Cells(0).Value
                SRno = 3
                udtudtGridSets(i).SeriesCode = tmpSeriesCode
                SRno = 4
                udtudtGridSets(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value
                SRno = 5
                udtudtGridSets(i).GrdTagNameID = KpGridV2.Grid.Rows(i).Cells(4).Value
                SRno = 6
                udtudtGridSets(i).Visible = KpGridV2.Grid.Rows(i).Visible

                SRno = 7
                ' Column 5 text is matched exactly against three labels; any other text leaves
                ' FieldType at the default value given by the ReDim.
                If KpGridV2.Grid.Rows(i).Cells(5).Value = "Fixed" Then
                    udtudtGridSets(i).FieldType = Grid_FieldType.Fixed
                End If
                SRno = 8
                If KpGridV2.Grid.Rows(i).Cells(5).Value = "Variable" Then
                    udtudtGridSets(i).FieldType = Grid_FieldType.Variable
                End If
                SRno = 9
                If KpGridV2.Grid.Rows(i).Cells(5).Value = "Semi-Variable" Then
                    udtudtGridSets(i).FieldType = Grid_FieldType.SemiVariable
                End If
            Next
            ' Val reads the leading number of the text and gives 0 when there is none, so "12abc"
            ' stores 12 and "abc" stores 0.
            ConfVoucherSeries.RowsShowItem = Val(txtShowRowInGrid.TextBox1.Text)
            ConfVoucherSeries.RowsShowBSun = Val(txtShowRowBSunGrid.TextBox1.Text)
            ConfVoucherSeries.ColHeight = Val(txtColHeaderHeight.TextBox1.Text)
            ' Runs only after every element is filled, and the form closes only if it returns
            ' without an exception.
            UpdateGridConfig(tmpSeriesCode)
            Me.Close()
        Catch ex As Exception
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Error !"
            frmMsgOk.lblMsg.Text = ex.Message
            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Makes indexes 0 to tmpGrdIndex - 1 visible again, as KpGridV1 columns reset to width 50 and
    ''' as the matching KpGridV2 rows.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim i, j As Integer
        For i = 0 To tmpGrdIndex - 1
            KpGridV1.Grid.Columns(i).Visible = True
            KpGridV1.Grid.Columns(i).Width = 50
        Next
        For j = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(j).Visible = True
        Next
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged

    End Sub

    ''' <summary>
    ''' Keeps the two lists selected at the same index, treating them as parallel lists.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ListBox2.SelectedIndex = ListBox1.SelectedIndex
    End Sub

End Class
