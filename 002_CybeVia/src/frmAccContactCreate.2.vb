' Builds a new master record from a configurable entry form and saves it, unless a master with the
' resulting name already exists. The save handler reads the shared field configuration in
' VchSer.udtMConfigAccCreationFld and fills a temporary account structure from TB, DT and LM, each
' indexed one above the configured field's position. It then derives the name, alias and print
' name by rules in that configuration, copies everything into the numbered slots of a
' MasterDetails record, validates it and saves it under one of two master types. Whether the
' record is saved or already exists, the party details go into the shared udtVchGSTReportDetail
' and the final name goes into a global for the caller before the form closes.
Imports GALRAZO

Partial Public Class frmAccContactCreate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in a fixed order: defaults, then values from the mapped fields, then the name, alias
    ''' and print name, then list-field overrides, then copying into MD, then validation and the
    ''' save. Later steps overwrite earlier ones, so moving a block changes which value wins.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tmpAcc As MasterStuctures.udtMasterAcc
        ' Publishes the raw search-key text globally before any validation, so it is set even when
        ' the handler exits early.
        GlobalConstant.tmpSearchKey = txtSearchKey.TextBox1.Text
        ' A code of zero is copied into MD.Code below, so the record goes to SaveAllMaster without
        ' an existing code.
        tmpAcc.MasterCode = 0
        ' Both dates default to today in dd-MM-yyyy form. They are replaced only when a date field
        ' is mapped, and only then is the matching Spc flag set to True.
        tmpAcc.DateofBirth = Format(Now, "dd-MM-yyyy")
        tmpAcc.DateOfAnniversary = Format(Now, "dd-MM-yyyy")
        ' The group always comes from the configuration. A field mapped to "Master Group" later
        ' sets the same value, not typed text.
        tmpAcc.UnderGrp = VchSer.udtMConfigAccCreationFld.MasterGroup
        Dim tmpString As String
        ' Every text field starts as an empty string, so any field the configuration does not map
        ' still reaches MD as "".
        tmpAcc.OptFld1 = ""
        tmpAcc.OptFld2 = ""
        tmpAcc.OptFld3 = ""
        tmpAcc.OptFld4 = ""
        tmpAcc.OptFld5 = ""
        tmpAcc.OptFld6 = ""
        tmpAcc.OptFld7 = ""
        tmpAcc.OptFld8 = ""
        tmpAcc.OptFld9 = ""
        tmpAcc.OptFld10 = ""
        tmpAcc.AddAlt1 = ""
        tmpAcc.AddAlt2 = ""
        tmpAcc.AddAlt3 = ""
        tmpAcc.AddAlt4 = ""
        tmpAcc.TelNoAlt = ""
        tmpAcc.ContactPersonAlt = ""
        tmpAcc.EMAilAlt = ""

        tmpAcc.Station = ""
        tmpAcc.TelNo = ""
        tmpAcc.TIN = ""
        tmpAcc.Transport = ""
        tmpAcc.Ward = ""

        tmpAcc.MobileNo = ""
        tmpAcc.MobileNoAlt = ""
        tmpAcc.Website = ""
        tmpAcc.AliasName = ""
        tmpAcc.Name = ""
        tmpAcc.PrintName = ""
        tmpAcc.AadhaarNo = ""
        tmpAcc.Add1 = ""
        tmpAcc.Add2 = ""
        tmpAcc.Add3 = ""
        tmpAcc.Add4 = ""
        tmpAcc.ContactPerson = ""
        tmpAcc.CSTNo = ""
        tmpAcc.EMAil = ""
        tmpAcc.Fax = ""
        tmpAcc.GSTIN = ""
        tmpAcc.IECode = ""
        tmpAcc.ITPan = ""
        tmpAcc.SkypeAlt = ""
        tmpAcc.WebsiteAlt = ""

        tmpAcc.PinCode = ""
        tmpAcc.Distance = ""

        Dim i As Integer

        ' Configured fields are read in order until the first empty caption, so entries after a
        ' blank caption are ignored. Field i is read from index i + 1, e.g. field 0 from TB(1) and
        ' field 4 from TB(5).
        For i = 0 To UBound(VchSer.udtMConfigAccCreationFld.AccCreationFields)
            If Len(VchSer.udtMConfigAccCreationFld.AccCreationFields(i).Caption) = 0 Then Exit For
            ' A field mapped to "Master Name" fills both Name and PrintName (see also the matching
            ' test a few lines down). Both may be overwritten later by the name formula, by the
            ' assignment of PrintName from Name, and by the print-name loop.
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Master Name" Then tmpAcc.Name = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Master Alias" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Master Name" Then tmpAcc.PrintName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Master Group" Then tmpAcc.UnderGrp = VchSer.udtMConfigAccCreationFld.MasterGroup
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field1" Then tmpAcc.OptFld1 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field2" Then tmpAcc.OptFld2 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field3" Then tmpAcc.OptFld3 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field4" Then tmpAcc.OptFld4 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field5" Then tmpAcc.OptFld5 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field6" Then tmpAcc.OptFld6 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field7" Then tmpAcc.OptFld7 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field8" Then tmpAcc.OptFld8 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field9" Then tmpAcc.OptFld9 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field10" Then tmpAcc.OptFld10 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address1" Then tmpAcc.Add1 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address2" Then tmpAcc.Add2 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address3" Then tmpAcc.Add3 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address4" Then tmpAcc.Add4 = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Mobile No." Then tmpAcc.MobileNo = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Telephone No." Then tmpAcc.TelNo = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Email ID" Then tmpAcc.EMAil = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Contact Person" Then tmpAcc.ContactPerson = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "GSTTIN" Then tmpAcc.GSTIN = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Aadhar No." Then tmpAcc.AadhaarNo = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "PAN No." Then tmpAcc.ITPan = TB(i + 1).TextBox1.Text
            ' Date fields are read through DT rather than TB, and mapping one also sets its Spc
            ' flag so the date is marked as specified.
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Date of Birth" Then
                tmpAcc.SpcDateofBirth = True
                tmpAcc.DateofBirth = DT(i + 1).TextDateBefore
            End If
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Date of Anniversary" Then
                tmpAcc.DateOfAnniversary = DT(i + 1).TextDateBefore
                tmpAcc.SpcDateOfAnniversry = True
            End If
        Next

        Dim MD As MasterDetails
        MD.Code = tmpAcc.MasterCode
        ' Separator text used in the name formula; an empty separator is turned into a single
        ' space.
        tmpString = VchSer.udtMConfigAccCreationFld.Seprater
        If tmpString = "" Then tmpString = " "
        ' Four cases. With KeyField 0 or 1 and no formula, the search key becomes the name or the
        ' alias as typed. With a formula, the name is built from it in either case. Any other
        ' KeyField value leaves the name from the field loop unchanged.
        If VchSer.udtMConfigAccCreationFld.KeyField = 0 And VchSer.udtMConfigAccCreationFld.FormulaString = "" Then
            tmpAcc.Name = txtSearchKey.TextBox1.Text
        ElseIf VchSer.udtMConfigAccCreationFld.KeyField = 1 And VchSer.udtMConfigAccCreationFld.FormulaString = "" Then
            tmpAcc.AliasName = txtSearchKey.TextBox1.Text
        ElseIf VchSer.udtMConfigAccCreationFld.KeyField = 0 Then
            ' Each call chain replaces the marker for TB(10) first, then the search-key marker,
            ' then the marker for TB(1), then the separator marker. TB(10) must come before TB(1)
            ' because the TB(1) marker is a prefix of the TB(10) marker. Replaced the other way
            ' round, a TB(10) marker would become TB(1)'s text followed by "0".
            tmpAcc.Name = Replace(Replace(Replace(Replace(VchSer.udtMConfigAccCreationFld.FormulaString, "ˆ10", TB(10).TextBox1.Text), "‡", txtSearchKey.TextBox1.Text), "ˆ1", TB(1).TextBox1.Text), "g", tmpString)
            ' Each later pass fills one more numbered marker (2 through 9) and then the separator.
            ' Example: a formula of marker 1, separator marker and marker 2, with TB(1) "Ram",
            ' TB(2) "Delhi" and separator "-", gives "Ram-" after the first pass and "Ram-Delhi"
            ' after this one.
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", tmpAcc.Name), "ˆ2", TB(2).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", tmpAcc.Name), "ˆ3", TB(3).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", tmpAcc.Name), "ˆ4", TB(4).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", tmpAcc.Name), "ˆ5", TB(5).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", tmpAcc.Name), "ˆ6", TB(6).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", tmpAcc.Name), "ˆ7", TB(7).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", tmpAcc.Name), "ˆ8", TB(8).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", tmpAcc.Name), "ˆ9", TB(9).TextBox1.Text), "g", tmpString)
            ' The TB(10) marker is replaced again here, after the passes for 1 to 9.
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", tmpAcc.Name), "ˆ10", TB(10).TextBox1.Text), "g", tmpString)
        ElseIf VchSer.udtMConfigAccCreationFld.KeyField = 1 Then
            ' Same passes as the KeyField 0 branch, but the search-key marker is always replaced
            ' with the search-key text. The search key also becomes MD's alias further down.
            tmpAcc.Name = Replace(Replace(Replace(Replace(VchSer.udtMConfigAccCreationFld.FormulaString, "ˆ10", TB(10).TextBox1.Text), "‡", txtSearchKey.TextBox1.Text), "ˆ1", TB(1).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", txtSearchKey.TextBox1.Text), "ˆ2", TB(2).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", txtSearchKey.TextBox1.Text), "ˆ3", TB(3).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", txtSearchKey.TextBox1.Text), "ˆ4", TB(4).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", txtSearchKey.TextBox1.Text), "ˆ5", TB(5).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", txtSearchKey.TextBox1.Text), "ˆ6", TB(6).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", txtSearchKey.TextBox1.Text), "ˆ7", TB(7).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", txtSearchKey.TextBox1.Text), "ˆ8", TB(8).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", txtSearchKey.TextBox1.Text), "ˆ9", TB(9).TextBox1.Text), "g", tmpString)
            tmpAcc.Name = Replace(Replace(Replace(tmpAcc.Name, "‡", txtSearchKey.TextBox1.Text), "ˆ10", TB(10).TextBox1.Text), "g", tmpString)
        End If

        ' Chooses the alias from the field named by AliasFormulaString, reading it from that
        ' field's TB entry. If no configured field matches, AliasName keeps the value set earlier
        ' from the field loop or the search key.
        For i = 0 To UBound(VchSer.udtMConfigAccCreationFld.AccCreationFields)
            If Len(VchSer.udtMConfigAccCreationFld.AccCreationFields(i).Caption) = 0 Then Exit For
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Master Name" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Master Name" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Master Alias" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Master Alias" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Master Name" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Master Name" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            ' Choosing "Master Group" as the alias source copies the configured group value, not
            ' typed text.
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Master Group" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Master Group" Then tmpAcc.AliasName = VchSer.udtMConfigAccCreationFld.MasterGroup
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Opt Field1" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field1" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Opt Field2" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field2" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Opt Field3" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field3" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Opt Field4" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field4" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Opt Field5" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field5" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Opt Field6" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field6" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Opt Field7" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field7" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Opt Field8" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field8" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Opt Field9" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field9" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Opt Field10" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Opt Field10" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Address1" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address1" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Address2" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address2" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Address3" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address3" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Address4" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Address4" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Mobile No." And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Mobile No." Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Telephone No." And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Telephone No." Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Email ID" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Email ID" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Contact Person" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Contact Person" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "GSTTIN" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "GSTTIN" Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Aadhar No." And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Aadhar No." Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "PAN No." And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "PAN No." Then tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            ' Choosing a date field as the alias source takes TB text at that index, not the DT
            ' date, and still sets the date's Spc flag.
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Date of Birth" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Date of Birth" Then
                tmpAcc.SpcDateofBirth = True
                tmpAcc.AliasName = TB(i + 1).TextBox1.Text
            End If
            If VchSer.udtMConfigAccCreationFld.AliasFormulaString = "Date of Anniversary" And VchSer.udtMConfigAccCreationFld.AccCreationFields(i).MapWith = "Date of Anniversary" Then
                tmpAcc.AliasName = TB(i + 1).TextBox1.Text
                tmpAcc.SpcDateOfAnniversry = True
            End If
        Next
        ' The print name is reset to the final built name here. The loop below changes it only
        ' when PrintFormulaString names a configured field.
        tmpAcc.PrintName = tmpAcc.Name

        ' Default city and state come from MasterName2Code lookups, with the type numbers 114 and
        ' 56 that the State and Station mappings below also use. Station starts as the same code
        ' as City.
        tmpAcc.City = GlobalConstant.C_MS.MasterName2Code("Default City", 114)
        tmpAcc.StateName = GlobalConstant.C_MS.MasterName2Code(NewGlobalConstant.CompanyInfoIxdatix.State, 56)
        tmpAcc.Station = tmpAcc.City
        Dim j As Integer

        ' Besides choosing the print name, this pass replaces the state, city and station defaults
        ' with LM text for fields mapped to "State" or "Station".
        For j = 0 To UBound(VchSer.udtMConfigAccCreationFld.AccCreationFields)
            If Len(VchSer.udtMConfigAccCreationFld.AccCreationFields(j).Caption) = 0 Then Exit For
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Master Name" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Master Name" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Master Alias" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Master Alias" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Master Name" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Master Name" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Master Group" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Master Group" Then tmpAcc.PrintName = VchSer.udtMConfigAccCreationFld.MasterGroup
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Opt Field1" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Opt Field1" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Opt Field2" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Opt Field2" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Opt Field3" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Opt Field3" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Opt Field4" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Opt Field4" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Opt Field5" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Opt Field5" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Opt Field6" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Opt Field6" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Opt Field7" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Opt Field7" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Opt Field8" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Opt Field8" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Opt Field9" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Opt Field9" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Opt Field10" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Opt Field10" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Address1" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Address1" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Address2" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Address2" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Address3" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Address3" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Address4" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Address4" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Mobile No." And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Mobile No." Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Telephone No." And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Telephone No." Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Email ID" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Email ID" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Contact Person" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Contact Person" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "GSTTIN" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "GSTTIN" Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Aadhar No." And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Aadhar No." Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "PAN No." And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "PAN No." Then tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Date of Birth" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Date of Birth" Then
                tmpAcc.SpcDateofBirth = True
                tmpAcc.PrintName = TB(j + 1).TextBox1.Text
            End If
            If VchSer.udtMConfigAccCreationFld.PrintFormulaString = "Date of Anniversary" And VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Date of Anniversary" Then
                tmpAcc.PrintName = TB(j + 1).TextBox1.Text
                tmpAcc.SpcDateOfAnniversry = True
            End If
            ' The state is looked up from LM text, so a name that the lookup does not recognise
            ' gives whatever code MasterName2Code returns for it.
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "State" Then tmpAcc.StateName = GlobalConstant.C_MS.MasterName2Code(LM(j + 1).TextBox1.Text, 56)
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(j).MapWith = "Station" Then
                ' City and Station always stay equal; both take the code looked up from the
                ' Station list entry.
                tmpAcc.City = GlobalConstant.C_MS.MasterName2Code(LM(j + 1).TextBox1.Text, 114)
                tmpAcc.Station = tmpAcc.City
            End If
        Next

        ' When KeyField is 1 the alias stored in MD is the raw search key, whatever the alias
        ' rules chose for tmpAcc.AliasName. The duplicate-name check below still compares against
        ' tmpAcc.AliasName.
        MD.AliasName = tmpAcc.AliasName
        If VchSer.udtMConfigAccCreationFld.KeyField = 1 Then MD.AliasName = txtSearchKey.TextBox1.Text
        MD.Name = tmpAcc.Name
        MD.PrintName = tmpAcc.PrintName
        MD.ParentGrp = tmpAcc.UnderGrp
        ' OpnBal, like the other balance, tax and currency fields copied below, is not assigned in
        ' this handler, so it carries the structure's default value.
        MD.V1 = tmpAcc.OpnBal
        Dim k As Integer

        ' Fields whose NatureValue is "List" are read again from LM at the same index. This
        ' overrides any TB value the first loop stored for the same mapping.
        For k = 0 To UBound(VchSer.udtMConfigAccCreationFld.AccCreationFields)
            If Len(VchSer.udtMConfigAccCreationFld.AccCreationFields(k).Caption) = 0 Then Exit For
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Opt Field1" Then tmpAcc.OptFld1 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Opt Field2" Then tmpAcc.OptFld2 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Opt Field3" Then tmpAcc.OptFld3 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Opt Field4" Then tmpAcc.OptFld4 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Opt Field5" Then tmpAcc.OptFld5 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Opt Field6" Then tmpAcc.OptFld6 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Opt Field7" Then tmpAcc.OptFld7 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Opt Field8" Then tmpAcc.OptFld8 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Opt Field9" Then tmpAcc.OptFld9 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Opt Field10" Then tmpAcc.OptFld10 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Address1" Then tmpAcc.Add1 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Address2" Then tmpAcc.Add2 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Address3" Then tmpAcc.Add3 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Address4" Then tmpAcc.Add4 = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Mobile No." Then tmpAcc.MobileNo = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Telephone No." Then tmpAcc.TelNo = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Email ID" Then tmpAcc.EMAil = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Contact Person" Then tmpAcc.ContactPerson = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "GSTTIN" Then tmpAcc.GSTIN = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Aadhar No." Then tmpAcc.AadhaarNo = LM(k + 1).TextBox1.Text
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "PAN No." Then tmpAcc.ITPan = LM(k + 1).TextBox1.Text
            ' A date chosen from a list is stored as the LM text exactly as shown, without the
            ' dd-MM-yyyy formatting used for the default dates.
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Date of Birth" Then
                tmpAcc.SpcDateofBirth = True
                tmpAcc.DateofBirth = LM(k + 1).TextBox1.Text
            End If
            If VchSer.udtMConfigAccCreationFld.AccCreationFields(k).NatureValue = "List" And VchSer.udtMConfigAccCreationFld.AccCreationFields(k).MapWith = "Date of Anniversary" Then
                tmpAcc.DateOfAnniversary = LM(k + 1).TextBox1.Text
                tmpAcc.SpcDateOfAnniversry = True
            End If
        Next
        MD.T1 = tmpAcc.AadhaarNo
        MD.T2 = tmpAcc.Add1
        MD.T3 = tmpAcc.Add2
        MD.T4 = tmpAcc.Add3
        MD.T5 = tmpAcc.Add4
        MD.B1 = tmpAcc.BillByBill
        MD.T6 = tmpAcc.ContactPerson
        ' This copies CountryName before the country lookup assigns it a few lines below. So V2
        ' receives the unassigned default, while V15, V20 and V23 receive the looked-up code.
        MD.V2 = tmpAcc.CountryName
        MD.V3 = tmpAcc.CreditDayPur
        MD.V4 = tmpAcc.CreditDaySale
        MD.T7 = tmpAcc.CSTNo
        MD.V5 = tmpAcc.DefaultSaleType
        MD.T8 = tmpAcc.EMAil
        MD.T9 = tmpAcc.Fax
        MD.B2 = tmpAcc.FreezePurType
        MD.B3 = tmpAcc.FreezeSaleType
        MD.T10 = tmpAcc.GSTIN
        MD.T11 = tmpAcc.IECode
        MD.T12 = tmpAcc.ITPan

        ' Country is looked up from the company information with type number 55.
        tmpAcc.CountryName = C_MS.MasterName2Code(NewGlobalConstant.CompanyInfoIxdatix.Country, 55)
        MD.V6 = tmpAcc.OpnBalDRCR
        MD.V7 = tmpAcc.PrvBal
        MD.V8 = tmpAcc.PrvBalDRCR
        MD.V9 = tmpAcc.DefaultPurcType
        MD.B4 = tmpAcc.SpcDefPurType
        MD.B5 = tmpAcc.SpcDefSaleType
        MD.V10 = tmpAcc.StateName
        MD.T13 = tmpAcc.Station

        MD.T14 = tmpAcc.TelNo
        MD.T15 = tmpAcc.TIN
        MD.T16 = tmpAcc.Transport
        MD.V11 = tmpAcc.TypeDealer
        ' Any non-empty GSTIN overrides TypeDealer with the constant for "Registered". An empty
        ' GSTIN leaves the unassigned TypeDealer value.
        If Len(tmpAcc.GSTIN) > 0 Then MD.V11 = MasterString2Constant("Registered")
        MD.T17 = tmpAcc.Ward
        MD.T18 = tmpAcc.MobileNo
        MD.T19 = tmpAcc.MobileNoAlt
        MD.T21 = tmpAcc.Website
        ' T30 is assigned again from EMAil further down, so the primary email is what ends up in
        ' T30.
        MD.T30 = tmpAcc.EMAilAlt
        ' A DRCR value of 1 stores the balance negated. For example, OpnBal 500 with OpnBalDRCR 1
        ' gives V12 = -500, and any other DRCR value gives +500. The same rule gives V13 from
        ' PrvBal.
        If tmpAcc.OpnBalDRCR = 1 Then
            MD.V12 = tmpAcc.OpnBal * -1
        Else
            MD.V12 = tmpAcc.OpnBal
        End If
        If tmpAcc.PrvBalDRCR = 1 Then
            MD.V13 = tmpAcc.PrvBal * -1
        Else
            MD.V13 = tmpAcc.PrvBal
        End If

        ' The primary address, state, country, phone, contact and email are copied a second time
        ' into a further set of slots.
        MD.T24 = tmpAcc.Add1
        MD.T25 = tmpAcc.Add2
        MD.T26 = tmpAcc.Add3
        MD.T27 = tmpAcc.Add4
        MD.V14 = tmpAcc.StateName
        MD.V15 = tmpAcc.CountryName
        MD.T28 = tmpAcc.TelNo
        MD.T29 = tmpAcc.ContactPerson
        MD.T30 = tmpAcc.EMAil
        MD.T31 = tmpAcc.SkypeAlt
        MD.T32 = tmpAcc.WebsiteAlt

        MD.B6 = tmpAcc.MultiCurrency
        MD.V16 = tmpAcc.MultiOpDefCurr
        MD.V17 = tmpAcc.MultiDefCurr

        ' City, state and country codes are written to two more slot triples, V18–V20 and V21–V23.
        MD.V18 = tmpAcc.City
        MD.V19 = tmpAcc.StateName
        MD.V20 = tmpAcc.CountryName

        MD.V21 = tmpAcc.City
        MD.V22 = tmpAcc.StateName
        MD.V23 = tmpAcc.CountryName
        MD.V24 = tmpAcc.MaxCrLmt
        MD.V25 = tmpAcc.TaxType
        MD.V26 = tmpAcc.AnnualDepRate
        MD.V27 = tmpAcc.HalfDepRate
        MD.V28 = tmpAcc.BalanceCompAct
        MD.B9 = tmpAcc.TDSApplicable
        MD.B10 = tmpAcc.TCSApplicable
        ' This replaces the earlier T13 with the station text, with each apostrophe doubled (e.g.
        ' O'Neil becomes O''Neil). Station holds the city code, so this applies to its string
        ' form.
        MD.T13 = tmpAcc.Station.Replace("'", "''")

        MD.T51 = tmpAcc.OptFld1
        MD.T52 = tmpAcc.OptFld2
        MD.T53 = tmpAcc.OptFld3
        MD.T54 = tmpAcc.OptFld4
        MD.T55 = tmpAcc.OptFld5
        MD.T56 = tmpAcc.OptFld6
        MD.T57 = tmpAcc.OptFld7
        MD.T58 = tmpAcc.OptFld8
        MD.T59 = tmpAcc.OptFld9
        MD.T60 = tmpAcc.OptFld10

        MD.T71 = tmpAcc.PinCode
        MD.T72 = tmpAcc.Distance
        MD.V36 = tmpAcc.PartyPayee
        MD.V37 = tmpAcc.BankName

        ' The dates go out as strings, either today's dd-MM-yyyy default or the DT/LM text. The
        ' B12/B13 flags tell whether a date was actually specified.
        MD.T90 = tmpAcc.DateofBirth
        MD.T91 = tmpAcc.DateOfAnniversary
        MD.B12 = tmpAcc.SpcDateofBirth
        MD.B13 = tmpAcc.SpcDateOfAnniversry
        ' Cleared first so that every early exit leaves the caller an empty name. Only the paths
        ' that reach the end set it.
        GlobalConstant.tmpAccContactNewMaster = ""
        ' A blank or whitespace-only name is rejected. Focus returns to the search key and the
        ' save button is re-enabled so the user can correct and retry.
        If Len(Trim(tmpAcc.Name)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSearchKey.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' MasterCreated chooses which master type the duplicate check and the save use: 2 when it
        ' is 0, and 109 otherwise. An existing name jumps past the alias check and the save, but
        ' still fills the report detail and returns the name.
        If VchSer.udtMConfigAccCreationFld.MasterCreated = 0 Then
            If GlobalConstant.C_MS.MasterName2Code(tmpAcc.Name, 2) > 0 Then GoTo SkipAccountCreation
        Else
            ' With MasterCreated set, V14 is overwritten with a fixed value in place of the state
            ' code copied earlier.
            MD.V14 = 1386
            If GlobalConstant.C_MS.MasterName2Code(tmpAcc.Name, 109) > 0 Then GoTo SkipAccountCreation
        End If

        ' The name and alias must differ. This check runs only after the duplicate-name check, so
        ' an existing name is never tested here, and two empty values pass.
        If tmpAcc.Name = tmpAcc.AliasName And Len(tmpAcc.Name) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSearchKey.Focus()
            Exit Sub
        End If
        ' These values are written before the save, using the alternate address and email fields.
        ' Right after the label the same report fields are overwritten from the primary fields, so
        ' the primary values are what remain.
        udtVchGSTReportDetail.PartyName = tmpAcc.Name
        udtVchGSTReportDetail.StateName = tmpAcc.StateName
        udtVchGSTReportDetail.ITPan = tmpAcc.ITPan
        udtVchGSTReportDetail.MobileNo = tmpAcc.MobileNo
        udtVchGSTReportDetail.Add1 = tmpAcc.AddAlt1
        udtVchGSTReportDetail.Add2 = tmpAcc.AddAlt2
        udtVchGSTReportDetail.Add3 = tmpAcc.AddAlt3
        udtVchGSTReportDetail.Add4 = tmpAcc.AddAlt4
        udtVchGSTReportDetail.EmailName = tmpAcc.EMAilAlt
        udtVchGSTReportDetail.GSTTin = tmpAcc.GSTIN
        udtVchGSTReportDetail.AadharNo = tmpAcc.AadhaarNo
        ' Saves with the same master type number that the duplicate check used, so a saved record
        ' is found by that check next time.
        If VchSer.udtMConfigAccCreationFld.MasterCreated = 0 Then
            MasterStuctures.SaveAllMaster(MD, 2)
        Else
            MasterStuctures.SaveAllMaster(MD, 109)
        End If
' Reached both after a save and when the name already exists, so udtVchGSTReportDetail always ends
' up describing the resolved party.
SkipAccountCreation:
        udtVchGSTReportDetail.PartyName = tmpAcc.Name
        udtVchGSTReportDetail.StateName = tmpAcc.StateName
        udtVchGSTReportDetail.ITPan = tmpAcc.ITPan
        udtVchGSTReportDetail.MobileNo = tmpAcc.MobileNo
        udtVchGSTReportDetail.Add1 = tmpAcc.Add1
        udtVchGSTReportDetail.Add2 = tmpAcc.Add2
        udtVchGSTReportDetail.Add3 = tmpAcc.Add3
        udtVchGSTReportDetail.Add4 = tmpAcc.Add4
        udtVchGSTReportDetail.EmailName = tmpAcc.EMAil
        udtVchGSTReportDetail.GSTTin = tmpAcc.GSTIN
        udtVchGSTReportDetail.AadharNo = tmpAcc.AadhaarNo
        ' The caller reads this after the form closes. It is non-empty only when this point is
        ' reached.
        GlobalConstant.tmpAccContactNewMaster = tmpAcc.Name
        Me.Close()

    End Sub
End Class
