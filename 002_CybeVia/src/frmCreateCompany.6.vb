' Fills the company form from a GSTIN lookup and keeps an authentication field in step with a norm
' field. F4GSTINVlidate opens the GST validation dialog, takes the GSTIN it returns, parses the
' JSON from SearchGSTIN, and fills the GSTIN, state, name and print name fields. It packs five
' address parts into four lines kept under 40 characters, adds the state and pincode on the first
' blank line, and takes the PAN from the GSTIN. A second handler sets authentication to "Y" and
' locks it when the norm text is exactly "IRD", and unlocks it otherwise.
Partial Public Class frmCreateCompany
    Inherits System.Windows.Forms.Form

    Private Sub F4GSTINVlidate()
        Dim GSTNO As String = ""
        ' Both properties are set before ShowDialog so they are in place when the modal dialog
        ' opens.
        frmGSTValidate.F4Click = True
        frmGSTValidate.CompMast = "Update In Company"
        frmGSTValidate.ShowDialog()
        ' The returned GSTIN is read before Dispose, because the dialog's state is not used after
        ' it is released.
        GSTNO = frmGSTValidate.gstno
        frmGSTValidate.Dispose()
        ' The lookup and the field filling run only when the YesNoClick flag is 1 after the dialog
        ' closes. Any other value leaves every field as it was.
        If YesNoClick = 1 Then

            Dim tCkJson As New Chilkat_v9_5_0.ChilkatJsonObject
            Dim Add1, Add2, Add3, Add4 As String

            tCkJson.Load((SearchGSTIN(GSTNO)))

            txtGSTIN.TextBox1.Text = tCkJson.StringOf("gstin")
            txtState.TextBox1.Text = tCkJson.StringOf("pradr.addr.stcd")
            txtName.TextBox1.Text = tCkJson.StringOf("tradeNam")
            ' The print name starts as a copy of the trade name, so the user can change it later
            ' without changing the name.
            txtPrintName.TextBox1.Text = txtName.TextBox1.Text

            Add1 = ""
            Add2 = ""
            Add3 = ""
            Add4 = ""

            ' Each address part goes to the first line whose trimmed text plus the part is under
            ' 40 characters, and later lines are left alone. The lines are all still empty here,
            ' so the building number lands in Add1. If it is 40 or more characters long, every
            ' test fails and it is dropped.
            If Len(Trim(Add1 & tCkJson.StringOf("pradr.addr.bno"))) < 40 Then
                Add1 = Add1 & tCkJson.StringOf("pradr.addr.bno")
            ElseIf Len(Trim(Add2 & tCkJson.StringOf("pradr.addr.bno"))) < 40 Then
                Add2 = Add2 & tCkJson.StringOf("pradr.addr.bno")
            ElseIf Len(Trim(Add3 & tCkJson.StringOf("pradr.addr.bno"))) < 40 Then
                Add3 = Add3 & tCkJson.StringOf("pradr.addr.bno")
            ElseIf Len(Trim(Add4 & tCkJson.StringOf("pradr.addr.bno"))) < 40 Then
                Add4 = Add4 & tCkJson.StringOf("pradr.addr.bno")
            End If

            ' The same fit test is repeated for the floor, building name, street and locality, in
            ' that order. A part that fits no line is skipped. For example, if Add1 is "12, Floor
            ' 3, Tower A" (20 characters) and the street is 26 characters, the total of 46 fails
            ' for Add1, so the street goes to Add2.
            If Len(Trim(Add1 & tCkJson.StringOf("pradr.addr.flno"))) < 40 Then
                ' A separator is added only when the line already has text and the piece is not
                ' empty. An empty line takes the piece as it is.
                If Len(Add1) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.flno")) > 0 Then
                    Add1 = Add1 & ", " & tCkJson.StringOf("pradr.addr.flno")
                End If
                If Len(Add1) = 0 Then
                    Add1 = Add1 & tCkJson.StringOf("pradr.addr.flno")
                End If
            ElseIf Len(Trim(Add2 & tCkJson.StringOf("pradr.addr.flno"))) < 40 Then
                If Len(Add2) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.flno")) > 0 Then
                    Add2 = Add2 & ", " & tCkJson.StringOf("pradr.addr.flno")
                End If
                If Len(Add2) = 0 Then
                    Add2 = Add2 & tCkJson.StringOf("pradr.addr.flno")
                End If
            ElseIf Len(Trim(Add3 & tCkJson.StringOf("pradr.addr.flno"))) < 40 Then
                If Len(Add3) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.flno")) > 0 Then
                    Add3 = Add3 & ", " & tCkJson.StringOf("pradr.addr.flno")
                End If
                If Len(Add3) = 0 Then
                    Add3 = Add3 & tCkJson.StringOf("pradr.addr.flno")
                End If
            ElseIf Len(Trim(Add4 & tCkJson.StringOf("pradr.addr.flno"))) < 40 Then
                If Len(Add4) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.flno")) > 0 Then
                    Add4 = Add4 & ", " & tCkJson.StringOf("pradr.addr.flno")
                End If
                If Len(Add4) = 0 Then
                    Add4 = Add4 & tCkJson.StringOf("pradr.addr.flno")
                End If
            End If

            If Len(Trim(Add1 & tCkJson.StringOf("pradr.addr.bnm"))) < 40 Then
                If Len(Add1) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.bnm")) > 0 Then
                    Add1 = Add1 & ", " & tCkJson.StringOf("pradr.addr.bnm")
                End If
                If Len(Add1) = 0 Then
                    Add1 = Add1 & tCkJson.StringOf("pradr.addr.bnm")
                End If
            ElseIf Len(Trim(Add2 & tCkJson.StringOf("pradr.addr.bnm"))) < 40 Then
                If Len(Add2) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.bnm")) > 0 Then
                    Add2 = Add2 & ", " & tCkJson.StringOf("pradr.addr.bnm")
                End If
                If Len(Add2) = 0 Then
                    Add2 = Add2 & tCkJson.StringOf("pradr.addr.bnm")
                End If
            ElseIf Len(Trim(Add3 & tCkJson.StringOf("pradr.addr.bnm"))) < 40 Then
                If Len(Add3) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.bnm")) > 0 Then
                    Add3 = Add3 & ", " & tCkJson.StringOf("pradr.addr.bnm")
                End If
                If Len(Add3) = 0 Then
                    Add3 = Add3 & tCkJson.StringOf("pradr.addr.bnm")
                End If
            ElseIf Len(Trim(Add4 & tCkJson.StringOf("pradr.addr.bnm"))) < 40 Then
                If Len(Add4) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.bnm")) > 0 Then
                    Add4 = Add4 & ", " & tCkJson.StringOf("pradr.addr.bnm")
                End If
                If Len(Add4) = 0 Then
                    Add4 = Add4 & tCkJson.StringOf("pradr.addr.bnm")
                End If
            End If

            If Len(Trim(Add1 & tCkJson.StringOf("pradr.addr.st"))) < 40 Then
                If Len(Add1) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.st")) > 0 Then
                    Add1 = Add1 & ", " & tCkJson.StringOf("pradr.addr.st")
                End If
                If Len(Add1) = 0 Then
                    Add1 = Add1 & tCkJson.StringOf("pradr.addr.st")
                End If
            ElseIf Len(Trim(Add2 & tCkJson.StringOf("pradr.addr.st"))) < 40 Then
                If Len(Add2) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.st")) > 0 Then
                    Add2 = Add2 & ", " & tCkJson.StringOf("pradr.addr.st")
                End If
                If Len(Add2) = 0 Then
                    Add2 = Add2 & tCkJson.StringOf("pradr.addr.st")
                End If
            ElseIf Len(Trim(Add3 & tCkJson.StringOf("pradr.addr.st"))) < 40 Then
                If Len(Add3) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.st")) > 0 Then
                    Add3 = Add3 & ", " & tCkJson.StringOf("pradr.addr.st")
                End If
                If Len(Add3) = 0 Then
                    Add3 = Add3 & tCkJson.StringOf("pradr.addr.st")
                End If
            ElseIf Len(Trim(Add4 & tCkJson.StringOf("pradr.addr.st"))) < 40 Then
                If Len(Add4) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.st")) > 0 Then
                    Add4 = Add4 & ", " & tCkJson.StringOf("pradr.addr.st")
                End If
                If Len(Add4) = 0 Then
                    Add4 = Add4 & tCkJson.StringOf("pradr.addr.st")
                End If
            End If

            ' The locality is tested last, so it tends to land on a later line once the earlier
            ' parts have filled Add1.
            If Len(Trim(Add1 & tCkJson.StringOf("pradr.addr.loc"))) < 40 Then
                If Len(Add1) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.loc")) > 0 Then
                    Add1 = Add1 & ", " & tCkJson.StringOf("pradr.addr.loc")
                End If
                If Len(Add1) = 0 Then
                    Add1 = Add1 & tCkJson.StringOf("pradr.addr.loc")
                End If

            ElseIf Len(Trim(Add2 & tCkJson.StringOf("pradr.addr.loc"))) < 40 Then
                If Len(Add2) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.loc")) > 0 Then
                    Add2 = Add2 & ", " & tCkJson.StringOf("pradr.addr.loc")
                End If
                If Len(Add2) = 0 Then
                    Add2 = Add2 & tCkJson.StringOf("pradr.addr.loc")
                End If

            ElseIf Len(Trim(Add3 & tCkJson.StringOf("pradr.addr.loc"))) < 40 Then
                If Len(Add3) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.loc")) > 0 Then
                    Add3 = Add3 & ", " & tCkJson.StringOf("pradr.addr.loc")
                End If
                If Len(Add3) = 0 Then
                    Add3 = Add3 & tCkJson.StringOf("pradr.addr.loc")
                End If

            ElseIf Len(Trim(Add4 & tCkJson.StringOf("pradr.addr.loc"))) < 40 Then
                If Len(Add4) > 0 AndAlso Len(tCkJson.StringOf("pradr.addr.loc")) > 0 Then
                    Add4 = Add4 & ", " & tCkJson.StringOf("pradr.addr.loc")
                End If
                If Len(Add4) = 0 Then
                    Add4 = Add4 & tCkJson.StringOf("pradr.addr.loc")
                End If
            End If
            ' The state and pincode go on the first line that is blank after trimming. If all four
            ' lines already hold text, they are left out. Example: with Add1 and Add2 filled, Add3
            ' becomes "<stcd>, <pncd>".
            If Len(Trim(Add1)) = 0 Then
                Add1 = tCkJson.StringOf("pradr.addr.stcd") & ", " & tCkJson.StringOf("pradr.addr.pncd")
            ElseIf Len(Trim(Add2)) = 0 Then
                Add2 = tCkJson.StringOf("pradr.addr.stcd") & ", " & tCkJson.StringOf("pradr.addr.pncd")
            ElseIf Len(Trim(Add3)) = 0 Then
                Add3 = tCkJson.StringOf("pradr.addr.stcd") & ", " & tCkJson.StringOf("pradr.addr.pncd")
            ElseIf Len(Trim(Add4)) = 0 Then
                Add4 = tCkJson.StringOf("pradr.addr.stcd") & ", " & tCkJson.StringOf("pradr.addr.pncd")
            End If

            ' The four local strings are written to the form only after all packing is done, so
            ' partly built lines never reach the text boxes.
            txtAdd1.TextBox1.Text = Add1
            txtAdd2.TextBox1.Text = Add2
            txtAdd3.TextBox1.Text = Add3
            txtAdd4.TextBox1.Text = Add4

            ' The PAN is taken as the ten characters from index 2 of the GSTIN, which are
            ' characters 3 to 12. The length check of at least 12 stops Substring from throwing on
            ' a short or empty GSTIN. For a 15-character GSTIN, characters 1 to 2 and 13 to 15 are
            ' left out.
            If Len(txtGSTIN.TextBox1.Text) >= 12 Then txtPan.TextBox1.Text = txtGSTIN.TextBox1.Text.Substring(2, 10)

        End If
        ' Focus moves to the dealer field whether or not the lookup ran.
        txtDealer.Focus()
    End Sub

    Private Sub txtIRDNorm_Load(sender As Object, e As EventArgs) Handles txtIRDNorm.Load

    End Sub

    ''' <summary>
    ''' Runs when the norm field is validated.
    ''' </summary>
    Private Sub txtIRDNorm_Text_Validate(sender As Object, e As EventArgs) Handles txtIRDNorm.Text_Validate
        If txtIRDNorm.TextBox1.Text = "IRD" Then
            txtAuthentication.TextBox1.Text = "Y"
            ' With "IRD" the authentication value is forced to "Y" and locked, so the user cannot
            ' change it.
            txtAuthentication.TextLocked = TextLocked.LockTrue
        Else
            ' Any other norm only unlocks the field and keeps its current text. So switching away
            ' from "IRD" leaves "Y" in place but makes it editable again.
            txtAuthentication.TextLocked = TextLocked.LockFalse
        End If
    End Sub
End Class
