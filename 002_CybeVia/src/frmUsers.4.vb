' Fills the user-maintenance form with one stored user so that user can be edited. ModifyUser
' reads the UserControl row whose Name matches tmpUserName and copies its fields into the form's
' text and list controls. It splits the C1 column into an array of permission entries, where the
' entry at index n reads "Mn" followed by T or F. That array then sets the check marks on four
' permission trees and a series of Y/N option fields. The recordset is closed before the trees are
' walked, so everything after that point reads only the split array and the form's own controls.
Imports ADODB
Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the stored row for tmpUserName into the controls, then sets the checked state of every
    ''' permission node and option field from the row's C1 entry list. It returns nothing; all
    ''' results are left in the form's controls and in SuperUserConfig.
    ''' </summary>
    Private Sub ModifyUser()
        ' Holds the C1 column split into entries. The position of each entry is the permission
        ' number it describes, and the code reads positions up to 2501, so the stored list must
        ' have at least that many entries.
        Dim a() As String

        Dim rs As New ADODB.Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        ' Each apostrophe in the name is doubled so the name stays inside the quoted SQL literal;
        ' for example ab'c is sent as ab''c. The query is sent through C_EQ, which returns the
        ' recordset.
        rs = C_EQ.RunSqlQueryReturn("select * from UserControl where [Name] = '" + Replace(tmpUserName, "'", "''") + "'", 0)
        ' If no row matches, none of the fields below are loaded.
        If rs.RecordCount > 0 Then
            txtUserName.TextBox1.Text = rs.Fields("Name").Value
            ' The stored password is decrypted before display, and the same plain text goes into
            ' both the password box and the re-check box, so the two match until the user edits
            ' one of them.
            txtPassword.TextBox1.Text = DecryptPassword(rs.Fields("Password").Value)
            txtRecheck.TextBox1.Text = DecryptPassword(rs.Fields("Password").Value)
            ' Voucher series group and master group are stored as codes, and C_MS.MasterCode2Name
            ' turns each one into the name shown in the box.
            txtSeriesGrp.TextBox1.Text = C_MS.MasterCode2Name(rs.Fields("VchSeriesGrp").Value)
            txtMasterGrp.TextBox1.Text = C_MS.MasterCode2Name(rs.Fields("MasterGrp").Value)
            ' PersonName and ImagePath may be null in the table; the null checks leave the box's
            ' current text as it is in that case.
            If Not IsDBNull(rs.Fields("PersonName").Value) Then
                txtPersonName.TextBox1.Text = rs.Fields("PersonName").Value
            End If
            If Not IsDBNull(rs.Fields("ImagePath").Value) Then
                txtImagePath.TextBox1.Text = rs.Fields("ImagePath").Value
                ' A path that is only spaces is treated as no image, so no file load is tried.
                If Len(Trim(txtImagePath.TextBox1.Text)) > 0 Then
                    Dim oldImage As Image = AccImage.Image
                    AccImage.Image = Image.FromFile(txtImagePath.TextBox1.Text)
                    ' The previous image is disposed only after the new one is in place, which
                    ' frees its resources without leaving the picture box pointing at a disposed
                    ' image.
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                End If

            End If
            ' With SuperUser equal to 0, SuperUserConfig is cleared. With any other value it takes
            ' the raw C1 permission string.
            If rs.Fields("SuperUser").Value = 0 Then
                SuperUserConfig = ""
            Else
                SuperUserConfig = rs.Fields("C1").Value
            End If
            ' UT 0 shows Manager and UT 1 shows User. Any other value, including a null column,
            ' falls through to Admin. Each choice is written to both the list and the text part of
            ' the control so the two agree.
            If (Not IsDBNull(rs.Fields("UT").Value)) AndAlso rs.Fields("UT").Value = 0 Then
                txtUserType.ListBox1.Text = "Manager"
                txtUserType.TextBox1.Text = "Manager"
            ElseIf (Not IsDBNull(rs.Fields("UT").Value)) AndAlso rs.Fields("UT").Value = 1 Then
                txtUserType.ListBox1.Text = "User"
                txtUserType.TextBox1.Text = "User"
            Else
                txtUserType.ListBox1.Text = "Admin"
                txtUserType.TextBox1.Text = "Admin"

            End If
            ' UnderUser is copied unchanged into both parts of the control when it is not null.
            If Not IsDBNull(rs.Fields("UnderUser").Value) Then
                txtUnderUser.ListBox1.Text = rs.Fields("UnderUser").Value
                txtUnderUser.TextBox1.Text = rs.Fields("UnderUser").Value
            End If
            ' DefaultSalePrice holds a list position, not text. Selecting that position in
            ' TempSalePrice gives the matching item text, which is then copied into the visible
            ' field. For example, a stored 2 shows TempSalePrice's third item.
            If Not IsDBNull(rs.Fields("DefaultSalePrice").Value) Then
                TempSalePrice.ListBox1.SelectedIndex = rs.Fields("DefaultSalePrice").Value
                txtDefaultSalePrice.ListBox1.Text = TempSalePrice.ListBox1.Text
                txtDefaultSalePrice.TextBox1.Text = txtDefaultSalePrice.ListBox1.Text
            End If
            ' DefaultPurPrice is turned into text the same way, using tempPurchaseSaleprice's
            ' list.
            If Not IsDBNull(rs.Fields("DefaultPurPrice").Value) Then
                tempPurchaseSaleprice.ListBox1.SelectedIndex = rs.Fields("DefaultPurPrice").Value
                txtDefaultPurchasePrice.ListBox1.Text = tempPurchaseSaleprice.ListBox1.Text
                txtDefaultPurchasePrice.TextBox1.Text = txtDefaultPurchasePrice.ListBox1.Text
            End If
            ' C1 is split on the character ChrW(198). Entry n is expected to be "Mn" plus T or F;
            ' for example, a(2303) is compared with "M2303T" and "M2303F".
            a = Split(rs.Fields("C1").Value, ChrW(198))
            ' A SuperUser value of -1 hides every permission section: the four tree headings, the
            ' Y/N boxes, their buttons, the trees themselves and the option fields with their
            ' labels. The entries are still read below, but the hidden controls are not shown for
            ' this user.
            If rs.Fields("SuperUser").Value = -1 Then
                Label4.Visible = False
                txtShowMaster.Visible = False
                MasterTV.Visible = False
                CmdMaster1.Visible = False
                Label5.Visible = False
                txtShowTransaction.Visible = False
                TransTV.Visible = False
                CmdTran1.Visible = False
                Label6.Visible = False
                txtShowReport.Visible = False
                DispTV.Visible = False
                Button9.Visible = False
                Label7.Visible = False
                txtShowAdmin.Visible = False
                AdminTV.Visible = False
                CmdAdmin3.Visible = False

                ' These option fields are the ones filled from entries 2302 to 2318 further down.
                txtPrintDocument.Visible = False
                txtRePrintDocument.Visible = False
                txtVchItemValue.Visible = False
                txtReportItemValue.Visible = False
                txtEmailReport.Visible = False
                txtRALBETOReport.Visible = False
                txtExportReport.Visible = False
                txtPrintVch.Visible = False
                txtBackUp.Visible = False
                txtDataCheckList.Visible = False
                txtBackDateEntry.Visible = False
                txtBindUserHDD.Visible = False
                txtRistrictF9Grid.Visible = False
                txtAllowCreateFY.Visible = False

                Label29.Visible = False
                Label83.Visible = False
                Label26.Visible = False
                Label11.Visible = False
                Label12.Visible = False
                Label13.Visible = False
                Label14.Visible = False
                Label15.Visible = False
                Label16.Visible = False
                Label17.Visible = False
                Label18.Visible = False
                Label19.Visible = False
                Label20.Visible = False
                Label21.Visible = False
            End If
        End If
        ' The recordset is not used after this point; everything below reads only the array a and
        ' the form's controls.
        rs.Close()
        ' A node's number is read from its Name: Mid(...,2) drops the first character and Val
        ' reads the digits that follow. For example, a node named X1005 looks at a(1005). It is
        ' checked when that entry is "M1005T" and unchecked when it is "M1005F". Any other text
        ' leaves the node's checked state as it was.
        For i = 0 To MasterTV.Nodes.Count - 1
            If a(Val(Mid(MasterTV.Nodes(i).Name, 2))) = "M" & Val(Mid(MasterTV.Nodes(i).Name, 2)) & "T" Then
                MasterTV.Nodes(i).Checked = True
            ElseIf a(Val(Mid(MasterTV.Nodes(i).Name, 2))) = "M" & Val(Mid(MasterTV.Nodes(i).Name, 2)) & "F" Then
                MasterTV.Nodes(i).Checked = False
            End If
            ' The nested loops reach five levels of MasterTV (i, j, k, l, m). Nodes deeper than
            ' that are not visited and keep their current checked state.
            For j = 0 To MasterTV.Nodes(i).Nodes.Count - 1
                If a(Val(Mid(MasterTV.Nodes(i).Nodes(j).Name, 2))) = "M" & Val(Mid(MasterTV.Nodes(i).Nodes(j).Name, 2)) & "T" Then
                    MasterTV.Nodes(i).Nodes(j).Checked = True
                ElseIf a(Val(Mid(MasterTV.Nodes(i).Nodes(j).Name, 2))) = "M" & Val(Mid(MasterTV.Nodes(i).Nodes(j).Name, 2)) & "F" Then
                    MasterTV.Nodes(i).Nodes(j).Checked = False
                End If
                For k = 0 To MasterTV.Nodes(i).Nodes(j).Nodes.Count - 1
                    If a(Val(Mid(MasterTV.Nodes(i).Nodes(j).Nodes(k).Name, 2))) = "M" & Val(Mid(MasterTV.Nodes(i).Nodes(j).Nodes(k).Name, 2)) & "T" Then
                        MasterTV.Nodes(i).Nodes(j).Nodes(k).Checked = True
                    ElseIf a(Val(Mid(MasterTV.Nodes(i).Nodes(j).Nodes(k).Name, 2))) = "M" & Val(Mid(MasterTV.Nodes(i).Nodes(j).Nodes(k).Name, 2)) & "F" Then
                        MasterTV.Nodes(i).Nodes(j).Nodes(k).Checked = False
                    End If
                    ' Each level repeats the same test, so one node per permission number is
                    ' expected across the tree.
                    For l = 0 To MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes.Count - 1
                        If a(Val(Mid(MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Name, 2))) = "M" & Val(Mid(MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Name, 2)) & "T" Then
                            MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Checked = True
                        ElseIf a(Val(Mid(MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Name, 2))) = "M" & Val(Mid(MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Name, 2)) & "F" Then
                            MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Checked = False
                        End If
                        For m = 0 To MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Nodes.Count - 1
                            If a(Val(Mid(MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Nodes(m).Name, 2))) = "M" & Val(Mid(MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Nodes(m).Name, 2)) & "T" Then
                                MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Nodes(m).Checked = True
                            ElseIf a(Val(Mid(MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Nodes(m).Name, 2))) = "M" & Val(Mid(MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Nodes(m).Name, 2)) & "F" Then
                                MasterTV.Nodes(i).Nodes(j).Nodes(k).Nodes(l).Nodes(m).Checked = False
                            End If

                        Next m
                    Next l
                Next k
            Next j
        Next i
        ' TransTV gets the same name-to-entry matching, also five levels deep (i, k, m, o, x).
        For i = 0 To TransTV.Nodes.Count - 1
            If a(Val(Mid(TransTV.Nodes(i).Name, 2))) = "M" & Val(Mid(TransTV.Nodes(i).Name, 2)) & "T" Then
                TransTV.Nodes(i).Checked = True
            ElseIf a(Val(Mid(TransTV.Nodes(i).Name, 2))) = "M" & Val(Mid(TransTV.Nodes(i).Name, 2)) & "F" Then
                TransTV.Nodes(i).Checked = False
            End If
            For k = 0 To TransTV.Nodes(i).Nodes.Count - 1
                If a(Val(Mid(TransTV.Nodes(i).Nodes(k).Name, 2))) = "M" & Val(Mid(TransTV.Nodes(i).Nodes(k).Name, 2)) & "T" Then
                    TransTV.Nodes(i).Nodes(k).Checked = True
                ElseIf a(Val(Mid(TransTV.Nodes(i).Nodes(k).Name, 2))) = "M" & Val(Mid(TransTV.Nodes(i).Nodes(k).Name, 2)) & "F" Then
                    TransTV.Nodes(i).Nodes(k).Checked = False
                End If
                For m = 0 To TransTV.Nodes(i).Nodes(k).Nodes.Count - 1
                    If a(Val(Mid(TransTV.Nodes(i).Nodes(k).Nodes(m).Name, 2))) = "M" & Val(Mid(TransTV.Nodes(i).Nodes(k).Nodes(m).Name, 2)) & "T" Then
                        TransTV.Nodes(i).Nodes(k).Nodes(m).Checked = True
                    ElseIf a(Val(Mid(TransTV.Nodes(i).Nodes(k).Nodes(m).Name, 2))) = "M" & Val(Mid(TransTV.Nodes(i).Nodes(k).Nodes(m).Name, 2)) & "F" Then
                        TransTV.Nodes(i).Nodes(k).Nodes(m).Checked = False
                    End If

                    ' The loop variables skip letters (i, k, m, o, x), but each For still walks
                    ' the Nodes of the level just above it.
                    For o = 0 To TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes.Count - 1
                        If a(Val(Mid(TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Name, 2))) = "M" & Val(Mid(TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Name, 2)) & "T" Then
                            TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Checked = True
                        ElseIf a(Val(Mid(TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Name, 2))) = "M" & Val(Mid(TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Name, 2)) & "F" Then
                            TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Checked = False
                        End If
                        For x = 0 To TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes.Count - 1
                            If a(Val(Mid(TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(x).Name, 2))) = "M" & Val(Mid(TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(x).Name, 2)) & "T" Then
                                TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(x).Checked = True
                            ElseIf a(Val(Mid(TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(x).Name, 2))) = "M" & Val(Mid(TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(x).Name, 2)) & "F" Then
                                TransTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(x).Checked = False
                            End If



                        Next x

                    Next o
                Next m
            Next k
        Next i
        ' DispTV is walked the same way as TransTV, five levels deep.
        For i = 0 To DispTV.Nodes.Count - 1
            If a(Val(Mid(DispTV.Nodes(i).Name, 2))) = "M" & Val(Mid(DispTV.Nodes(i).Name, 2)) & "T" Then
                DispTV.Nodes(i).Checked = True
            ElseIf a(Val(Mid(DispTV.Nodes(i).Name, 2))) = "M" & Val(Mid(DispTV.Nodes(i).Name, 2)) & "F" Then
                DispTV.Nodes(i).Checked = False
            End If
            For k = 0 To DispTV.Nodes(i).Nodes.Count - 1
                If a(Val(Mid(DispTV.Nodes(i).Nodes(k).Name, 2))) = "M" & Val(Mid(DispTV.Nodes(i).Nodes(k).Name, 2)) & "T" Then
                    DispTV.Nodes(i).Nodes(k).Checked = True
                ElseIf a(Val(Mid(DispTV.Nodes(i).Nodes(k).Name, 2))) = "M" & Val(Mid(DispTV.Nodes(i).Nodes(k).Name, 2)) & "F" Then
                    DispTV.Nodes(i).Nodes(k).Checked = False
                End If
                For m = 0 To DispTV.Nodes(i).Nodes(k).Nodes.Count - 1
                    If a(Val(Mid(DispTV.Nodes(i).Nodes(k).Nodes(m).Name, 2))) = "M" & Val(Mid(DispTV.Nodes(i).Nodes(k).Nodes(m).Name, 2)) & "T" Then
                        DispTV.Nodes(i).Nodes(k).Nodes(m).Checked = True
                    ElseIf a(Val(Mid(DispTV.Nodes(i).Nodes(k).Nodes(m).Name, 2))) = "M" & Val(Mid(DispTV.Nodes(i).Nodes(k).Nodes(m).Name, 2)) & "F" Then
                        DispTV.Nodes(i).Nodes(k).Nodes(m).Checked = False
                    End If

                    For o = 0 To DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes.Count - 1
                        If a(Val(Mid(DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Name, 2))) = "M" & Val(Mid(DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Name, 2)) & "T" Then
                            DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Checked = True
                        ElseIf a(Val(Mid(DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Name, 2))) = "M" & Val(Mid(DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Name, 2)) & "F" Then
                            DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Checked = False
                        End If
                        ' This is the deepest DispTV level visited. A node here is matched on its
                        ' own Name exactly like the upper levels.
                        For x = 0 To DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes.Count - 1
                            If a(Val(Mid(DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(x).Name, 2))) = "M" & Val(Mid(DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(x).Name, 2)) & "T" Then
                                DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(x).Checked = True
                            ElseIf a(Val(Mid(DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(x).Name, 2))) = "M" & Val(Mid(DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(x).Name, 2)) & "F" Then
                                DispTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(x).Checked = False
                            End If
                        Next x
                    Next o


                Next m
            Next k

        Next i
        ' AdminTV is walked the same way, five levels deep (i, k, m, o, p).
        For i = 0 To AdminTV.Nodes.Count - 1
            If a(Val(Mid(AdminTV.Nodes(i).Name, 2))) = "M" & Val(Mid(AdminTV.Nodes(i).Name, 2)) & "T" Then
                AdminTV.Nodes(i).Checked = True
            ElseIf a(Val(Mid(AdminTV.Nodes(i).Name, 2))) = "M" & Val(Mid(AdminTV.Nodes(i).Name, 2)) & "F" Then
                AdminTV.Nodes(i).Checked = False
            End If
            For k = 0 To AdminTV.Nodes(i).Nodes.Count - 1
                If a(Val(Mid(AdminTV.Nodes(i).Nodes(k).Name, 2))) = "M" & Val(Mid(AdminTV.Nodes(i).Nodes(k).Name, 2)) & "T" Then
                    AdminTV.Nodes(i).Nodes(k).Checked = True
                ElseIf a(Val(Mid(AdminTV.Nodes(i).Nodes(k).Name, 2))) = "M" & Val(Mid(AdminTV.Nodes(i).Nodes(k).Name, 2)) & "F" Then
                    AdminTV.Nodes(i).Nodes(k).Checked = False
                End If
                For m = 0 To AdminTV.Nodes(i).Nodes(k).Nodes.Count - 1
                    If a(Val(Mid(AdminTV.Nodes(i).Nodes(k).Nodes(m).Name, 2))) = "M" & Val(Mid(AdminTV.Nodes(i).Nodes(k).Nodes(m).Name, 2)) & "T" Then
                        AdminTV.Nodes(i).Nodes(k).Nodes(m).Checked = True
                    ElseIf a(Val(Mid(AdminTV.Nodes(i).Nodes(k).Nodes(m).Name, 2))) = "M" & Val(Mid(AdminTV.Nodes(i).Nodes(k).Nodes(m).Name, 2)) & "F" Then
                        AdminTV.Nodes(i).Nodes(k).Nodes(m).Checked = False
                    End If

                    For o = 0 To AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes.Count - 1
                        If a(Val(Mid(AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Name, 2))) = "M" & Val(Mid(AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Name, 2)) & "T" Then
                            AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Checked = True
                        ElseIf a(Val(Mid(AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Name, 2))) = "M" & Val(Mid(AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Name, 2)) & "F" Then
                            AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Checked = False
                        End If
                        ' This is the deepest AdminTV level visited; further children are left
                        ' unchanged.
                        For p = 0 To AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes.Count - 1
                            If a(Val(Mid(AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(p).Name, 2))) = "M" & Val(Mid(AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(p).Name, 2)) & "T" Then
                                AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(p).Checked = True
                            ElseIf a(Val(Mid(AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(p).Name, 2))) = "M" & Val(Mid(AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(p).Name, 2)) & "F" Then
                                AdminTV.Nodes(i).Nodes(k).Nodes(m).Nodes(o).Nodes(p).Checked = False
                            End If

                        Next p
                    Next o
                Next m
            Next k
        Next i
        ' This flag comes from MastControl1 at position 2301, not from the loaded user's array a.
        ' If neither value matches, KpTextBox1 keeps its earlier text.
        If MastControl1(2301) = "M2301F" Then
            KpTextBox1.TextBox1.Text = "N"
        End If
        If MastControl1(2301) = "M2301T" Then
            KpTextBox1.TextBox1.Text = "Y"
        End If
        ' The image path box and Button8 appear only when that flag reads Y. Any other text hides
        ' them, including text left from an earlier load.
        If KpTextBox1.TextBox1.Text = "Y" Then
            txtImagePath.Visible = True
            Button8.Visible = True
        Else
            txtImagePath.Visible = False
            Button8.Visible = False
        End If
        ' Positions 2303 to 2314 each drive one option box. The T form writes Y and the F form
        ' writes N in the block after this one, and an entry matching neither leaves the box
        ' unchanged. The two blocks cannot both fire for one position, because an entry cannot
        ' equal both strings.
        If a(2303) = "M2303T" Then
            txtPrintDocument.TextBox1.Text = "Y"
        End If
        If a(2304) = "M2304T" Then
            txtRePrintDocument.TextBox1.Text = "Y"
        End If
        If a(2305) = "M2305T" Then
            txtVchItemValue.TextBox1.Text = "Y"
        End If
        If a(2306) = "M2306T" Then
            txtReportItemValue.TextBox1.Text = "Y"
        End If
        If a(2307) = "M2307T" Then
            txtEmailReport.TextBox1.Text = "Y"
        End If
        If a(2308) = "M2308T" Then
            txtRALBETOReport.TextBox1.Text = "Y"
        End If
        If a(2309) = "M2309T" Then
            txtExportReport.TextBox1.Text = "Y"
        End If
        If a(2310) = "M2310T" Then
            txtPrintVch.TextBox1.Text = "Y"
        End If
        If a(2311) = "M2311T" Then
            txtBackUp.TextBox1.Text = "Y"
        End If
        If a(2312) = "M2312T" Then
            txtDataCheckList.TextBox1.Text = "Y"
        End If

        If a(2313) = "M2313T" Then
            txtBackDateEntry.TextBox1.Text = "Y"
        End If
        If a(2314) = "M2314T" Then
            txtBindUserHDD.TextBox1.Text = "Y"
        End If
        ' The N pass for positions 2303 to 2314 follows the same order as the Y pass above.
        If a(2303) = "M2303F" Then
            txtPrintDocument.TextBox1.Text = "N"
        End If
        If a(2304) = "M2304F" Then
            txtRePrintDocument.TextBox1.Text = "N"
        End If
        If a(2305) = "M2305F" Then
            txtVchItemValue.TextBox1.Text = "N"
        End If
        If a(2306) = "M2306F" Then
            txtReportItemValue.TextBox1.Text = "N"
        End If
        If a(2307) = "M2307F" Then
            txtEmailReport.TextBox1.Text = "N"
        End If
        If a(2308) = "M2308F" Then
            txtRALBETOReport.TextBox1.Text = "N"
        End If
        If a(2309) = "M2309F" Then
            txtExportReport.TextBox1.Text = "N"
        End If
        If a(2310) = "M2310F" Then
            txtPrintVch.TextBox1.Text = "N"
        End If
        If a(2311) = "M2311F" Then
            txtBackUp.TextBox1.Text = "N"
        End If
        If a(2312) = "M2312F" Then
            txtDataCheckList.TextBox1.Text = "N"
        End If

        If a(2313) = "M2313F" Then
            txtBackDateEntry.TextBox1.Text = "N"
        End If
        If a(2314) = "M2314F" Then
            txtBindUserHDD.TextBox1.Text = "N"
        End If
        ' Positions 1, 1001, 2501 and 2001 are the top-level switches for the master, transaction,
        ' report and admin trees. They are shown in the txtShow boxes.
        If a(1) = "M1T" Then
            txtShowMaster.TextBox1.Text = "Y"
        End If
        If a(1001) = "M1001T" Then
            txtShowTransaction.TextBox1.Text = "Y"
        End If
        If a(2501) = "M2501T" Then
            txtShowReport.TextBox1.Text = "Y"
        End If
        If a(2001) = "M2001T" Then
            txtShowAdmin.TextBox1.Text = "Y"
        End If
        ' The F forms of the same four switches write N; as before, an entry matching neither form
        ' leaves the box as it was.
        If a(1) = "M1F" Then
            txtShowMaster.TextBox1.Text = "N"
        End If
        If a(1001) = "M1001F" Then
            txtShowTransaction.TextBox1.Text = "N"
        End If
        If a(2501) = "M2501F" Then
            txtShowReport.TextBox1.Text = "N"
        End If
        If a(2001) = "M2001F" Then
            txtShowAdmin.TextBox1.Text = "N"
        End If
        ' This must run after the switches are set. A tree whose switch reads N is disabled and
        ' its button is hidden. With Y nothing is changed here, so the tree keeps whatever Enabled
        ' and Visible state it already had.
        If txtShowMaster.TextBox1.Text = "N" Then
            MasterTV.Enabled = False
            CmdMaster1.Visible = False
        End If
        If txtShowTransaction.TextBox1.Text = "N" Then
            TransTV.Enabled = False
            CmdTran1.Visible = False
        End If
        If txtShowReport.TextBox1.Text = "N" Then
            DispTV.Enabled = False
            Button9.Visible = False
        End If
        If txtShowAdmin.TextBox1.Text = "N" Then
            AdminTV.Enabled = False
            CmdAdmin3.Visible = False
        End If
        ' Position 2302 sets the txtRistrictF9Grid option in both directions.
        If a(2302) = "M2302T" Then
            txtRistrictF9Grid.TextBox1.Text = "Y"
        End If
        If a(2302) = "M2302F" Then
            txtRistrictF9Grid.TextBox1.Text = "N"
        End If
        ' Position 2318 sets txtAllowCreateFY. It is tested separately from the 2303 to 2314 run
        ' above.
        If a(2318) = "M2318T" Then
            txtAllowCreateFY.TextBox1.Text = "Y"
        End If
        If a(2318) = "M2318F" Then
            txtAllowCreateFY.TextBox1.Text = "N"
        End If
        ' Position 2315 sets txtRistrictDiscMarkupStucture. This box is not among the controls
        ' hidden for SuperUser -1.
        If a(2315) = "M2315T" Then
            txtRistrictDiscMarkupStucture.TextBox1.Text = "Y"
        End If
        If a(2315) = "M2315F" Then
            txtRistrictDiscMarkupStucture.TextBox1.Text = "N"
        End If
        ' Position 2316 sets txtEnabletagSeriesGrp, and 2317 below sets txtEnabletagMasterGrp.
        ' Both follow the same T to Y, F to N rule.
        If a(2316) = "M2316T" Then
            txtEnabletagSeriesGrp.TextBox1.Text = "Y"
        End If
        If a(2316) = "M2316F" Then
            txtEnabletagSeriesGrp.TextBox1.Text = "N"
        End If
        If a(2317) = "M2317T" Then
            txtEnabletagMasterGrp.TextBox1.Text = "Y"
        End If
        If a(2317) = "M2317F" Then
            txtEnabletagMasterGrp.TextBox1.Text = "N"
        End If
    End Sub
End Class
