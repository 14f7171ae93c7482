' Handles input for the item sale parameter form. Dragging the title label moves the window, and
' the first activation loads the BCN image. The form-level key handler checks keys in a fixed
' order: Escape first, then F5, Alt+F, the save shortcuts and finally the dropdown setting. The
' drag handlers share the drag flag and the mousex/mousey offset.
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb

Imports Microsoft.Win32

Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.[Util]

Imports DK.Drawing.Barcode
Imports DK.Drawing.Barcode.ean
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records the cursor's offset from the form's top-left corner so the form keeps the same grip
    ''' point while it moves; for example, cursor X 500 with form Left 300 stores mousex 200.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    ''' <summary>
    ''' Repositions the form only between MouseDown and MouseUp; continuing the example, cursor X
    ''' 520 sets Left to 520 - 200 = 320.
    ''' </summary>
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    ''' <summary>
    ''' Clearing the flag stops later MouseMove events from moving the form.
    ''' </summary>
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False

    End Sub
    ''' <summary>
    ''' Activated fires each time the form regains focus; once firstActive is True, later
    ''' activations return at once, so LoadBCNImage runs only on an activation that finds the flag
    ''' False.
    ''' </summary>
    Private Sub frmItemSaleParameter_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If firstActive = True Then
            Exit Sub
        End If
        firstActive = True
        Call LoadBCNImage()
    End Sub


    Private Sub frmItemSaleParameter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' When any popup is visible, Escape is consumed here: each open list, entry box or info
        ' label is hidden and focus returns to KpGridW1. The Exit Sub keeps the form from closing
        ' on the same keystroke.
        If e.KeyCode = Keys.Escape And (txtParaPredifine.Visible Or txtRefListBatch.Visible Or batchList.Visible Or txtRefListBCN.Visible Or BCNList.Visible Or txtRefList.Visible Or ParameterList.Visible Or txtDate.Visible Or txtNumber.Visible Or txtParaOpen.Visible Or txtLotNarration.Visible Or ListSupplier.Visible Or txtRefListLotNo.Visible Or lblMasterInfo.Visible Or LotNoList.Visible) Then
            If txtRefListBatch.Visible = True Then
                txtRefListBatch.Visible = False
            End If
            If batchList.Visible = True Then
                batchList.Visible = False
            End If

            If txtRefListBCN.Visible = True Then
                txtRefListBCN.Visible = False
            End If
            If BCNList.Visible = True Then
                BCNList.Visible = False
            End If
            If txtRefList.Visible = True Then
                txtRefList.Visible = False
            End If
            If ParameterList.Visible = True Then
                ParameterList.Visible = False
            End If
            If txtDate.Visible = True Then
                txtDate.Visible = False
            End If
            If txtDate.Visible = True Then
                txtDate.Visible = False
            End If
            If txtNumber.Visible = True Then
                txtNumber.Visible = False
            End If
            If txtParaOpen.Visible = True Then
                txtParaOpen.Visible = False
            End If
            If txtLotNarration.Visible = True Then
                txtLotNarration.Visible = False
            End If
            If ListSupplier.Visible = True Then
                ListSupplier.Visible = False
            End If
            If txtParaPredifine.Visible = True Then
                txtParaPredifine.Visible = False
            End If
            If LotNoList.Visible = True Then
                LotNoList.Visible = False
            End If
            If txtRefListLotNo.Visible = True Then
                txtRefListLotNo.Visible = False
            End If
            If lblMasterInfo.Visible = True Then
                lblMasterInfo.Visible = False
            End If

            KpGridW1.Focus()
            Exit Sub
        End If

        ' F5 hides the lookup lists but does not exit, so it can also reach the dropdown handling
        ' further down.
        If e.KeyCode = Keys.F5 Then
            BCNList.Visible = False
            batchList.Visible = False
            ParameterList.Visible = False
            LotNoList.Visible = False
            lblMasterInfo.Visible = False
        End If

        ' Reached only when no popup was visible, so this Escape closes the form.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If e.KeyCode = Keys.F And e.Alt = True Then
            Call Button1_Click_1(sender, e)
            Exit Sub
        End If

        ' While saving is disabled, every later shortcut, including the F5 dropdown call below, is
        ' ignored.
        If Not cmdSave.Enabled Then Exit Sub
        If (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True) Then
            Call cmdSave_Click(sender, e)
        End If

        ' When dropdowns are disabled in the inventory configuration, the button is hidden on any
        ' key press that gets this far; otherwise F5 calls the dropdown button's click handler.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.DisableDropDownList Then
            cmdDropDown.Visible = False
            cmdDropDown.Text = "Enable Dropdown"
        Else
            If e.KeyCode = Keys.F5 Then
                Call cmdDropDown_Click(sender, e)
            End If
        End If
    End Sub
End Class
