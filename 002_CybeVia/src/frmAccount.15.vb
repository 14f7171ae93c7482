Imports GALRAZO
Imports System.Windows.Forms
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the GSTIN lookup on the number typed in txtGST. A blank result shows the invalid-GSTIN
    ''' message and changes nothing. A non-blank result opens the confirmation dialog and, only if
    ''' confirmed, overwrites the address, state, PIN, PAN and dealer-type fields.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        If Len(Trim(GlobalConstant.SearchGSTIN(txtGST.TextBox1.Text))) > 0 Then
            frmGSTValidate.gstno = txtGST.TextBox1.Text
            frmGSTValidate.CompMast = "Update In Master"
            frmGSTValidate.ShowDialog()
            ' The dialog is disposed straight after ShowDialog, so gstno and CompMast have to be
            ' set again before every showing.
            frmGSTValidate.Dispose()
            ' Only a YesNoClick of 1 after the dialog fills the fields. Any other value leaves the
            ' form as it was.
            If CompInfo.YesNoClick = 1 Then
                Dim json As New Chilkat_v9_5_0.ChilkatJsonObject
                json.Load(GlobalConstant.SearchGSTIN(txtGST.TextBox1.Text))

                ' This replaces the typed number with the lookup's gstin, and the PAN below is cut
                ' from this replaced value.
                txtGST.TextBox1.Text = json.StringOf("gstin")

                txtState.TextBox1.Text = json.StringOf("pradr.addr.stcd")
                txtAltState.TextBox1.Text = json.StringOf("pradr.addr.stcd")
                Dim R1C1Add As String = "" : Dim R1C2Add As String = "" : Dim R1C3Add As String = "" : Dim R1C4Add As String = ""
                If Len(Trim(R1C1Add & json.StringOf("pradr.addr.bno") & ", ")) < 50 Then
                    R1C1Add = R1C1Add & json.StringOf("pradr.addr.bno") & ", "
                ElseIf Len(Trim(R1C2Add & json.StringOf("pradr.addr.bno") & ", ")) < 50 Then
                    R1C2Add = R1C2Add & json.StringOf("pradr.addr.bno") & ", "
                ElseIf Len(Trim(R1C3Add & json.StringOf("pradr.addr.bno") & ", ")) < 50 Then
                    R1C3Add = R1C3Add & json.StringOf("pradr.addr.bno") & ", "
                ElseIf Len(Trim(R1C4Add & json.StringOf("pradr.addr.bno") & ", ")) < 50 Then
                    R1C4Add = R1C4Add & json.StringOf("pradr.addr.bno") & ", "
                End If
                If Len(Trim(R1C1Add & json.StringOf("pradr.addr.flno") & ", ")) < 50 Then
                    R1C1Add = R1C1Add & json.StringOf("pradr.addr.flno") & ", "
                ElseIf Len(Trim(R1C2Add & json.StringOf("pradr.addr.flno") & ", ")) < 50 Then
                    R1C2Add = R1C2Add & json.StringOf("pradr.addr.flno") & ", "
                ElseIf Len(Trim(R1C3Add & json.StringOf("pradr.addr.flno") & ", ")) < 50 Then
                    R1C3Add = R1C3Add & json.StringOf("pradr.addr.flno") & ", "
                ElseIf Len(Trim(R1C4Add & json.StringOf("pradr.addr.flno") & ", ")) < 50 Then
                    R1C4Add = R1C4Add & json.StringOf("pradr.addr.flno") & ", "
                End If
                If Len(Trim(R1C1Add & json.StringOf("pradr.addr.bnm") & ", ")) < 50 Then
                    R1C1Add = R1C1Add & json.StringOf("pradr.addr.bnm") & ", "
                ElseIf Len(Trim(R1C2Add & json.StringOf("pradr.addr.bnm") & ", ")) < 50 Then
                    R1C2Add = R1C2Add & json.StringOf("pradr.addr.bnm") & ", "
                ElseIf Len(Trim(R1C3Add & json.StringOf("pradr.addr.bnm") & ", ")) < 50 Then
                    R1C3Add = R1C3Add & json.StringOf("pradr.addr.bnm") & ", "
                ElseIf Len(Trim(R1C4Add & json.StringOf("pradr.addr.bnm") & ", ")) < 50 Then
                    R1C4Add = R1C4Add & json.StringOf("pradr.addr.bnm") & ", "
                End If
                If Len(Trim(R1C1Add & json.StringOf("pradr.addr.st") & ", ")) < 50 Then
                    R1C1Add = R1C1Add & json.StringOf("pradr.addr.st") & ", "
                ElseIf Len(Trim(R1C2Add & json.StringOf("pradr.addr.st") & ", ")) < 50 Then
                    R1C2Add = R1C2Add & json.StringOf("pradr.addr.st") & ", "
                ElseIf Len(Trim(R1C3Add & json.StringOf("pradr.addr.st") & ", ")) < 50 Then
                    R1C3Add = R1C3Add & json.StringOf("pradr.addr.st") & ", "
                ElseIf Len(Trim(R1C4Add & json.StringOf("pradr.addr.st") & ", ")) < 50 Then
                    R1C4Add = R1C4Add & json.StringOf("pradr.addr.st") & ", "
                End If
                If Len(Trim(R1C1Add & json.StringOf("pradr.addr.loc") & ", ")) < 50 Then
                    R1C1Add = R1C1Add & json.StringOf("pradr.addr.loc") & ", "
                ElseIf Len(Trim(R1C2Add & json.StringOf("pradr.addr.loc") & ", ")) < 50 Then
                    R1C2Add = R1C2Add & json.StringOf("pradr.addr.loc") & ", "
                ElseIf Len(Trim(R1C3Add & json.StringOf("pradr.addr.loc") & ", ")) < 50 Then
                    R1C3Add = R1C3Add & json.StringOf("pradr.addr.loc") & ", "
                ElseIf Len(Trim(R1C4Add & json.StringOf("pradr.addr.loc") & ", ")) < 50 Then
                    R1C4Add = R1C4Add & json.StringOf("pradr.addr.loc") & ", "
                End If

                ' State code and PIN fill only the first line that is still blank. If all four
                ' lines are used, they are left out of the address, though the PIN still goes to
                ' txtPinCode.
                If Len(Trim(R1C1Add)) = 0 Then
                    R1C1Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
                ElseIf Len(Trim(R1C2Add)) = 0 Then
                    R1C2Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
                ElseIf Len(Trim(R1C3Add)) = 0 Then
                    R1C3Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
                ElseIf Len(Trim(R1C4Add)) = 0 Then
                    R1C4Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
                End If

                ' The primary and alternate address lines always get identical text.
                txtAdd1.TextBox1.Text = R1C1Add
                txtAltAdd1.TextBox1.Text = R1C1Add
                txtAdd2.TextBox1.Text = R1C2Add
                txtAltAdd2.TextBox1.Text = R1C2Add
                txtAdd3.TextBox1.Text = R1C3Add
                txtAltAdd3.TextBox1.Text = R1C3Add
                txtAdd4.TextBox1.Text = R1C4Add
                txtAltAdd4.TextBox1.Text = R1C4Add
                txtStation.TextBox1.Text = json.StringOf("pradr.addr.dst")
                txtPinCode.TextBox1.Text = json.StringOf("pradr.addr.pncd")
                ' Distance is reset to "0" on every confirmed lookup, even if the user had entered
                ' one before.
                txtDistance.TextBox1.Text = "0"
                ' Characters 3 to 12 of a GSTIN are the holder's PAN. Substring throws if the
                ' returned gstin is shorter than 12 characters.
                txtPan.TextBox1.Text = txtGST.TextBox1.Text.Substring(2, 10)

                ' Both labels are built from the primary state, because the alternate state was
                ' just set to the same value.
                Label27.Text = "State " & GlobalConstant.C_MS.MasterState2StateCode(txtState.TextBox1.Text, 56)
                Label25.Text = "State " & GlobalConstant.C_MS.MasterState2StateCode(txtState.TextBox1.Text, 56)

                ' Dealer type is written to both the list and the text part so that the two agree.
                txtTypeDealer.ListBox1.Text = "Registered"
                txtTypeDealer.TextBox1.Text = "Registered"
            End If

        Else
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "GST Validate !!"
            frmMsgOk.lblMsg.Text = "Invalid GSTIN / UID."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        ' Focus moves to the CST/TIN field whether the lookup succeeded, failed or was declined.
        txtCSTTINNo.Focus()
    End Sub

    ''' <summary>
    ''' Same fill as Button18_Click, but the number is entered in the dialog itself (F4Click), and
    ''' the trade name also fills the name and print name.
    ''' </summary>
    Private Sub F4GSTINVlidate()
        Dim gstno As String = ""
        frmGSTValidate.F4Click = True
        frmGSTValidate.CompMast = "Update In Master"
        frmGSTValidate.ShowDialog()
        ' The entered number must be read before Dispose, because the dialog's state is gone after
        ' that.
        gstno = frmGSTValidate.gstno
        frmGSTValidate.Dispose()

        If CompInfo.YesNoClick = 1 Then
            Dim json As New Chilkat_v9_5_0.ChilkatJsonObject
            json.Load(GlobalConstant.SearchGSTIN(gstno))

            txtGST.TextBox1.Text = json.StringOf("gstin")

            txtState.TextBox1.Text = json.StringOf("pradr.addr.stcd")
            txtAltState.TextBox1.Text = json.StringOf("pradr.addr.stcd")
            ' Print name is copied from the name just set, so both hold tradeNam.
            txtName.TextBox1.Text = json.StringOf("tradeNam")
            txtPrintName.TextBox1.Text = txtName.TextBox1.Text
            Dim R1C1Add As String = "" : Dim R1C2Add As String = "" : Dim R1C3Add As String = "" : Dim R1C4Add As String = ""
            If Len(Trim(R1C1Add & json.StringOf("pradr.addr.bno") & ", ")) < 50 Then
                R1C1Add = R1C1Add & json.StringOf("pradr.addr.bno") & ", "
            ElseIf Len(Trim(R1C2Add & json.StringOf("pradr.addr.bno") & ", ")) < 50 Then
                R1C2Add = R1C2Add & json.StringOf("pradr.addr.bno") & ", "
            ElseIf Len(Trim(R1C3Add & json.StringOf("pradr.addr.bno") & ", ")) < 50 Then
                R1C3Add = R1C3Add & json.StringOf("pradr.addr.bno") & ", "
            ElseIf Len(Trim(R1C4Add & json.StringOf("pradr.addr.bno") & ", ")) < 50 Then
                R1C4Add = R1C4Add & json.StringOf("pradr.addr.bno") & ", "
            End If
            If Len(Trim(R1C1Add & json.StringOf("pradr.addr.flno") & ", ")) < 50 Then
                R1C1Add = R1C1Add & json.StringOf("pradr.addr.flno") & ", "
            ElseIf Len(Trim(R1C2Add & json.StringOf("pradr.addr.flno") & ", ")) < 50 Then
                R1C2Add = R1C2Add & json.StringOf("pradr.addr.flno") & ", "
            ElseIf Len(Trim(R1C3Add & json.StringOf("pradr.addr.flno") & ", ")) < 50 Then
                R1C3Add = R1C3Add & json.StringOf("pradr.addr.flno") & ", "
            ElseIf Len(Trim(R1C4Add & json.StringOf("pradr.addr.flno") & ", ")) < 50 Then
                R1C4Add = R1C4Add & json.StringOf("pradr.addr.flno") & ", "
            End If
            If Len(Trim(R1C1Add & json.StringOf("pradr.addr.bnm") & ", ")) < 50 Then
                R1C1Add = R1C1Add & json.StringOf("pradr.addr.bnm") & ", "
            ElseIf Len(Trim(R1C2Add & json.StringOf("pradr.addr.bnm") & ", ")) < 50 Then
                R1C2Add = R1C2Add & json.StringOf("pradr.addr.bnm") & ", "
            ElseIf Len(Trim(R1C3Add & json.StringOf("pradr.addr.bnm") & ", ")) < 50 Then
                R1C3Add = R1C3Add & json.StringOf("pradr.addr.bnm") & ", "
            ElseIf Len(Trim(R1C4Add & json.StringOf("pradr.addr.bnm") & ", ")) < 50 Then
                R1C4Add = R1C4Add & json.StringOf("pradr.addr.bnm") & ", "
            End If
            If Len(Trim(R1C1Add & json.StringOf("pradr.addr.st") & ", ")) < 50 Then
                R1C1Add = R1C1Add & json.StringOf("pradr.addr.st") & ", "
            ElseIf Len(Trim(R1C2Add & json.StringOf("pradr.addr.st") & ", ")) < 50 Then
                R1C2Add = R1C2Add & json.StringOf("pradr.addr.st") & ", "
            ElseIf Len(Trim(R1C3Add & json.StringOf("pradr.addr.st") & ", ")) < 50 Then
                R1C3Add = R1C3Add & json.StringOf("pradr.addr.st") & ", "
            ElseIf Len(Trim(R1C4Add & json.StringOf("pradr.addr.st") & ", ")) < 50 Then
                R1C4Add = R1C4Add & json.StringOf("pradr.addr.st") & ", "
            End If
            If Len(Trim(R1C1Add & json.StringOf("pradr.addr.loc") & ", ")) < 50 Then
                R1C1Add = R1C1Add & json.StringOf("pradr.addr.loc") & ", "
            ElseIf Len(Trim(R1C2Add & json.StringOf("pradr.addr.loc") & ", ")) < 50 Then
                R1C2Add = R1C2Add & json.StringOf("pradr.addr.loc") & ", "
            ElseIf Len(Trim(R1C3Add & json.StringOf("pradr.addr.loc") & ", ")) < 50 Then
                R1C3Add = R1C3Add & json.StringOf("pradr.addr.loc") & ", "
            ElseIf Len(Trim(R1C4Add & json.StringOf("pradr.addr.loc") & ", ")) < 50 Then
                R1C4Add = R1C4Add & json.StringOf("pradr.addr.loc") & ", "
            End If
            Dim R2C1Add As String = "" : Dim R2C2Add As String = "" : Dim R2C3Add As String = "" : Dim R2C4Add As String = ""
            If Len(Trim(R1C1Add)) = 0 Then
                R1C1Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
            ElseIf Len(Trim(R1C2Add)) = 0 Then
                R1C2Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
            ElseIf Len(Trim(R1C3Add)) = 0 Then
                R1C3Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
            ElseIf Len(Trim(R1C4Add)) = 0 Then
                R1C4Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
            End If

            txtAdd1.TextBox1.Text = R1C1Add
            txtAltAdd1.TextBox1.Text = R1C1Add
            txtAdd2.TextBox1.Text = R1C2Add
            txtAltAdd2.TextBox1.Text = R1C2Add
            txtAdd3.TextBox1.Text = R1C3Add
            txtAltAdd3.TextBox1.Text = R1C3Add
            txtAdd4.TextBox1.Text = R1C4Add
            txtAltAdd4.TextBox1.Text = R1C4Add
            txtStation.TextBox1.Text = json.StringOf("pradr.addr.dst")
            txtPinCode.TextBox1.Text = json.StringOf("pradr.addr.pncd")
            txtDistance.TextBox1.Text = "0"
            txtPan.TextBox1.Text = txtGST.TextBox1.Text.Substring(2, 10)

            Label27.Text = "State " & GlobalConstant.C_MS.MasterState2StateCode(txtState.TextBox1.Text, 56)
            Label25.Text = "State " & GlobalConstant.C_MS.MasterState2StateCode(txtState.TextBox1.Text, 56)

            txtTypeDealer.ListBox1.Text = "Registered"
            txtTypeDealer.TextBox1.Text = "Registered"
        End If
        txtCSTTINNo.Focus()
    End Sub

    Private Sub txtEnableItemCategory_Load(sender As Object, e As EventArgs) Handles txtEnableItemCategory.Load

    End Sub

    Private Sub txtEnableItemCategory_Text_Change(sender As Object, e As EventArgs) Handles txtEnableItemCategory.Text_Change
        ' Only an exact upper-case "Y" shows the category list. "y", blank or anything else hides
        ' it.
        If txtEnableItemCategory.TextBox1.Text = "Y" Then
            txtItemCategory.Visible = True
        Else
            txtItemCategory.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Returns the top-level group for an account group code. The eleven listed codes count as top
    ''' level and are returned as they are. Otherwise it follows parentgrp upward through master1
    ''' rows with mastertype 1. It returns 0 if no top-level code is met within 21 lookups or if a
    ''' code has no row.
    ''' </summary>
    Private Function GetSuGrp(GRPCode As Int64) As Int64
        GetSuGrp = 0
        If GRPCode = 111 Or GRPCode = 112 Or GRPCode = 116 Or GRPCode = 117 Or GRPCode = 128 Or GRPCode = 122 Or GRPCode = 123 Or GRPCode = 124 Or GRPCode = 125 Or GRPCode = 126 Or GRPCode = 127 Then
            GetSuGrp = GRPCode
        Else
            Dim ixcd As Int64 = GRPCode
            ' Caps the climb at 21 levels, so a loop in the parent links ends with 0 rather than
            ' never returning.
            For i = 0 To 20
                Dim RS As New ADODB.Recordset
                Dim str As String = "select parentgrp  from master1 where  mastertype=1 and code = " & ixcd & " "
                RS = GlobalConstant.C_EQ.RunSqlQueryReturn(str, 1)
                If RS.RecordCount <> 0 Then
                    RS.MoveFirst()
                    ' If several rows share a code, the next level is taken from the last row's
                    ' parent, unless an earlier row already hit a top-level code.
                    Do While Not RS.EOF
                        If RS.Fields("parentgrp").Value = 111 Or RS.Fields("parentgrp").Value = 112 Or RS.Fields("parentgrp").Value = 116 Or RS.Fields("parentgrp").Value = 117 Or RS.Fields("parentgrp").Value = 128 Or RS.Fields("parentgrp").Value = 122 Or RS.Fields("parentgrp").Value = 123 Or RS.Fields("parentgrp").Value = 124 Or RS.Fields("parentgrp").Value = 125 Or RS.Fields("parentgrp").Value = 126 Or RS.Fields("parentgrp").Value = 127 Then
                            GetSuGrp = RS.Fields("parentgrp").Value
                            ' Exit For leaves both the row loop and the level loop at once,
                            ' keeping the first top-level parent found.
                            Exit For
                        End If
                        ixcd = RS.Fields("parentgrp").Value
                        RS.MoveNext()
                    Loop
                End If
            Next
        End If

    End Function


    Private Sub frmAccount_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The form is made fully opaque only once it has been shown.
        Opacity = 1
    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click

        With frmTDSTCSInfo
            ' Each single quote in the group name is doubled before the name-to-code lookup.
            ' AccountName below is passed without this change.
            .AccountGrp = GlobalConstant.C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)
        End With

        frmTDSTCSInfo.AccountName = txtName.TextBox1.Text
        frmTDSTCSInfo.ShowDialog()
        ' The TDS/TCS dialog is disposed after each use, so AccountGrp and AccountName are set
        ' again every time it opens.
        frmTDSTCSInfo.Dispose()
    End Sub


End Class
