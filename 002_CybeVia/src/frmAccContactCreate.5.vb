' Fills the account/contact creation form from an existing master record chosen in the search box.
' SearchLoad turns the typed search text into a master code with C_MS.MasterName2Code, then reads
' that record once with LoadAccMaster. The master type used for the lookup depends on whether the
' search box is set to account search or not. It then walks the shared field configuration in
' VchSer.udtMConfigAccCreationFld, where the row order decides which slot of the TB, DT and LM
' control arrays gets each record value. Every write indexes those arrays by configuration row, so
' the arrays and the configuration must be in place before SearchLoad runs.
Partial Public Class frmAccContactCreate
    Inherits System.Windows.Forms.Form

#Region "Search Load"
    ''' <summary>
    ''' When the search text does not resolve to a code above zero, nothing is written and values
    ''' already on the form stay as they were. Otherwise each configured row copies one record
    ''' value, chosen by the row's MapWith text, into the controls at position i + 1. A MapWith text
    ''' that matches none of the literals below leaves that row's controls untouched.
    ''' </summary>
    Private Sub SearchLoad()
        ' The search box's list type chooses the master type for the lookup: 2 in this branch and
        ' 109 in the Else branch. The two branches also differ in how dates are shown and in which
        ' controls receive them.
        If txtSearchKey.ListLoadType = ListLoadType.AccountSearchKey Then
            Const C_Name As Integer = 2
            Dim K As Long = 0
            ' This first lookup only tests for a hit. A result of zero or less means there is no
            ' matching master, and the whole fill is skipped.
            If C_MS.MasterName2Code(txtSearchKey.TextBox1.Text, C_Name, K) > 0 Then
                Dim udtM As MasterStuctures.udtMasterAcc
                Dim i As Integer
                ' K goes back to 0 so that the second MasterName2Code call, whose result is the
                ' code actually loaded, is made with the same K as the test above.
                K = 0
                ' Every assignment in the loop below reads from udtM, so the record is fetched
                ' once per search and not once per row.
                udtM = LoadAccMaster(C_MS.MasterName2Code(txtSearchKey.TextBox1.Text, C_Name, K), 0)

                ' Rows are read from index 0, but the controls are 1-based: row i fills TB(i + 1),
                ' DT(i + 1) and LM(i + 1). For example, if row 2 has MapWith "Email ID", TB(3) and
                ' LM(3) both receive udtM.EMAil.
                For i = 0 To UBound(VchSer.udtMConfigAccCreationFld.AccCreationFields)
                    ' The first row with an empty caption ends the scan, so only the unbroken run
                    ' of captioned rows from index 0 is applied. For example, rows "Master Name",
                    ' "Mobile No." and then a blank caption fill TB(1) with udtM.Name and fill
                    ' TB(2) and LM(2) with udtM.MobileNo. The scan then stops at row 2, and any
                    ' captioned row after it is never reached.
                    If Len(VchSer.udtMConfigAccCreationFld.AccCreationFields(i).Caption) = 0 Then Exit For

                    ' Each test is a separate If rather than ElseIf, so a row's MapWith is
                    ' compared against every literal. The literals are all different, so a row
                    ' still gets at most one value per control array in this branch.
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Master Name" Then TB(i + 1).TextBox1.Text = udtM.Name
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Master Alias" Then TB(i + 1).TextBox1.Text = udtM.AliasName
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Print Name" Then TB(i + 1).TextBox1.Text = udtM.PrintName

                    ' The ten optional fields map one-to-one, "Opt FieldN" to OptFldN.
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field1" Then TB(i + 1).TextBox1.Text = udtM.OptFld1
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field2" Then TB(i + 1).TextBox1.Text = udtM.OptFld2
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field3" Then TB(i + 1).TextBox1.Text = udtM.OptFld3
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field4" Then TB(i + 1).TextBox1.Text = udtM.OptFld4
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field5" Then TB(i + 1).TextBox1.Text = udtM.OptFld5
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field6" Then TB(i + 1).TextBox1.Text = udtM.OptFld6
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field7" Then TB(i + 1).TextBox1.Text = udtM.OptFld7
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field8" Then TB(i + 1).TextBox1.Text = udtM.OptFld8
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field9" Then TB(i + 1).TextBox1.Text = udtM.OptFld9
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field10" Then TB(i + 1).TextBox1.Text = udtM.OptFld10

                    ' The MapWith text "GSTTIN" is what selects udtM.GSTIN, so a configuration row
                    ' must use that exact spelling to receive the GSTIN value.
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address1" Then TB(i + 1).TextBox1.Text = udtM.Add1
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address2" Then TB(i + 1).TextBox1.Text = udtM.Add2
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address3" Then TB(i + 1).TextBox1.Text = udtM.Add3
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address4" Then TB(i + 1).TextBox1.Text = udtM.Add4
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Mobile No." Then TB(i + 1).TextBox1.Text = udtM.MobileNo
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Telephone No." Then TB(i + 1).TextBox1.Text = udtM.TelNo
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Email ID" Then TB(i + 1).TextBox1.Text = udtM.EMAil
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Contact Person" Then TB(i + 1).TextBox1.Text = udtM.ContactPerson
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "GSTTIN" Then TB(i + 1).TextBox1.Text = udtM.GSTIN
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Aadhar No." Then TB(i + 1).TextBox1.Text = udtM.AadhaarNo
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "PAN No." Then TB(i + 1).TextBox1.Text = udtM.ITPan

                    ' Only the account branch fills the DT date controls. CDate converts the
                    ' stored value and raises an exception if it cannot be read as a date. That
                    ' exception leaves SearchLoad partway through, with the rows before it already
                    ' written.
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Date of Birth" Then DT(i + 1).TextDateBefore = CDate(udtM.DateofBirth)
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Date of Anniversary" Then DT(i + 1).TextDateBefore = CDate(udtM.DateOfAnniversary)


                    ' Text values are written a second time, into LM(i + 1), so a row's value
                    ' reaches both the TB and the LM control at that position.
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field1" Then LM(i + 1).TextBox1.Text = udtM.OptFld1
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field2" Then LM(i + 1).TextBox1.Text = udtM.OptFld2
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field3" Then LM(i + 1).TextBox1.Text = udtM.OptFld3
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field4" Then LM(i + 1).TextBox1.Text = udtM.OptFld4
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field5" Then LM(i + 1).TextBox1.Text = udtM.OptFld5
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field6" Then LM(i + 1).TextBox1.Text = udtM.OptFld6
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field7" Then LM(i + 1).TextBox1.Text = udtM.OptFld7
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field8" Then LM(i + 1).TextBox1.Text = udtM.OptFld8
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field9" Then LM(i + 1).TextBox1.Text = udtM.OptFld9
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field10" Then LM(i + 1).TextBox1.Text = udtM.OptFld10

                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address1" Then LM(i + 1).TextBox1.Text = udtM.Add1
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address2" Then LM(i + 1).TextBox1.Text = udtM.Add2
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address3" Then LM(i + 1).TextBox1.Text = udtM.Add3
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address4" Then LM(i + 1).TextBox1.Text = udtM.Add4
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Mobile No." Then LM(i + 1).TextBox1.Text = udtM.MobileNo
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Telephone No." Then LM(i + 1).TextBox1.Text = udtM.TelNo
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Email ID" Then LM(i + 1).TextBox1.Text = udtM.EMAil
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Contact Person" Then LM(i + 1).TextBox1.Text = udtM.ContactPerson
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "GSTTIN" Then LM(i + 1).TextBox1.Text = udtM.GSTIN
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Aadhar No." Then LM(i + 1).TextBox1.Text = udtM.AadhaarNo
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "PAN No." Then LM(i + 1).TextBox1.Text = udtM.ITPan

                    ' Here the dates go into LM as they are held in the record, without the CDate
                    ' conversion used for DT above.
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Date of Birth" Then LM(i + 1).TextBox1.Text = udtM.DateofBirth
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Date of Anniversary" Then LM(i + 1).TextBox1.Text = udtM.DateOfAnniversary


                    ' State and station are held in the record as master codes. MasterCode2Name
                    ' turns each one back into its name before it is shown, and only LM receives
                    ' them, never TB.
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "State" Then LM(i + 1).TextBox1.Text = C_MS.MasterCode2Name(udtM.StateName)
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Station" Then LM(i + 1).TextBox1.Text = C_MS.MasterCode2Name(udtM.City)
                Next i
            End If
        Else
            ' Non-account searches look the name up as master type 109 and otherwise follow the
            ' same test-then-load sequence as the account branch.
            Const C_CONTACTNAME As Integer = 109
            Dim K As Long = 0
            If C_MS.MasterName2Code(txtSearchKey.TextBox1.Text, C_CONTACTNAME, K) > 0 Then
                Dim udtM As MasterStuctures.udtMasterAcc
                Dim i As Integer
                ' K is reset for the same reason as in the account branch: the code that is loaded
                ' comes from a second lookup made with K at 0.
                K = 0
                udtM = LoadAccMaster(C_MS.MasterName2Code(txtSearchKey.TextBox1.Text, C_CONTACTNAME, K), 0)

                ' This uses the same row scan and 1-based control mapping as the account branch
                ' and ends at the first empty caption.
                For i = 0 To UBound(VchSer.udtMConfigAccCreationFld.AccCreationFields)
                    If Len(VchSer.udtMConfigAccCreationFld.AccCreationFields(i).Caption) = 0 Then Exit For

                    ' TB receives the same name, alias, print name, optional, address, contact,
                    ' tax and ID values as in the account branch.
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Master Name" Then TB(i + 1).TextBox1.Text = udtM.Name
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Master Alias" Then TB(i + 1).TextBox1.Text = udtM.AliasName
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Print Name" Then TB(i + 1).TextBox1.Text = udtM.PrintName

                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field1" Then TB(i + 1).TextBox1.Text = udtM.OptFld1
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field2" Then TB(i + 1).TextBox1.Text = udtM.OptFld2
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field3" Then TB(i + 1).TextBox1.Text = udtM.OptFld3
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field4" Then TB(i + 1).TextBox1.Text = udtM.OptFld4
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field5" Then TB(i + 1).TextBox1.Text = udtM.OptFld5
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field6" Then TB(i + 1).TextBox1.Text = udtM.OptFld6
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field7" Then TB(i + 1).TextBox1.Text = udtM.OptFld7
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field8" Then TB(i + 1).TextBox1.Text = udtM.OptFld8
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field9" Then TB(i + 1).TextBox1.Text = udtM.OptFld9
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field10" Then TB(i + 1).TextBox1.Text = udtM.OptFld10

                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address1" Then TB(i + 1).TextBox1.Text = udtM.Add1
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address2" Then TB(i + 1).TextBox1.Text = udtM.Add2
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address3" Then TB(i + 1).TextBox1.Text = udtM.Add3
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address4" Then TB(i + 1).TextBox1.Text = udtM.Add4
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Mobile No." Then TB(i + 1).TextBox1.Text = udtM.MobileNo
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Telephone No." Then TB(i + 1).TextBox1.Text = udtM.TelNo
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Email ID" Then TB(i + 1).TextBox1.Text = udtM.EMAil
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Contact Person" Then TB(i + 1).TextBox1.Text = udtM.ContactPerson
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "GSTTIN" Then TB(i + 1).TextBox1.Text = udtM.GSTIN
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Aadhar No." Then TB(i + 1).TextBox1.Text = udtM.AadhaarNo
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "PAN No." Then TB(i + 1).TextBox1.Text = udtM.ITPan

                    ' In this branch the dates go only to LM, as held in the record. No DT control
                    ' is set and no CDate conversion happens, so a date value that cannot be
                    ' parsed raises no error here.
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Date of Birth" Then LM(i + 1).TextBox1.Text = udtM.DateofBirth
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Date of Anniversary" Then LM(i + 1).TextBox1.Text = udtM.DateOfAnniversary


                    ' State and station codes are turned into names with MasterCode2Name, as in
                    ' the account branch.
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "State" Then LM(i + 1).TextBox1.Text = C_MS.MasterCode2Name(udtM.StateName)
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Station" Then LM(i + 1).TextBox1.Text = C_MS.MasterCode2Name(udtM.City)

                    ' LM(i + 1) receives the same text values that TB(i + 1) received above, so
                    ' both control arrays show the record at that position.
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field1" Then LM(i + 1).TextBox1.Text = udtM.OptFld1
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field2" Then LM(i + 1).TextBox1.Text = udtM.OptFld2
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field3" Then LM(i + 1).TextBox1.Text = udtM.OptFld3
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field4" Then LM(i + 1).TextBox1.Text = udtM.OptFld4
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field5" Then LM(i + 1).TextBox1.Text = udtM.OptFld5
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field6" Then LM(i + 1).TextBox1.Text = udtM.OptFld6
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field7" Then LM(i + 1).TextBox1.Text = udtM.OptFld7
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field8" Then LM(i + 1).TextBox1.Text = udtM.OptFld8
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field9" Then LM(i + 1).TextBox1.Text = udtM.OptFld9
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field10" Then LM(i + 1).TextBox1.Text = udtM.OptFld10

                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address1" Then LM(i + 1).TextBox1.Text = udtM.Add1
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address2" Then LM(i + 1).TextBox1.Text = udtM.Add2
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address3" Then LM(i + 1).TextBox1.Text = udtM.Add3
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address4" Then LM(i + 1).TextBox1.Text = udtM.Add4
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Mobile No." Then LM(i + 1).TextBox1.Text = udtM.MobileNo
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Telephone No." Then LM(i + 1).TextBox1.Text = udtM.TelNo
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Email ID" Then LM(i + 1).TextBox1.Text = udtM.EMAil
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Contact Person" Then LM(i + 1).TextBox1.Text = udtM.ContactPerson
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "GSTTIN" Then LM(i + 1).TextBox1.Text = udtM.GSTIN
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Aadhar No." Then LM(i + 1).TextBox1.Text = udtM.AadhaarNo
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "PAN No." Then LM(i + 1).TextBox1.Text = udtM.ITPan

                    ' Dates and the converted state and station names are assigned to LM here with
                    ' the same values as above. These writes are the last ones made for the row
                    ' before the loop moves on.
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Date of Birth" Then LM(i + 1).TextBox1.Text = udtM.DateofBirth
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Date of Anniversary" Then LM(i + 1).TextBox1.Text = udtM.DateOfAnniversary


                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "State" Then LM(i + 1).TextBox1.Text = C_MS.MasterCode2Name(udtM.StateName)
                    If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Station" Then LM(i + 1).TextBox1.Text = C_MS.MasterCode2Name(udtM.City)

                Next i
            End If
        End If
    End Sub
#End Region
End Class
