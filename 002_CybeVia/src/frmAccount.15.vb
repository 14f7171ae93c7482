' Fills and saves the account master form. Two GST lookups feed the same steps.
' GlobalConstant.SearchGSTIN returns JSON text, a Chilkat JSON object loads it, and dotted paths
' such as "pradr.addr.bno" read its parts. Address pieces are packed into four lines that go to
' both the main and alternate address boxes, and the PAN is cut from the GSTIN. Dialogs are used
' through their default form instances: properties are set, ShowDialog runs modally, Dispose
' follows, and CompInfo.YesNoClick is read afterwards to decide whether to apply the result. The
' save handler copies every control into one udtMasterAcc value plus shared structures and hands
' it to C_MConfig.SetAccountMaster, and ModMasterCode and Master_F3New then decide whether the
' form closes or blanks itself for another entry.
Imports GALRAZO
Imports System.Windows.Forms
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the GSTIN typed in txtGST. Once the user confirms in the validation dialog, it
    ''' overwrites state, address, station, pin code, distance, PAN and dealer type from the lookup,
    ''' and the account name is left as typed. A blank lookup result shows an invalid-number message
    ''' instead.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        ' Any result that is not blank after trimming counts as found. The same string is loaded
        ' as JSON below, so here the lookup runs once, before the dialog opens.
        Dim gstResult As String = GlobalConstant.SearchGSTIN(txtGST.TextBox1.Text)
        If Len(Trim(gstResult)) > 0 Then
            ' The dialog gets the number and the mode text before ShowDialog so it has them while
            ' open. Dispose afterwards makes the next use of frmGSTValidate start from a new
            ' default instance.
            frmGSTValidate.gstno = txtGST.TextBox1.Text
            frmGSTValidate.CompMast = "Update In Master"
            frmGSTValidate.ShowDialog()
            frmGSTValidate.Dispose()
            ' Only a YesNoClick of 1 after the dialog applies the lookup. Any other value leaves
            ' every field as it was.
            If CompInfo.YesNoClick = 1 Then
                Dim json As New Chilkat_v9_5_0.ChilkatJsonObject
                json.Load(gstResult)

                ' This replaces the typed number with the lookup's gstin, when it gives one, and the
                ' PAN below is cut from this value.
                If Len(Trim(json.StringOf("gstin"))) > 0 Then txtGST.TextBox1.Text = json.StringOf("gstin")

                ' The state text comes from "pradr.addr.stcd" and is copied into the alternate
                ' state box as well, so both addresses start in the same state.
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
                ' Building name, same rule.
                If Len(Trim(R1C1Add & json.StringOf("pradr.addr.bnm") & ", ")) < 50 Then
                    R1C1Add = R1C1Add & json.StringOf("pradr.addr.bnm") & ", "
                ElseIf Len(Trim(R1C2Add & json.StringOf("pradr.addr.bnm") & ", ")) < 50 Then
                    R1C2Add = R1C2Add & json.StringOf("pradr.addr.bnm") & ", "
                ElseIf Len(Trim(R1C3Add & json.StringOf("pradr.addr.bnm") & ", ")) < 50 Then
                    R1C3Add = R1C3Add & json.StringOf("pradr.addr.bnm") & ", "
                ElseIf Len(Trim(R1C4Add & json.StringOf("pradr.addr.bnm") & ", ")) < 50 Then
                    R1C4Add = R1C4Add & json.StringOf("pradr.addr.bnm") & ", "
                End If
                ' Street, same rule.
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

                ' State and pin code, joined by ", ", fill the first line that is still blank.
                ' When all four lines already hold text, they are not added to the address, though
                ' the pin code still goes to txtPinCode below.
                If Len(Trim(R1C1Add)) = 0 Then
                    R1C1Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
                ElseIf Len(Trim(R1C2Add)) = 0 Then
                    R1C2Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
                ElseIf Len(Trim(R1C3Add)) = 0 Then
                    R1C3Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
                ElseIf Len(Trim(R1C4Add)) = 0 Then
                    R1C4Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
                End If

                ' Main and alternate address boxes receive the same four lines, so an alternate
                ' address entered earlier is replaced.
                txtAdd1.TextBox1.Text = R1C1Add
                txtAltAdd1.TextBox1.Text = R1C1Add
                txtAdd2.TextBox1.Text = R1C2Add
                txtAltAdd2.TextBox1.Text = R1C2Add
                txtAdd3.TextBox1.Text = R1C3Add
                txtAltAdd3.TextBox1.Text = R1C3Add
                txtAdd4.TextBox1.Text = R1C4Add
                txtAltAdd4.TextBox1.Text = R1C4Add
                ' Station takes the district value, and distance is reset to "0" each time a
                ' lookup is applied.
                txtStation.TextBox1.Text = json.StringOf("pradr.addr.dst")
                txtPinCode.TextBox1.Text = json.StringOf("pradr.addr.pncd")
                txtDistance.TextBox1.Text = "0"
                ' Substring(2, 10) takes the ten characters after the first two, read from txtGST
                ' after the gstin above may have replaced it. On a 15-character GSTIN that drops
                ' the first two and the last three characters. The text must be at least 12
                ' characters long for this call to succeed.
                txtPan.TextBox1.Text = txtGST.TextBox1.Text.Substring(2, 10)

                ' Both labels get the same text, derived from the state just set, so they agree
                ' with the state boxes.
                Label27.Text = "State " & GlobalConstant.C_MS.MasterState2StateCode(txtState.TextBox1.Text, 56)
                Label25.Text = "State " & GlobalConstant.C_MS.MasterState2StateCode(txtState.TextBox1.Text, 56)

                ' Both the list and its text box are set. The save reads TextBox1, where any value
                ' other than "Un-Registered" goes through MasterString2Constant.
                txtTypeDealer.ListBox1.Text = "Registered"
                txtTypeDealer.TextBox1.Text = "Registered"
            End If

        Else
            ' Blank lookup result: a modal message owned by this form, disposed afterwards like
            ' the other dialogs.
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "GST Validate !!"
            frmMsgOk.lblMsg.Text = "Invalid GSTIN / UID."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        ' Focus ends on the CST/TIN box on every path, including after a declined dialog.
        txtCSTTINNo.Focus()
    End Sub

    ''' <summary>
    ''' F4 variant: the dialog opens with F4Click set so the number is entered there, and the lookup
    ''' runs only after the user confirms. Besides what Button18_Click fills, it also sets name and
    ''' print name from "tradeNam".
    ''' </summary>
    Private Sub F4GSTINVlidate()
        Dim gstno As String = ""
        frmGSTValidate.F4Click = True
        frmGSTValidate.CompMast = "Update In Master"
        frmGSTValidate.ShowDialog()
        ' gstno is read before Dispose because after disposal the default instance would be a new
        ' form with fresh fields.
        gstno = frmGSTValidate.gstno
        frmGSTValidate.Dispose()

        If CompInfo.YesNoClick = 1 Then
            Dim json As New Chilkat_v9_5_0.ChilkatJsonObject
            ' Lookup and load happen in one step, and the returned text is not tested for blank
            ' here.
            json.Load(GlobalConstant.SearchGSTIN(gstno))

            ' Unlike Button18_Click, the gstin value is written to txtGST even when it is blank.
            txtGST.TextBox1.Text = json.StringOf("gstin")

            txtState.TextBox1.Text = json.StringOf("pradr.addr.stcd")
            txtAltState.TextBox1.Text = json.StringOf("pradr.addr.stcd")
            ' Print name is copied from the name just set, so both show the trade name.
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
            ' As in the button path, state and pin code fill only the first still-blank line.
            If Len(Trim(R1C1Add)) = 0 Then
                R1C1Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
            ElseIf Len(Trim(R1C2Add)) = 0 Then
                R1C2Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
            ElseIf Len(Trim(R1C3Add)) = 0 Then
                R1C3Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
            ElseIf Len(Trim(R1C4Add)) = 0 Then
                R1C4Add = json.StringOf("pradr.addr.stcd") & ", " & json.StringOf("pradr.addr.pncd")
            End If

            ' The same four lines go to the main and alternate boxes.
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
            ' PAN comes from the gstin just written into txtGST, with the same need for at least
            ' twelve characters.
            txtPan.TextBox1.Text = txtGST.TextBox1.Text.Substring(2, 10)

            Label27.Text = "State " & GlobalConstant.C_MS.MasterState2StateCode(txtState.TextBox1.Text, 56)
            Label25.Text = "State " & GlobalConstant.C_MS.MasterState2StateCode(txtState.TextBox1.Text, 56)

            ' Dealer type becomes "Registered", as in the button path.
            txtTypeDealer.ListBox1.Text = "Registered"
            txtTypeDealer.TextBox1.Text = "Registered"
        End If
        txtCSTTINNo.Focus()
    End Sub

    Private Sub txtEnableItemCategory_Load(sender As Object, e As EventArgs) Handles txtEnableItemCategory.Load

    End Sub

    ''' <summary>
    ''' Only the exact text "Y" shows the item category box. Any other text, including "y" or blank,
    ''' hides it. The save still reads txtItemCategory whether it is shown or not.
    ''' </summary>
    Private Sub txtEnableItemCategory_Text_Change(sender As Object, e As EventArgs) Handles txtEnableItemCategory.Text_Change
        If txtEnableItemCategory.TextBox1.Text = "Y" Then
            txtItemCategory.Visible = True
        Else
            txtItemCategory.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Returns the first code from the fixed set (111, 112, 116, 117 and 122 to 128) met while
    ''' climbing parent groups from GRPCode. If GRPCode is already in the set, it is returned
    ''' itself.
    ''' </summary>
    Private Function GetSuGrp(GRPCode As Int64) As Int64
        ' 0 stays the result when no code from the set is reached within the loop.
        GetSuGrp = 0
        ' A code already in the set returns unchanged without any query.
        If GRPCode = 111 Or GRPCode = 112 Or GRPCode = 116 Or GRPCode = 117 Or GRPCode = 128 Or GRPCode = 122 Or GRPCode = 123 Or GRPCode = 124 Or GRPCode = 125 Or GRPCode = 126 Or GRPCode = 127 Then
            GetSuGrp = GRPCode
        Else
            Dim CurGrpCode As Int64 = GRPCode
            ' At most 21 lookups, one parent level each. Example: group 200 has parent 300, whose
            ' parent is 112. Pass 0 reads 300, which is not in the set, so CurGrpCode becomes 300.
            ' Pass 1 reads 112 and returns it.
            For i = 0 To 20
                Dim RS As New ADODB.Recordset
                Dim str As String = "select parentgrp  from master1 where  mastertype=1 and code = " & CurGrpCode & " "
                ' CurGrpCode is an Int64, so it goes into the query text as a plain number.
                RS = GlobalConstant.C_EQ.RunSqlQueryReturn(str, 1)
                If RS.RecordCount <> 0 Then
                    RS.MoveFirst()
                    ' Each row's parent is tested. A parent outside the set becomes the next code
                    ' to query.
                    Do While Not RS.EOF
                        If RS.Fields("parentgrp").Value = 111 Or RS.Fields("parentgrp").Value = 112 Or RS.Fields("parentgrp").Value = 116 Or RS.Fields("parentgrp").Value = 117 Or RS.Fields("parentgrp").Value = 128 Or RS.Fields("parentgrp").Value = 122 Or RS.Fields("parentgrp").Value = 123 Or RS.Fields("parentgrp").Value = 124 Or RS.Fields("parentgrp").Value = 125 Or RS.Fields("parentgrp").Value = 126 Or RS.Fields("parentgrp").Value = 127 Then
                            GetSuGrp = RS.Fields("parentgrp").Value
                            ' Exit For leaves both the Do loop and the For loop, so the first
                            ' match wins.
                            Exit For
                        End If
                        CurGrpCode = RS.Fields("parentgrp").Value
                        RS.MoveNext()
                    Loop
                End If
            Next
        End If

    End Function


    ''' <summary>
    ''' For a new account (ModMasterCode 0), NewAccountBoxes_Walk runs with False here. The save
    ''' calls it with True before blanking the form for the next account.
    ''' </summary>
    Private Sub frmAccount_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Opacity = 1
        If ModMasterCode = 0 Then NewAccountBoxes_Walk(Me, False, NewAccountBoxes)
    End Sub

    ''' <summary>
    ''' Passes the group's code and the account name to the TDS/TCS dialog, then shows it modally
    ''' and disposes it.
    ''' </summary>
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click

        With frmTDSTCSInfo
            ' Single quotes are doubled before the lookup, as in every name-to-code call in this
            ' file. Group type 1 is the same one the save's group check uses.
            .AccountGrp = GlobalConstant.C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)
        End With

        frmTDSTCSInfo.AccountName = txtName.TextBox1.Text
        frmTDSTCSInfo.ShowDialog()
        frmTDSTCSInfo.Dispose()
    End Sub

    ''' <summary>
    ''' Saves the account the form shows: the fields ModifyMaster_Load fills, read back the other
    ''' way (names to codes through each list's own type, Y/N to flags, dd-MM-yyyy to dates).
    ''' Opening references, cheques and currencies are the shared arrays their dialogs fill.
    ''' An edit or an F3 add closes the form; a new account blanks it for the next one.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim udtAccount As GALRAZO.MasterConfig.udtMasterAcc
        Dim i As Integer
        ' Code turns a list box's text into a master code, using that list's own ListLoadType to
        ' pick the master type, so one lambda serves every list on the form.
        Dim Code = Function(L As KPListBox) C_MS.MasterName2Code(L.TextBox1.Text.Replace("'", "''"), MasterString2Constant(L.ListLoadType.ToString), 0)
        ' TaxNames and TaxCodes are parallel arrays: entries at the same index belong together, so
        ' both must change in step.
        Dim TaxNames() As String = {"IGST", "CGST", "SGST", "IGST(RCM)", "SGST(RCM)", "CGST(RCM)", "Cess on GST", "A.Cess on GST", "Cess on GST(RCM)", "A.Cess on GST (RCM)", "TDS Non Salary", "Education Cess on TDS", "SHE Cess on TDS", "TDS", "TCS", "VAT", "Cess on VAT", "ACess on VAT", "Surcharge on VAT", "Service Tax", "Edu Cess on Service Tax", "SHE Cess on Service Tax", "Others"}
        Dim TaxCodes() As Long = {TaxType_IGST, TaxType_CGST, TaxType_SGST, TaxType_IGST_RCM, TaxType_SGST_RCM, TaxType_CGST_RCM, TaxType_Cess_on_GST, TaxType_ACess_on_GST, TaxType_Cess_on_GST_RCM, TaxType_ACess_on_GST_RCM, TaxType_TDS_Non_Salary, TaxType_Edu_Cess_on_TDS, TaxType_SHE_Cess_on_TDS, TaxType_TDS, TaxType_TCS, TaxType_VAT, TaxType_Cess_on_VAT, TaxType_ACess_on_VAT, TaxType_Surcharge_on_VAT, TaxType_Service_Tax, TaxType_Edu_Cess_on_Service_Tax, TaxType_SHE_Cess_on_Service_Tax, TaxType_Others}

        ' Only edits of an existing account (ModMasterCode above 0) need Account_Modify, so a new
        ' account is never stopped here. YesNoClick is set to 0 before returning.
        If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False And ModMasterCode > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' Blank name, a name another account already has, and a missing group each stop the save.
        Dim Msg As String = ""
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Msg = "Master Name is Blank. "
        ElseIf C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 2, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 2, 0) Then
            Msg = "Master Name Already Exists."
        ElseIf C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0) = 0 Then
            Msg = "Invalid Account Group."
        End If
        If Msg <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Focus goes to the group box for a group error and to the name box for either name
            ' error.
            If Msg = "Invalid Account Group." Then txtGrpName.Focus() Else txtName.Focus()
            Exit Sub
        End If
        ' Save and quit are disabled while the record is written. They are enabled again only on
        ' the path that blanks the form, since the other paths close it.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        ' ModMasterCode is 0 for a new account and the existing code for an edit. It reaches
        ' SetAccountMaster as MasterCode.
        udtAccount.MasterCode = ModMasterCode
        udtAccount.Name = txtName.TextBox1.Text
        udtAccount.AliasName = txtAlias.TextBox1.Text
        udtAccount.PrintName = txtPrintName.TextBox1.Text
        udtAccount.UnderGrp = Code(txtGrpName)
        udtAccount.SpcContact = MasterYesNo2TrueFalse(txtSpcContact.TextBox1.Text)
        udtAccount.Contact = Code(txtContact)
        udtAccount.ChequeFormatName = Code(txtChequePrint)
        ' The index of the chosen name picks the code. Example: "TCS" sits at index 14, so
        ' TaxType_TCS is stored. Text not in the list leaves TaxType at its default.
        If Array.IndexOf(TaxNames, txtTaxType.TextBox1.Text) >= 0 Then udtAccount.TaxType = TaxCodes(Array.IndexOf(TaxNames, txtTaxType.TextBox1.Text))
        ' The special price choices are stored as 0 to 2 for price names 1 to 3, as the load reads
        ' them; "Default" is none of them.
        udtAccount.Parameter_SalePrice = Array.IndexOf(New String() {ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1, ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2, ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3}, txtParameterSalePrice.TextBox1.Text)
        ' IndexOf gives -1 for "Default" or any unmatched text, and 0 to 2 for the three
        ' configured names. The same holds for the serial number, MRP and bundle prices below.
        udtAccount.Batch_SalePrice = Array.IndexOf(New String() {ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1, ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2, ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3}, txtBatchSalePrice.TextBox1.Text)
        udtAccount.ItemSRNo_SalePrice = Array.IndexOf(New String() {ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1, ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2, ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName3}, txtSerialNoSalePrice.TextBox1.Text)
        udtAccount.MRP_SalePrice = Array.IndexOf(New String() {ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1, ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2, ConfInventoryVij.udtInvMRPDet.MRPSalePriceName3}, txtMRPSalePrice.TextBox1.Text)
        udtAccount.Bundle_SalePrice = Array.IndexOf(New String() {ConfInventoryVij.udtInvBundleDet.BundleSPName1, ConfInventoryVij.udtInvBundleDet.BundleSPName2, ConfInventoryVij.udtInvBundleDet.BundleSPName3}, txtBundleSalePrice.TextBox1.Text)
        ' Math.Max turns "nothing selected" (-1) into 0, so a blank choice stores the first
        ' entry's index.
        udtAccount.TagSalesPList = Math.Max(txtTagSalesPList.ListBox1.SelectedIndex, 0)
        udtAccount.TagPurPList = Math.Max(txtTagPurchasePList.ListBox1.SelectedIndex, 0)
        udtAccount.DrugExpiryDate1 = SetDateString_2_DateDDMM(txtExpiryDate1.TextBox1.Text, False)
        udtAccount.DrugExpiryDate2 = SetDateString_2_DateDDMM(txtExpiryDate2.TextBox1.Text, False)
        udtAccount.AccCategory1 = Code(txtCategory1)
        udtAccount.AccCategory2 = Code(txtCategory2)
        ' Commas are removed before Val, so "1,25,000.50" reads as 125000.5. Val stops at the
        ' first character it cannot read and returns 0 for blank text.
        udtAccount.OpnBal = Val(Replace(txtOpnBal.TextBox1.Text, ",", ""))
        udtAccount.OpnBalDRCR = MasterDrCr2Code(txtOpDrCr.TextBox1.Text)
        udtAccount.PrvBal = Val(Replace(txtPrvYrBal.TextBox1.Text, ",", ""))
        udtAccount.PrvBalDRCR = MasterDrCr2Code(txtPrvDrCr.TextBox1.Text)
        udtAccount.AadhaarNo = txtAadhar.TextBox1.Text
        udtAccount.Add1 = txtAdd1.TextBox1.Text : udtAccount.Add2 = txtAdd2.TextBox1.Text : udtAccount.Add3 = txtAdd3.TextBox1.Text : udtAccount.Add4 = txtAdd4.TextBox1.Text
        udtAccount.BillByBill = MasterYesNo2TrueFalse(txtBillByBill.TextBox1.Text)
        udtAccount.ContactPerson = txtContactPerson.TextBox1.Text
        udtAccount.CountryName = Code(txtCountry)
        udtAccount.StateName = Code(txtState)
        udtAccount.City = Code(txtAddCity)
        udtAccount.CreditDayPur = Val(txtCrDaysPur.TextBox1.Text)
        udtAccount.CreditDaySale = Val(txtCrSaleDays.TextBox1.Text)
        udtAccount.CSTNo = txtCSTTINNo.TextBox1.Text
        udtAccount.DefaultSaleType = Code(txtDefSaleType)
        udtAccount.DefaultPurcType = Code(txtDefPurType)
        udtAccount.SpcDefSaleType = MasterYesNo2TrueFalse(txtSpcDefSale.TextBox1.Text)
        udtAccount.SpcDefPurType = MasterYesNo2TrueFalse(txtSpcDefPurType.TextBox1.Text)
        udtAccount.FreezeSaleType = MasterYesNo2TrueFalse(txtFrSaleType.TextBox1.Text)
        udtAccount.FreezePurType = MasterYesNo2TrueFalse(txtFrzPurType.TextBox1.Text)
        udtAccount.EMAil = txtEmail.TextBox1.Text
        ' The fax slot holds the text of txtWhatsappNo, and SkypeAlt below holds txtAltWhatsappNo.
        udtAccount.Fax = txtWhatsappNo.TextBox1.Text
        udtAccount.GSTIN = txtGST.TextBox1.Text
        udtAccount.IECode = txtIECode.TextBox1.Text
        udtAccount.ITPan = txtPan.TextBox1.Text
        ' These TDS/TCS values come from shared Account_* variables, not from controls on this
        ' form.
        udtAccount.TDSApplicable = Account_TDSApplicable
        udtAccount.TCSApplicable = Account_TCSApplicable
        udtAccount.PartyPayee = Account_PartyPayee
        udtAccount.TDSTCSAccount = Account_TDSCategory
        udtAccount.ZeroTDSRef = Account_ZeroTDSRef
        udtAccount.ITRNotFiled = Account_ITRNotFiled
        udtAccount.TDS194Q = Account_TDS194Q
        udtAccount.TCS206C = Account_TCS206C
        udtAccount.TDSTCSApplicable = MasterYesNo2TrueFalse(txtTDSTCSApplicable.TextBox1.Text)
        udtAccount.AnnualDepRate = Val(txtRateDep1.TextBox1.Text)
        udtAccount.HalfDepRate = Val(txtRateDep2.TextBox1.Text)
        udtAccount.Classification = Val(txtClassification.TextBox1.Text)
        udtAccount.FSSAINo = txtFSSAINo.TextBox1.Text
        udtAccount.OriginalCost = Val(Replace(txtOriginalCost.TextBox1.Text, ",", ""))
        udtAccount.LifeInYear = Val(txtLifeInYear.TextBox1.Text)
        udtAccount.ScrappedValue = Val(Replace(txtScrappedvalue.TextBox1.Text, ",", ""))
        udtAccount.BalanceCompAct = Val(Replace(txtCompAct.TextBox1.Text, ",", ""))
        udtAccount.PurchaseDate = SetDateString_2_DateDDMM(txtPurchaseDate.TextBox1.Text, False)
        udtAccount.DateofBirth = SetDateString_2_DateDDMM(txtDate.TextBox1.Text, False)
        udtAccount.DateOfAnniversary = SetDateString_2_DateDDMM(txtDateofAnniversary.TextBox1.Text, False)
        udtAccount.SpcDateofBirth = MasterYesNo2TrueFalse(txtSpcDateOfBirth.TextBox1.Text)
        udtAccount.SpcDateOfAnniversry = MasterYesNo2TrueFalse(txtSpcDateOfAnniversery.TextBox1.Text)
        udtAccount.GSTApplicaple = MasterYesNo2TrueFalse(txtGSTApplicaple.TextBox1.Text)
        udtAccount.EnableCostCenterAmt = MasterYesNo2TrueFalse(txtAllocateAmt.TextBox1.Text)
        udtAccount.EnableCostCenterDefAccount = MasterYesNo2TrueFalse(txtCostCentre.TextBox1.Text)
        udtAccount.CostCenterDefAcc = Code(txtCostCenterAcc)
        udtAccount.ITCEligibilty = Math.Max(txtITCEligibilty.ListBox1.SelectedIndex, 0)
        udtAccount.GSTCate = Code(txtGSTCate)
        udtAccount.HSNCode = txtHSNCode.TextBox1.Text
        udtAccount.ReverseCharge = Math.Max(txtReverse.ListBox1.SelectedIndex, 0)
        udtAccount.DrugLic1 = txtPartyDrug1.TextBox1.Text
        udtAccount.DrugLic2 = txtPartyDrug2.TextBox1.Text
        udtAccount.ChequeName = txtChequeName.TextBox1.Text
        udtAccount.BankName = Code(txtBankNameAcc)
        udtAccount.BankAccNo = txtBankAccNo.TextBox1.Text
        udtAccount.BranchName = txtBranch.TextBox1.Text
        udtAccount.IFSCCode = txtIFSCCode.TextBox1.Text
        udtAccount.Station = txtStation.TextBox1.Text
        udtAccount.TelNo = txtTeleNo.TextBox1.Text
        udtAccount.Transport = txtTransport.TextBox1.Text
        ' "Un-Registered" is stored as 0, and any other dealer type text goes through
        ' MasterString2Constant.
        udtAccount.TypeDealer = IIf(txtTypeDealer.TextBox1.Text = "Un-Registered", 0, MasterString2Constant(txtTypeDealer.TextBox1.Text))
        udtAccount.Ward = txtWard.TextBox1.Text
        udtAccount.MobileNo = txtMob1.TextBox1.Text
        udtAccount.Website = txtWebSite.TextBox1.Text
        udtAccount.AddAlt1 = txtAltAdd1.TextBox1.Text : udtAccount.AddAlt2 = txtAltAdd2.TextBox1.Text : udtAccount.AddAlt3 = txtAltAdd3.TextBox1.Text : udtAccount.AddAlt4 = txtAltAdd4.TextBox1.Text
        udtAccount.CityAlt = Code(txtAltAddCity)
        udtAccount.StateNameAlt = Code(txtAltState)
        udtAccount.CountryNameAlt = Code(txtAltCountry)
        udtAccount.TelNoAlt = txtAltTeleNo.TextBox1.Text
        udtAccount.ContactPersonAlt = txtAltContactPerson.TextBox1.Text
        udtAccount.EMAilAlt = txtAltEmail.TextBox1.Text
        udtAccount.MobileNoAlt = txtMob2.TextBox1.Text
        udtAccount.SkypeAlt = txtAltWhatsappNo.TextBox1.Text
        udtAccount.WebsiteAlt = txtAltWebSite.TextBox1.Text
        udtAccount.MultiCurrency = MasterYesNo2TrueFalse(txtMultiCurrency.TextBox1.Text)
        ' The auto alias serial comes from TempMaxAccAlias, not from a control.
        udtAccount.AutoAliasSrNo = TempMaxAccAlias
        udtAccount.SpcSalesman = MasterYesNo2TrueFalse(txtSpcSalesman.TextBox1.Text)
        udtAccount.MaxCrLmt = Val(Replace(txtMaxCr.TextBox1.Text, ",", ""))
        udtAccount.MaintainCr = MasterYesNo2TrueFalse(txtMaintainCr.TextBox1.Text)
        udtAccount.Notes1 = txtNotes1.TextBox1.Text : udtAccount.Notes2 = txtNotes2.TextBox1.Text : udtAccount.Notes3 = txtNotes3.TextBox1.Text : udtAccount.Notes4 = txtNotes4.TextBox1.Text : udtAccount.Notes5 = txtNotes5.TextBox1.Text
        udtAccount.Notes6 = txtNotes6.TextBox1.Text : udtAccount.Notes7 = txtNotes7.TextBox1.Text : udtAccount.Notes8 = txtNotes8.TextBox1.Text : udtAccount.Notes9 = txtNotes9.TextBox1.Text : udtAccount.Notes10 = txtNotes10.TextBox1.Text
        ' A list-type optional field keeps the code of the chosen name in its text slot, as the
        ' load reads it back.
        For i = 0 To 19
            ' Only visible list fields are converted, so a hidden one keeps whatever TB(i) already
            ' holds. The code is written into the on-screen box, so TB(i) shows the code after
            ' saving until blankOptFieldAfterSave clears it.
            If LM(i).Visible = True Then TB(i).TextBox1.Text = Code(LM(i))
        Next
        ' TB index i fills OptFld i+1, so indexes 0 to 19 give fields 1 to 20.
        udtAccount.OptFld1 = TB(0).TextBox1.Text : udtAccount.OptFld2 = TB(1).TextBox1.Text : udtAccount.OptFld3 = TB(2).TextBox1.Text : udtAccount.OptFld4 = TB(3).TextBox1.Text : udtAccount.OptFld5 = TB(4).TextBox1.Text
        udtAccount.OptFld6 = TB(5).TextBox1.Text : udtAccount.OptFld7 = TB(6).TextBox1.Text : udtAccount.OptFld8 = TB(7).TextBox1.Text : udtAccount.OptFld9 = TB(8).TextBox1.Text : udtAccount.OptFld10 = TB(9).TextBox1.Text
        udtAccount.OptFld11 = TB(10).TextBox1.Text : udtAccount.OptFld12 = TB(11).TextBox1.Text : udtAccount.OptFld13 = TB(12).TextBox1.Text : udtAccount.OptFld14 = TB(13).TextBox1.Text : udtAccount.OptFld15 = TB(14).TextBox1.Text
        udtAccount.OptFld16 = TB(15).TextBox1.Text : udtAccount.OptFld17 = TB(16).TextBox1.Text : udtAccount.OptFld18 = TB(17).TextBox1.Text : udtAccount.OptFld19 = TB(18).TextBox1.Text : udtAccount.OptFld20 = TB(19).TextBox1.Text
        udtAccount.TagItemCategory = Code(txtItemCategory)
        udtAccount.EnableTagItemCategory = MasterYesNo2TrueFalse(txtEnableItemCategory.TextBox1.Text)
        udtAccount.PinCode = txtPinCode.TextBox1.Text
        udtAccount.Distance = txtDistance.TextBox1.Text
        udtAccount.Mode = Math.Max(txtMode.ListBox1.SelectedIndex, 0)
        udtAccount.EnableTarget = MasterYesNo2TrueFalse(txtDefTarget.TextBox1.Text)
        udtAccount.EnableBudget = MasterYesNo2TrueFalse(txtDefineBudget.TextBox1.Text)
        udtAccount.EnableSPCalConfig = MasterYesNo2TrueFalse(txtSpCalConfig.TextBox1.Text)
        ' Salesman and budget details are copied from shared MasterStuctures values. This method
        ' does not fill them, so they must already hold this account's data.
        With MasterStuctures.udtAccountSalemanDetail
            udtAccount.udtSalemanDetails.SalesmanName1 = .SalesmanName1 : udtAccount.udtSalemanDetails.Mode1 = .Mode1 : udtAccount.udtSalemanDetails.Commission1 = .Commission1
            udtAccount.udtSalemanDetails.SalesmanName2 = .SalesmanName2 : udtAccount.udtSalemanDetails.Mode2 = .Mode2 : udtAccount.udtSalemanDetails.Commission2 = .Commission2
            udtAccount.udtSalemanDetails.SalesmanName3 = .SalesmanName3 : udtAccount.udtSalemanDetails.Mode3 = .Mode3 : udtAccount.udtSalemanDetails.Commission3 = .Commission3
            udtAccount.udtSalemanDetails.SalesManAppliedOn1 = .SalesManAppliedOn1 : udtAccount.udtSalemanDetails.SalesManAppliedOn2 = .SalesManAppliedOn2 : udtAccount.udtSalemanDetails.SalesManAppliedOn3 = .SalesManAppliedOn3
            udtAccount.udtSalemanDetails.SpecifySalesman1 = .SpecifySalesman1 : udtAccount.udtSalemanDetails.SpecifySalesman2 = .SpecifySalesman2 : udtAccount.udtSalemanDetails.SpecifySalesman3 = .SpecifySalesman3
        End With
        With MasterStuctures.udtAccBudgetTargetDetails
            udtAccount.udtAccBudgetTarget.BudgetTargetAmount = .BudgetTargetAmount : udtAccount.udtAccBudgetTarget.BudgetTargetAprAmount = .BudgetTargetAprAmount : udtAccount.udtAccBudgetTarget.BudgetTargetMayAmount = .BudgetTargetMayAmount
            udtAccount.udtAccBudgetTarget.BudgetTargetJuneAmount = .BudgetTargetJuneAmount : udtAccount.udtAccBudgetTarget.BudgetTargetJulyAmount = .BudgetTargetJulyAmount : udtAccount.udtAccBudgetTarget.BudgetTargetAugAmount = .BudgetTargetAugAmount
            udtAccount.udtAccBudgetTarget.BudgetTargetSepAmount = .BudgetTargetSepAmount : udtAccount.udtAccBudgetTarget.BudgetTargetOctAmount = .BudgetTargetOctAmount : udtAccount.udtAccBudgetTarget.BudgetTargetNovAmount = .BudgetTargetNovAmount
            udtAccount.udtAccBudgetTarget.BudgetTargetDecAmount = .BudgetTargetDecAmount : udtAccount.udtAccBudgetTarget.BudgetTargetJanAmount = .BudgetTargetJanAmount : udtAccount.udtAccBudgetTarget.BudgetTargetFebAmount = .BudgetTargetFebAmount
            udtAccount.udtAccBudgetTarget.BudgetTargetMarchAmount = .BudgetTargetMarchAmount : udtAccount.udtAccBudgetTarget.BudgetTargetType = .BudgetTargetType
        End With
        ' Contact and category grids: one entry per filled row, ended by a 0 code as the load
        ' expects (the extra last slot stays 0).
        ReDim udtAccount.udtMasterMultiContactDetails(KpGridContact.Grid.RowCount)
        For i = 0 To KpGridContact.Grid.RowCount - 1
            ' Appending "" makes a Nothing cell read as blank. The first blank name ends the list
            ' even if later rows hold names.
            If Len(Trim(KpGridContact.Grid.Rows(i).Cells(0).Value & "")) = 0 Then Exit For
            ' Names resolve with the "Contact" master type here, and the category grid below uses
            ' "AccCategory".
            udtAccount.udtMasterMultiContactDetails(i).ContactName = C_MS.MasterName2Code(Replace(KpGridContact.Grid.Rows(i).Cells(0).Value, "'", "''"), MasterString2Constant("Contact"), 0)
        Next
        ReDim udtAccount.udtMasterCategoryDetail(KpGridW1.Grid.RowCount)
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(Trim(KpGridW1.Grid.Rows(i).Cells(0).Value & "")) = 0 Then Exit For
            udtAccount.udtMasterCategoryDetail(i).CateCode = C_MS.MasterName2Code(Replace(KpGridW1.Grid.Rows(i).Cells(0).Value, "'", "''"), MasterString2Constant("AccCategory"), 0)
        Next

        ' The account is written here, before any closing or blanking of the form.
        C_MConfig.SetAccountMaster(udtAccount, CurrentUser)

        ' An edit hands the saved name back to the form that opened this one with Alt/Ctrl+M, and
        ' an F3 add to the list that asked for a new account.
        If ModMasterCode > 0 Then
            ' Closing skips the blanking below, so save and quit stay disabled on a form that is
            ' closing.
            Master_AltM = udtAccount.Name
            Me.Close()
            Exit Sub
        End If
        ' Master_F3New is reset so the next account saved is not treated as an F3 add.
        If Master_F3New = True Then
            Master_F3 = udtAccount.Name
            Master_F3New = False
            Me.Close()
            Exit Sub
        End If
        ' Called with True here, paired with the False call in frmAccount_Shown for a new account.
        NewAccountBoxes_Walk(Me, True, NewAccountBoxes)
        BlankAccountInfo()
        BlankGrid()
        txtName.TextBox1.Text = ""
        txtAlias.TextBox1.Text = ""
        txtPrintName.TextBox1.Text = ""
        ' Balances restart at "0.00" rather than blank, a value that Val reads as zero on the next
        ' save.
        txtOpnBal.TextBox1.Text = "0.00"
        txtPrvYrBal.TextBox1.Text = "0.00"
        blankOptFieldAfterSave()
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        ' The first tab and the name box are made ready for the next account.
        TabControl1.SelectTab(0)
        txtName.Focus()
    End Sub


End Class
