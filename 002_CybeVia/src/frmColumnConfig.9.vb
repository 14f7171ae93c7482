' Lets the user tune the layout of six grid controls and see it applied at once. The width and
' header-height boxes each drive one of KpGridV1, KpGridV3 and KpGridV5 (Opn, In and Out in that
' order). Widths apply on every text change, and heights apply only when Enter is pressed. Button6
' copies KpGridV1's column widths to the other two grids by column name, and Button7 sets one
' Tahoma font on all six grids. The other buttons switch tabs, save through cmdSave_Click or close
' the form, and each grid's selection colour follows its cell focus events.
Partial Public Class frmColumnConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every text change, so the cap takes effect while the user types. Val reads only the
    ''' leading number: "1200" is rewritten to "1035" and gives width 1035, "12abc" gives 12, and
    ''' empty text gives width 0.
    ''' </summary>
    Private Sub txtOutGridWith_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOutGridWith.Text_Change
        If Val(txtOutGridWith.TextBox1.Text) >= 1035 Then
            txtOutGridWith.TextBox1.Text = 1035
        End If
        KpGridV5.Grid.Width = Val(txtOutGridWith.TextBox1.Text)
    End Sub

    ''' <summary>
    ''' Same 1035 cap as the Out width box, applied to KpGridV3.
    ''' </summary>
    Private Sub txtInGridWith_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInGridWith.Text_Change
        If Val(txtInGridWith.TextBox1.Text) >= 1035 Then
            txtInGridWith.TextBox1.Text = 1035
        End If
        KpGridV3.Grid.Width = Val(txtInGridWith.TextBox1.Text)
    End Sub

    ''' <summary>
    ''' Same 1035 cap as the Out width box, applied to KpGridV1.
    ''' </summary>
    Private Sub txtOpnGridWith_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOpnGridWith.Text_Change
        If Val(txtOpnGridWith.TextBox1.Text) >= 1035 Then
            txtOpnGridWith.TextBox1.Text = 1035
        End If
        KpGridV1.Grid.Width = Val(txtOpnGridWith.TextBox1.Text)
    End Sub

    ''' <summary>
    ''' Unlike the width boxes, this applies only on Enter. Values at or below 23 are raised to 23,
    ''' so "10" or an empty box sets a header height of 23. Larger values pass through unchanged.
    ''' </summary>
    Private Sub txtOpnGridH_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOpnGridH.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            If Val(txtOpnGridH.TextBox1.Text) <= 23 Then
                txtOpnGridH.TextBox1.Text = 23
            End If
            KpGridV1.Grid.ColumnHeadersHeight = Val(txtOpnGridH.TextBox1.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same Enter-only minimum of 23 as the Opn header box, applied to KpGridV3.
    ''' </summary>
    Private Sub txtInGridH_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInGridH.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            If Val(txtInGridH.TextBox1.Text) <= 23 Then
                txtInGridH.TextBox1.Text = 23
            End If
            KpGridV3.Grid.ColumnHeadersHeight = Val(txtInGridH.TextBox1.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same Enter-only minimum of 23 as the Opn header box, applied to KpGridV5.
    ''' </summary>
    Private Sub txtOutGridH_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOutGridH.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            If Val(txtOutGridH.TextBox1.Text) <= 23 Then
                txtOutGridH.TextBox1.Text = 23
            End If
            KpGridV5.Grid.ColumnHeadersHeight = Val(txtOutGridH.TextBox1.Text)
        End If
    End Sub

    ''' <summary>
    ''' Tab indices are zero-based. Button2 and Button4 both show the second tab, Button1 shows the
    ''' third, and Button5 shows the first.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        TabControl1.SelectTab(0)
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        TabControl1.SelectTab(1)
    End Sub

    ''' <summary>
    ''' Passes its own sender and event arguments to the save handler, so this button saves exactly
    ''' as cmdSave does.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Each grid has a GotFocus/LostFocus pair that switches its default selection colour between
    ''' silver and white. A selected cell is therefore highlighted only between those two events.
    ''' </summary>
    Private Sub KpGridV1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellGotFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridV1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellLostFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridV2_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV2.Grid_CellGotFocus
        KpGridV2.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridV2_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV2.Grid_CellLostFocus
        KpGridV2.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridV3_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV3.Grid_CellGotFocus
        KpGridV3.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridV3_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV3.Grid_CellLostFocus
        KpGridV3.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridV4_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV4.Grid_CellGotFocus
        KpGridV4.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridV4_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV4.Grid_CellLostFocus
        KpGridV4.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridV5_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV5.Grid_CellGotFocus
        KpGridV5.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridV5_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV5.Grid_CellLostFocus
        KpGridV5.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridV6_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV6.Grid_CellGotFocus
        KpGridV6.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridV6_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV6.Grid_CellLostFocus
        KpGridV6.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies column widths from KpGridV1 onto KpGridV3 and KpGridV5 by matching column Name. For
    ''' each source column, the inner loops stop at the first target column with that name, so a
    ''' later duplicate name in a target grid is left as it is. Target columns with no match keep
    ''' their width. The button stays disabled until the confirmation dialog is closed.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        Button6.Enabled = False
        For i = 0 To KpGridV1.Grid.ColumnCount - 1
            For j = 0 To KpGridV3.Grid.ColumnCount - 1
                If KpGridV3.Grid.Columns(j).Name = KpGridV1.Grid.Columns(i).Name Then
                    KpGridV3.Grid.Columns(j).Width = Val(KpGridV1.Grid.Columns(i).Width)
                    Exit For
                End If
            Next j
            For k = 0 To KpGridV5.Grid.ColumnCount - 1
                If KpGridV5.Grid.Columns(k).Name = KpGridV1.Grid.Columns(i).Name Then
                    KpGridV5.Grid.Columns(k).Width = Val(KpGridV1.Grid.Columns(i).Width)
                    Exit For
                End If
            Next k
        Next i
        ' YesNoClick is set to 0 before the modal message opens. The shared message form is
        ' disposed once ShowDialog returns.
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Done"
        frmMsgOk.lblMsg.Text = "Done"
        frmMsgOk.ShowDialog()
        frmMsgOk.Dispose()
        Button6.Enabled = True
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        fontSize = Val(txtGridSize.TextBox1.Text)
        ' A size of 0 or less, as Val gives for empty or non-numeric text, makes the Font
        ' constructor throw, so the fonts are left unchanged.
        If fontSize <= 0 Then
            Exit Sub
        End If
        ' fontType must equal "BOLD" or "REGULAR" for anything to change. Any other text leaves
        ' all six fonts untouched, even when the size passed the check above. Each grid gets its
        ' own new Font instance.
        fontType = KpListDefault1.TextBox1.Text
        If fontType = "BOLD" Then
            KpGridV1.Grid.Font = New Drawing.Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV2.Grid.Font = New Drawing.Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV3.Grid.Font = New Drawing.Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV4.Grid.Font = New Drawing.Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV5.Grid.Font = New Drawing.Font("Tahoma", fontSize, FontStyle.Bold)
            KpGridV6.Grid.Font = New Drawing.Font("Tahoma", fontSize, FontStyle.Bold)
        Else
            If fontType = "REGULAR" Then
                KpGridV1.Grid.Font = New Drawing.Font("Tahoma", fontSize, FontStyle.Regular)
                KpGridV2.Grid.Font = New Drawing.Font("Tahoma", fontSize, FontStyle.Regular)
                KpGridV3.Grid.Font = New Drawing.Font("Tahoma", fontSize, FontStyle.Regular)
                KpGridV4.Grid.Font = New Drawing.Font("Tahoma", fontSize, FontStyle.Regular)
                KpGridV5.Grid.Font = New Drawing.Font("Tahoma", fontSize, FontStyle.Regular)
                KpGridV6.Grid.Font = New Drawing.Font("Tahoma", fontSize, FontStyle.Regular)
            End If
        End If

    End Sub
End Class
