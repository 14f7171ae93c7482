' Sets up, validates and saves a grid that holds up to five parameter values per row, alongside
' quantity, price and lot columns. Layout settings are read from the columnconfig table and
' applied to the grid's width, font, header height and column widths, and the width of hidden
' parameter columns is then shared among the leading parameter columns. The title label's mouse
' handlers let the form be dragged through a shared drag flag and cursor offset. Saving walks the
' rows, rejects or asks about blank visible parameter cells and compares the entered quantity with
' MainQty, and only then calls InsertGridChanges and closes; YesNoClick carries each dialog's
' answer.
Imports GALRAZO.ConfigurationInfo
Imports System.Math
Partial Public Class FrmFGParameterDetails2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the saved layout for the 'Parameter_In' grid, then widens the visible parameter
    ''' columns so that they take up the space left by hidden ones.
    ''' </summary>
    Private Sub GridColumnSetting()
        ' Stays "BOLD" unless a Grid_Font_Type row says otherwise, so a table with no font row
        ' gives a bold grid.
        Dim ColumnName As String = "BOLD"

        ' Default font size, kept when no Grid_Font_Size row exists or its value is not positive.
        Dim ColumnSize As Single = 9
        Dim Rs_Column As New ADODB.Recordset
        ' Each row's width field is read as a column width, a font flag, a font size or a header
        ' height, depending on its tagname.
        Rs_Column = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_In'", 1)
        Do While Not Rs_Column.EOF
            ' Val turns non-numeric or empty text into 0, so a bad width value sets that width to
            ' 0 instead of raising an error.
            If Rs_Column.Fields("tagname").Value = "Grid_Width_In" Then
                KpGridW1.Width = Val(Rs_Column.Fields("width").Value)
            ElseIf Rs_Column.Fields("tagname").Value = "Grid_Font_Type" Then
                ' A stored value of 0 selects bold; any other value selects regular.
                If Rs_Column.Fields("Width").Value = 0 Then
                    ColumnName = "BOLD"
                Else
                    ColumnName = "REGULAR"
                End If
            ElseIf Rs_Column.Fields("tagname").Value = "Grid_Font_Size" Then
                ' A zero or negative size is ignored, so the default of 9 (or an earlier row's
                ' size) stays in effect.
                If Val(Rs_Column.Fields("Width").Value) > 0 Then ColumnSize = Val(Rs_Column.Fields("Width").Value)
            ElseIf Rs_Column.Fields("tagname").Value = "Grid_Header_Height_In" Then
                KpGridW1.Grid.ColumnHeadersHeight = Val(Rs_Column.Fields("Width").Value)

            ElseIf Rs_Column.Fields("tagname").Value = "GrdTag_P_In_Param1" Then
                ' Each parameter tag sets the width of the grid column at the matching GrdTag_
                ' index; a tagname that matches none of these branches is skipped.
                KpGridW1.Grid.Columns(GrdTag_Param1).Width = Val(Rs_Column.Fields("width").Value)
            ElseIf Rs_Column.Fields("tagname").Value = "GrdTag_P_In_Param2" Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Width = Val(Rs_Column.Fields("width").Value)
            ElseIf Rs_Column.Fields("tagname").Value = "GrdTag_P_In_Param3" Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Width = Val(Rs_Column.Fields("width").Value)
            ElseIf Rs_Column.Fields("tagname").Value = "GrdTag_P_In_Param4" Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Width = Val(Rs_Column.Fields("width").Value)
            ElseIf Rs_Column.Fields("tagname").Value = "GrdTag_P_In_Param5" Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Width = Val(Rs_Column.Fields("width").Value)

            ElseIf Rs_Column.Fields("tagname").Value = "GrdTag_P_In_MainQty" Then
                KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(Rs_Column.Fields("width").Value)
            ElseIf Rs_Column.Fields("tagname").Value = "GrdTag_P_In_AltQty" Then
                KpGridW1.Grid.Columns(GrdTag_AltQty).Width = Val(Rs_Column.Fields("width").Value)
            ElseIf Rs_Column.Fields("tagname").Value = "GrdTag_P_In_SubQty" Then
                KpGridW1.Grid.Columns(GrdTag_SubQty).Width = Val(Rs_Column.Fields("width").Value)
            ElseIf Rs_Column.Fields("tagname").Value = "GrdTag_P_In_MRP" Then
                KpGridW1.Grid.Columns(GrdTag_MRP).Width = Val(Rs_Column.Fields("width").Value)
            ElseIf Rs_Column.Fields("tagname").Value = "GrdTag_P_In_SalePrice1" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = Val(Rs_Column.Fields("width").Value)
            ElseIf Rs_Column.Fields("tagname").Value = "GrdTag_P_In_SalePrice2" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = Val(Rs_Column.Fields("width").Value)
            ElseIf Rs_Column.Fields("tagname").Value = "GrdTag_P_In_SalePrice3" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = Val(Rs_Column.Fields("width").Value)
            ElseIf Rs_Column.Fields("tagname").Value = "GrdTag_P_In_LOTNo" Then
                KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = Val(Rs_Column.Fields("width").Value)
            End If
            Rs_Column.MoveNext()
        Loop
        ' The font is built after the loop, not inside it, because the font type and font size can
        ' arrive in any row order.
        Rs_Column.Close()
        ' Both branches build a Tahoma font from the size collected above; only the style differs.
        If ColumnName = "BOLD" Then
            KpGridW1.Grid.Font = New Drawing.Font("Tahoma", ColumnSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Drawing.Font("Tahoma", ColumnSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Drawing.Font("Tahoma", ColumnSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Drawing.Font("Tahoma", ColumnSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Drawing.Font("Tahoma", ColumnSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Drawing.Font("Tahoma", ColumnSize, FontStyle.Bold)

        ElseIf ColumnName = "REGULAR" Then
            KpGridW1.Grid.Font = New Drawing.Font("Tahoma", ColumnSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Drawing.Font("Tahoma", ColumnSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Drawing.Font("Tahoma", ColumnSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Drawing.Font("Tahoma", ColumnSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Drawing.Font("Tahoma", ColumnSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Drawing.Font("Tahoma", ColumnSize, FontStyle.Regular)
        End If
        ' ColTotal adds up the widths of hidden parameter columns, so that the space can be given
        ' to the visible ones.
        Dim ColTotal As Integer = 0
        Dim FixedColIndex As Integer = 0
        ' Relies on the parameter columns sitting at consecutive indexes that start at
        ' GrdTag_Param1.
        For index As Integer = 0 To ConfigNoOfParaDefine - 1
            If KpGridW1.Grid.Columns(GrdTag_Param1 + index).Visible = False Then
                If FixedColIndex = 0 Then
                    FixedColIndex = index
                End If
                ColTotal = ColTotal + KpGridW1.Grid.Columns(GrdTag_Param1 + index).Width
            End If
        Next
        For index As Integer = 0 To ItemNoOfParaDefine - 1
            ' The extra width is split evenly among the first ItemNoOfParaDefine columns. For
            ' example, hidden widths of 80 and 70 give ColTotal 150, and with 3 item parameters
            ' each column gains 50; 100 over 3 gives 33.33, which becomes 33 when stored as an
            ' Integer width.
            KpGridW1.Grid.Columns(GrdTag_Param1 + index).Width = KpGridW1.Grid.Columns(GrdTag_Param1 + index).Width + (ColTotal / ItemNoOfParaDefine)
        Next
    End Sub
    ''' <summary>
    ''' Stores the cursor's offset from the form's top-left corner, so the form keeps the same grip
    ''' point while it moves.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' Only moves the form while a press on the title label is active; it subtracts the stored
    ''' offset from the current cursor position.
    ''' </summary>
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    ''' <summary>
    ''' Clears the flag so that later mouse moves over the label no longer move the form.
    ''' </summary>
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
    ''' <summary>
    ''' Checks every data row before anything is written; any check the user does not pass returns
    ''' to the grid with nothing saved.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim MaxRowCnt As Integer
        Dim index As Integer
        ' Scans from row 1 for the first row whose first cell is empty.
        MaxRowCnt = KpGridW1.Grid.RowCount - 1
        For index = 1 To MaxRowCnt
            If KpGridW1.Grid.Rows(index).Cells(0).Value = Nothing Then
                Exit For
            End If
        Next
        ' If no empty row is found, the For loop leaves index at MaxRowCnt + 1, so after this step
        ' it equals MaxRowCnt; otherwise it points to the row just before the first empty one.
        index = index - 1


        Dim rowno As Integer
        ' Rows are checked from the top, and the checks stop at the first row where all five
        ' parameter cells are empty, which is taken as the end of the data.
        For rowno = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param1).Value = Nothing And _
                    KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param2).Value = Nothing And _
                    KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param3).Value = Nothing And _
                    KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param4).Value = Nothing And _
                    KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param5).Value = Nothing Then
                Exit For
            End If
            ' Len of an empty or Nothing cell is 0, so both count as blank; hidden parameter
            ' columns are never checked.
            If Len(KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param1).Value) = 0 And KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param1).Visible = True Then
                ' When Predefine1 is 1 a blank value is refused outright, and focus goes back to
                ' the offending cell.
                If ConfigParam.Predefine1 = 1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param1)
                    Exit Sub
                Else
                    ' Otherwise the user may accept the blank. YesNoClick is reset first, so that
                    ' closing the dialog without an answer leaves 0.
                    YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    ' A 0 or 27 after the dialog stops the save; any other value moves on to the
                    ' next check.
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param1)
                        Exit Sub
                    End If
                End If
            End If

            ' Same rule for the second parameter, governed by Predefine2.
            If Len(KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param2).Value) = 0 And KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param2).Visible = True Then
                If ConfigParam.Predefine2 = 1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param2)
                    Exit Sub
                Else
                    YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param2)
                        Exit Sub
                    End If
                End If
            End If
            ' Same rule for the third parameter, governed by Predefine3.
            If Len(KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param3).Value) = 0 And KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param3).Visible = True Then
                If ConfigParam.Predefine3 = 1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param3)
                    Exit Sub
                Else
                    YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param3)
                        Exit Sub
                    End If
                End If
            End If
            ' Same rule for the fourth parameter, governed by Predefine4.
            If Len(KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param4).Value) = 0 And KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param4).Visible = True Then
                If ConfigParam.Predefine4 = 1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param4)
                    Exit Sub
                Else
                    YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param4)
                        Exit Sub
                    End If
                End If
            End If
            ' Same rule for the fifth parameter, governed by Predefine5.
            If Len(KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param5).Value) = 0 And KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param5).Visible = True Then
                If ConfigParam.Predefine5 = 1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter Value are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param5)
                    Exit Sub
                Else
                    YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(rowno).Cells(GrdTag_Param5)
                        Exit Sub
                    End If
                End If
            End If
        Next

        Dim DiffQty As Double
        ' A MainQty of 0 skips the quantity match, so the grid can be saved with any total.
        If MainQty <> 0 Then
            ' CDbl raises an exception if the label text is not a number; a value such as 10.5
            ' must equal MainQty exactly for the check to pass.
            If Not CDbl(lblMainQty.Text) = MainQty Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Parameter qty. and opening qty. are not matching."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' YesNoClick was reset to 0 before the dialog, so unless the dialog sets another
                ' value the save stops here and focus returns to the grid.
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' Reached only after every row and the quantity have passed, so the grid is written only
        ' after all checks succeed.
        InsertGridChanges()
        ' Set to 1 before closing, which separates a completed save from the exits above that
        ' leave 0 or 27.
        YesNoClick = 1
        Me.Close()
    End Sub

End Class
