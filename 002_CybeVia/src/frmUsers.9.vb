' Saves a user account from the frmUsers form into the UserControl table when Save is clicked. It
' rejects a blank user name, a blank password, a mismatched recheck or an existing name, then asks
' for confirmation through frmMsgYesNo and reads the answer back from YesNoClick. It turns the
' checked state of every node in MasterTV, TransTV, DispTV and AdminTV, plus a set of Y/N text
' boxes, into one Boolean array indexed by the number in each node's name. That array is flattened
' into a single delimited string and written as column C1, either by updating the row stored under
' tmpUserName or by inserting a new row with the next SrNo. Master_Duplicate and tmpUserName
' together decide between the update and the insert, and the form closes once the statement has
' run.
Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each validation failure resets YesNoClick to 0, shows frmMsgOk with the AutoNo image, moves
    ''' focus to the offending box and leaves without touching the database, so the checks run
    ''' strictly in order: name, password, recheck, then duplicate name.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Trim makes a name of only spaces count as blank, but the name is stored later exactly as
        ' typed, spaces included.
        If Len(Trim(txtUserName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "User Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            ' Disposing the default form instance means the next reference to frmMsgOk builds a
            ' fresh form, so the image and texts set here are not carried into later messages.
            frmMsgOk.Dispose()
            txtUserName.Focus()
            Exit Sub
        End If
        ' The blank test trims, yet the stored password is the untrimmed text, so leading or
        ' trailing spaces become part of it.
        If Len(Trim(txtPassword.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Password is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtPassword.Focus()
            Exit Sub
        End If
        ' The comparison is exact and case sensitive, even though the password is upper-cased
        ' before it is stored, so "abc" and "ABC" are rejected here although both would store the
        ' same value.
        If txtPassword.TextBox1.Text <> txtRecheck.TextBox1.Text Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Password does not match with Recheck Password. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtRecheck.Focus()
            Exit Sub
        End If
        ' The duplicate lookup runs when the name differs from tmpUserName or Master_Duplicate is
        ' set, so re-saving an existing user under its own name does not find its own row. The name is upper-cased and
        ' apostrophes are doubled so it can sit inside the SQL literal.
        If tmpUserName <> txtUserName.TextBox1.Text Or Master_Duplicate = True Then
            Dim m_Rs As New ADODB.Recordset

            m_Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            ' The SQL returns every UserControl row whose Name equals the upper-cased,
            ' apostrophe-doubled text; any row at all counts as a clash.
            m_Rs = C_EQ.RunSqlQueryReturn("SELECT * FROM UserControl  WHERE Name = '" & UCase(Replace(txtUserName.TextBox1.Text, "'", "''")) & "' ", 0)

            ' m_Rs is closed on both paths, before the early exit and after the check, so no open
            ' recordset is left behind whichever way the test goes.
            If m_Rs.RecordCount > 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "User Name Already Exists."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtUserName.Focus()
                m_Rs.Close()
                Exit Sub
            End If
            m_Rs.Close()
        End If

        ' YesNoClick is set to 0 before the confirmation dialog opens and is read after it closes,
        ' so only a value written while the dialog is open lets the save continue.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this User ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' A result of 0 or 27 abandons the save and re-enables cmdSave; every other value goes on
        ' to build and write the record.
        If YesNoClick = 0 Or YesNoClick = 27 Then
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' The array runs from index 0 to 6000. Indices 1 to 6000 are the ones later written to C1;
        ' index 0 is never serialized, so a node whose name gives 0 changes nothing stored.
        Dim m_DirArray(6000) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim m As Integer
        Dim n As Integer
        Dim o As Integer
        Dim p As Integer
        Dim q As Integer
        Dim r As Integer
        Dim s As Integer
        Dim t As Integer
        Dim u As Integer
        Dim v As Integer
        Dim w As Integer
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        Dim aa As Integer
        Dim bb As Integer

        ' Every index starts True, so any number that no tree node and no Y/N box touches is saved
        ' as allowed.
        For m = 1 To 6000
            m_DirArray(m) = True   'initialise
        Next

        'Master
        For m = 0 To MasterTV.Nodes.Count - 1
            If MasterTV.Nodes.Item(m).Checked = True Then
                ' The index comes from the node name minus its first character: a node named
                ' "A1005" gives Mid$ "1005" and Val 1005. A name whose tail is not numeric gives
                ' 0, and one above 6000 raises an out-of-range exception.
                m_DirArray(Val(Mid$(MasterTV.Nodes.Item(m).Name, 2))) = True
            ElseIf MasterTV.Nodes.Item(m).Checked = False Then
                m_DirArray(Val(Mid$(MasterTV.Nodes.Item(m).Name, 2))) = False
            End If
            ' The nesting reads only five levels of each tree: roots plus four levels of children.
            ' Nodes deeper than that are never visited and keep their initial True.
            For o = 0 To MasterTV.Nodes.Item(m).Nodes.Count - 1
                If MasterTV.Nodes.Item(m).Nodes.Item(o).Checked = True Then
                    m_DirArray(Val(Mid$(MasterTV.Nodes.Item(m).Nodes.Item(o).Name, 2))) = True
                ElseIf MasterTV.Nodes.Item(m).Nodes.Item(o).Checked = False Then
                    m_DirArray(Val(Mid$(MasterTV.Nodes.Item(m).Nodes.Item(o).Name, 2))) = False
                End If
                For x = 0 To MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Count - 1
                    If MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Checked = True Then
                        m_DirArray(Val(Mid$(MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Name, 2))) = True
                    ElseIf MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Checked = False Then
                        m_DirArray(Val(Mid$(MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Name, 2))) = False
                    End If
                    For y = 0 To MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Nodes.Count - 1
                        If MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Nodes.Item(y).Checked = True Then
                            m_DirArray(Val(Mid$(MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Nodes.Item(y).Name, 2))) = True
                        ElseIf MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Nodes.Item(y).Checked = False Then
                            m_DirArray(Val(Mid$(MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Nodes.Item(y).Name, 2))) = False
                        End If
                        For aa = 0 To MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Nodes.Item(y).Nodes.Count - 1
                            If MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Nodes.Item(y).Nodes.Item(aa).Checked = True Then
                                m_DirArray(Val(Mid$(MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Nodes.Item(y).Nodes.Item(aa).Name, 2))) = True
                            ElseIf MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Nodes.Item(y).Nodes.Item(aa).Checked = False Then
                                m_DirArray(Val(Mid$(MasterTV.Nodes.Item(m).Nodes.Item(o).Nodes.Item(x).Nodes.Item(y).Nodes.Item(aa).Name, 2))) = False
                            End If
                        Next
                    Next
                Next
            Next
        Next

        'Transaction
        For p = 0 To TransTV.Nodes.Count - 1
            ' Same walk as the Master tree. Because all four trees write into one shared array, a
            ' node here whose name gives the same number as a Master node overwrites it, and the
            ' later tree wins.
            If TransTV.Nodes.Item(p).Checked = True Then
                m_DirArray(Val(Mid$(TransTV.Nodes.Item(p).Name, 2))) = True
            ElseIf TransTV.Nodes.Item(p).Checked = False Then
                m_DirArray(Val(Mid$(TransTV.Nodes.Item(p).Name, 2))) = False
            End If
            For q = 0 To TransTV.Nodes.Item(p).Nodes.Count - 1
                If TransTV.Nodes.Item(p).Nodes.Item(q).Checked = True Then
                    m_DirArray(Val(Mid$(TransTV.Nodes.Item(p).Nodes.Item(q).Name, 2))) = True
                ElseIf TransTV.Nodes.Item(p).Nodes.Item(q).Checked = False Then
                    m_DirArray(Val(Mid$(TransTV.Nodes.Item(p).Nodes.Item(q).Name, 2))) = False
                End If
                For r = 0 To TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Count - 1
                    If TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Checked = True Then
                        m_DirArray(Val(Mid$(TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Name, 2))) = True
                    ElseIf TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Checked = False Then
                        m_DirArray(Val(Mid$(TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Name, 2))) = False
                    End If
                    For s = 0 To TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Nodes.Count - 1
                        If TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Nodes.Item(s).Checked = True Then
                            m_DirArray(Val(Mid$(TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Nodes.Item(s).Name, 2))) = True
                        ElseIf TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Nodes.Item(s).Checked = False Then
                            m_DirArray(Val(Mid$(TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Nodes.Item(s).Name, 2))) = False
                        End If
                        For t = 0 To TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Nodes.Item(s).Nodes.Count - 1
                            If TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Nodes.Item(s).Nodes.Item(t).Checked = True Then
                                m_DirArray(Val(Mid$(TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Nodes.Item(s).Nodes.Item(t).Name, 2))) = True
                            ElseIf TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Nodes.Item(s).Nodes.Item(t).Checked = False Then
                                m_DirArray(Val(Mid$(TransTV.Nodes.Item(p).Nodes.Item(q).Nodes.Item(r).Nodes.Item(s).Nodes.Item(t).Name, 2))) = False
                            End If
                        Next
                    Next
                Next
            Next
        Next

        'Reports
        For u = 0 To DispTV.Nodes.Count - 1
            ' Reports tree, walked to the same five-level depth; its values overwrite any earlier
            ' tree that used the same numbers.
            If DispTV.Nodes.Item(u).Checked = True Then
                m_DirArray(Val(Mid$(DispTV.Nodes.Item(u).Name, 2))) = True
            ElseIf DispTV.Nodes.Item(u).Checked = False Then
                m_DirArray(Val(Mid$(DispTV.Nodes.Item(u).Name, 2))) = False
            End If
            For v = 0 To DispTV.Nodes.Item(u).Nodes.Count - 1
                If DispTV.Nodes.Item(u).Nodes.Item(v).Checked = True Then
                    m_DirArray(Val(Mid$(DispTV.Nodes.Item(u).Nodes.Item(v).Name, 2))) = True
                ElseIf DispTV.Nodes.Item(u).Nodes.Item(v).Checked = False Then
                    m_DirArray(Val(Mid$(DispTV.Nodes.Item(u).Nodes.Item(v).Name, 2))) = False
                End If
                For w = 0 To DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Count - 1
                    If DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Checked = True Then
                        m_DirArray(Val(Mid$(DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Name, 2))) = True
                    ElseIf DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Checked = False Then
                        m_DirArray(Val(Mid$(DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Name, 2))) = False
                    End If
                    For z = 0 To DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Nodes.Count - 1
                        If DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Nodes.Item(z).Checked = True Then
                            m_DirArray(Val(Mid$(DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Nodes.Item(z).Name, 2))) = True
                        ElseIf DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Nodes.Item(z).Checked = False Then
                            m_DirArray(Val(Mid$(DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Nodes.Item(z).Name, 2))) = False
                        End If
                        For bb = 0 To DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Nodes.Item(z).Nodes.Count - 1
                            If DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Nodes.Item(z).Nodes.Item(bb).Checked = True Then
                                m_DirArray(Val(Mid$(DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Nodes.Item(z).Nodes.Item(bb).Name, 2))) = True
                            ElseIf DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Nodes.Item(z).Nodes.Item(bb).Checked = False Then
                                m_DirArray(Val(Mid$(DispTV.Nodes.Item(u).Nodes.Item(v).Nodes.Item(w).Nodes.Item(z).Nodes.Item(bb).Name, 2))) = False
                            End If
                        Next
                    Next
                Next
            Next
        Next

        'Admin
        For i = 0 To AdminTV.Nodes.Count - 1
            ' Admin is the last tree walked, so for any number shared with another tree the Admin
            ' node's checked state is the one saved.
            If AdminTV.Nodes.Item(i).Checked = True Then
                m_DirArray(Val(Mid$(AdminTV.Nodes.Item(i).Name, 2))) = True
            ElseIf AdminTV.Nodes.Item(i).Checked = False Then
                m_DirArray(Val(Mid$(AdminTV.Nodes.Item(i).Name, 2))) = False
            End If
            For j = 0 To AdminTV.Nodes.Item(i).Nodes.Count - 1
                If AdminTV.Nodes.Item(i).Nodes.Item(j).Checked = True Then
                    m_DirArray(Val(Mid$(AdminTV.Nodes.Item(i).Nodes.Item(j).Name, 2))) = True
                ElseIf AdminTV.Nodes.Item(i).Nodes.Item(j).Checked = False Then
                    m_DirArray(Val(Mid$(AdminTV.Nodes.Item(i).Nodes.Item(j).Name, 2))) = False
                End If
                For k = 0 To AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Count - 1
                    If AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Checked = True Then
                        m_DirArray(Val(Mid$(AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Name, 2))) = True
                    ElseIf AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Checked = False Then
                        m_DirArray(Val(Mid$(AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Name, 2))) = False
                    End If
                    For l = 0 To AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Count - 1
                        If AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Checked = True Then
                            m_DirArray(Val(Mid$(AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Name, 2))) = True
                        ElseIf AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Checked = False Then
                            m_DirArray(Val(Mid$(AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Name, 2))) = False
                        End If
                        For n = 0 To AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Nodes.Count - 1
                            If AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Nodes.Item(n).Checked = True Then
                                m_DirArray(Val(Mid$(AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Nodes.Item(n).Name, 2))) = True
                            ElseIf AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Nodes.Item(n).Checked = False Then
                                m_DirArray(Val(Mid$(AdminTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Nodes.Item(n).Name, 2))) = False
                            End If
                        Next
                    Next
                Next
            Next
        Next

        ' These Y/N boxes run after all four trees, so they override any tree node using indices
        ' 2301 or 2303 to 2314. Only the exact text "Y" sets True here.
        If KpTextBox1.TextBox1.Text = "Y" Then
            m_DirArray(2301) = True
        End If
        If txtPrintDocument.TextBox1.Text = "Y" Then
            m_DirArray(2303) = True
        End If
        If txtRePrintDocument.TextBox1.Text = "Y" Then
            m_DirArray(2304) = True
        End If
        If txtVchItemValue.TextBox1.Text = "Y" Then
            m_DirArray(2305) = True
        End If
        If txtReportItemValue.TextBox1.Text = "Y" Then
            m_DirArray(2306) = True
        End If
        If txtEmailReport.TextBox1.Text = "Y" Then
            m_DirArray(2307) = True
        End If
        If txtRALBETOReport.TextBox1.Text = "Y" Then
            m_DirArray(2308) = True
        End If
        If txtExportReport.TextBox1.Text = "Y" Then
            m_DirArray(2309) = True
        End If
        If txtPrintVch.TextBox1.Text = "Y" Then
            m_DirArray(2310) = True
        End If
        If txtBackUp.TextBox1.Text = "Y" Then
            m_DirArray(2311) = True
        End If
        If txtDataCheckList.TextBox1.Text = "Y" Then
            m_DirArray(2312) = True
        End If
        If txtBackDateEntry.TextBox1.Text = "Y" Then
            m_DirArray(2313) = True
        End If
        If txtBindUserHDD.TextBox1.Text = "Y" Then
            m_DirArray(2314) = True
        End If

        ' Only the exact text "N" clears the index. A box holding anything else, such as "" or
        ' "y", leaves whatever the trees or the initial True put there.
        If KpTextBox1.TextBox1.Text = "N" Then
            m_DirArray(2301) = False
        End If
        If txtPrintDocument.TextBox1.Text = "N" Then
            m_DirArray(2303) = False
        End If
        If txtRePrintDocument.TextBox1.Text = "N" Then
            m_DirArray(2304) = False
        End If
        If txtVchItemValue.TextBox1.Text = "N" Then
            m_DirArray(2305) = False
        End If
        If txtReportItemValue.TextBox1.Text = "N" Then
            m_DirArray(2306) = False
        End If
        If txtEmailReport.TextBox1.Text = "N" Then
            m_DirArray(2307) = False
        End If
        If txtRALBETOReport.TextBox1.Text = "N" Then
            m_DirArray(2308) = False
        End If
        If txtExportReport.TextBox1.Text = "N" Then
            m_DirArray(2309) = False
        End If
        If txtPrintVch.TextBox1.Text = "N" Then
            m_DirArray(2310) = False
        End If
        If txtBackUp.TextBox1.Text = "N" Then
            m_DirArray(2311) = False
        End If
        If txtDataCheckList.TextBox1.Text = "N" Then
            m_DirArray(2312) = False
        End If
        If txtBackDateEntry.TextBox1.Text = "N" Then
            m_DirArray(2313) = False
        End If
        If txtBindUserHDD.TextBox1.Text = "N" Then
            m_DirArray(2314) = False
        End If
        ' The four show boxes map to indices 1, 1001, 2501 and 2001. "Y" forces the index True,
        ' "N" forces it False, and any other text leaves it unchanged.
        If txtShowMaster.TextBox1.Text = "Y" Then
            m_DirArray(1) = True
        End If

        If txtShowTransaction.TextBox1.Text = "Y" Then
            m_DirArray(1001) = True
        End If
        If txtShowReport.TextBox1.Text = "Y" Then
            m_DirArray(2501) = True
        End If
        If txtShowAdmin.TextBox1.Text = "Y" Then
            m_DirArray(2001) = True
        End If

        ' Run after the matching "Y" checks. A box can't hold both texts, so the order between the
        ' Y and N groups does not matter.
        If txtShowMaster.TextBox1.Text = "N" Then
            m_DirArray(1) = False
        End If

        If txtShowTransaction.TextBox1.Text = "N" Then
            m_DirArray(1001) = False
        End If
        If txtShowReport.TextBox1.Text = "N" Then
            m_DirArray(2501) = False
        End If
        If txtShowAdmin.TextBox1.Text = "N" Then
            m_DirArray(2001) = False
        End If
        ' Indices 2302, 2318, 2315, 2316 and 2317 are each handled as an adjacent Y then N pair
        ' with the same rule: exact "Y" sets True, exact "N" sets False, and anything else keeps
        ' the earlier value.
        If txtRistrictF9Grid.TextBox1.Text = "Y" Then
            m_DirArray(2302) = True
        End If
        If txtRistrictF9Grid.TextBox1.Text = "N" Then
            m_DirArray(2302) = False
        End If
        If txtAllowCreateFY.TextBox1.Text = "Y" Then
            m_DirArray(2318) = True
        End If
        If txtAllowCreateFY.TextBox1.Text = "N" Then
            m_DirArray(2318) = False
        End If
        If txtRistrictDiscMarkupStucture.TextBox1.Text = "Y" Then
            m_DirArray(2315) = True
        End If
        If txtRistrictDiscMarkupStucture.TextBox1.Text = "N" Then
            m_DirArray(2315) = False
        End If

        If txtEnabletagSeriesGrp.TextBox1.Text = "Y" Then
            m_DirArray(2316) = True
        End If
        If txtEnabletagSeriesGrp.TextBox1.Text = "N" Then
            m_DirArray(2316) = False
        End If
        If txtEnabletagMasterGrp.TextBox1.Text = "Y" Then
            m_DirArray(2317) = True
        End If
        If txtEnabletagMasterGrp.TextBox1.Text = "N" Then
            m_DirArray(2317) = False
        End If

        '*********************from Add mode to edit mode********************
        If m_DirArray(4) = True And m_DirArray(7) = False Then
            ' Each rule works one way only: a True first index forces its partner True, but a
            ' False first index never clears the partner. With index 4 True and 7 False, 7 becomes
            ' True; with 4 False, 7 keeps its own value.
            m_DirArray(7) = True
        End If
        If m_DirArray(15) = True And m_DirArray(18) = False Then
            m_DirArray(18) = True
        End If
        If m_DirArray(26) = True And m_DirArray(29) = False Then
            m_DirArray(29) = True
        End If
        If m_DirArray(37) = True And m_DirArray(40) = False Then
            m_DirArray(40) = True
        End If
        If m_DirArray(48) = True And m_DirArray(51) = False Then
            m_DirArray(51) = True
        End If
        If m_DirArray(59) = True And m_DirArray(62) = False Then
            m_DirArray(62) = True
        End If
        If m_DirArray(335) = True And m_DirArray(338) = False Then
            m_DirArray(338) = True
        End If
        If m_DirArray(346) = True And m_DirArray(349) = False Then
            m_DirArray(349) = True
        End If
        If m_DirArray(70) = True And m_DirArray(73) = False Then
            m_DirArray(73) = True
        End If
        If m_DirArray(92) = True And m_DirArray(95) = False Then
            m_DirArray(95) = True
        End If
        If m_DirArray(103) = True And m_DirArray(106) = False Then
            m_DirArray(106) = True
        End If
        If m_DirArray(114) = True And m_DirArray(117) = False Then
            m_DirArray(117) = True
        End If
        If m_DirArray(125) = True And m_DirArray(128) = False Then
            m_DirArray(128) = True
        End If
        If m_DirArray(136) = True And m_DirArray(139) = False Then
            m_DirArray(139) = True
        End If
        If m_DirArray(147) = True And m_DirArray(150) = False Then
            m_DirArray(150) = True
        End If
        If m_DirArray(158) = True And m_DirArray(161) = False Then
            m_DirArray(161) = True
        End If
        If m_DirArray(169) = True And m_DirArray(172) = False Then
            m_DirArray(172) = True
        End If
        If m_DirArray(180) = True And m_DirArray(183) = False Then
            m_DirArray(183) = True
        End If
        If m_DirArray(191) = True And m_DirArray(194) = False Then
            m_DirArray(194) = True
        End If
        If m_DirArray(202) = True And m_DirArray(205) = False Then
            m_DirArray(205) = True
        End If
        If m_DirArray(213) = True And m_DirArray(216) = False Then
            m_DirArray(216) = True
        End If
        If m_DirArray(224) = True And m_DirArray(227) = False Then
            m_DirArray(227) = True
        End If
        If m_DirArray(235) = True And m_DirArray(238) = False Then
            m_DirArray(238) = True
        End If
        If m_DirArray(246) = True And m_DirArray(249) = False Then
            m_DirArray(249) = True
        End If
        If m_DirArray(358) = True And m_DirArray(361) = False Then
            m_DirArray(361) = True
        End If
        If m_DirArray(369) = True And m_DirArray(372) = False Then
            m_DirArray(372) = True
        End If
        If m_DirArray(382) = True And m_DirArray(385) = False Then
            m_DirArray(385) = True
        End If
        If m_DirArray(393) = True And m_DirArray(396) = False Then
            m_DirArray(396) = True
        End If
        If m_DirArray(404) = True And m_DirArray(407) = False Then
            m_DirArray(407) = True
        End If
        If m_DirArray(415) = True And m_DirArray(418) = False Then
            m_DirArray(418) = True
        End If
        If m_DirArray(426) = True And m_DirArray(429) = False Then
            m_DirArray(429) = True
        End If
        If m_DirArray(258) = True And m_DirArray(261) = False Then
            m_DirArray(261) = True
        End If
        If m_DirArray(269) = True And m_DirArray(272) = False Then
            m_DirArray(272) = True
        End If
        If m_DirArray(280) = True And m_DirArray(283) = False Then
            m_DirArray(283) = True
        End If
        If m_DirArray(291) = True And m_DirArray(294) = False Then
            m_DirArray(294) = True
        End If
        If m_DirArray(302) = True And m_DirArray(305) = False Then
            m_DirArray(305) = True
        End If
        If m_DirArray(313) = True And m_DirArray(316) = False Then
            m_DirArray(316) = True
        End If
        If m_DirArray(324) = True And m_DirArray(327) = False Then
            m_DirArray(327) = True
        End If
        If m_DirArray(1004) = True And m_DirArray(1007) = False Then
            m_DirArray(1007) = True
        End If
        If m_DirArray(1070) = True And m_DirArray(1073) = False Then
            m_DirArray(1073) = True
        End If
        If m_DirArray(1224) = True And m_DirArray(1227) = False Then
            m_DirArray(1227) = True
        End If
        If m_DirArray(1081) = True And m_DirArray(1084) = False Then
            m_DirArray(1084) = True
        End If
        If m_DirArray(1103) = True And m_DirArray(1106) = False Then
            m_DirArray(1106) = True
        End If
        If m_DirArray(1026) = True And m_DirArray(1029) = False Then
            m_DirArray(1029) = True
        End If
        If m_DirArray(1037) = True And m_DirArray(1040) = False Then
            m_DirArray(1040) = True
        End If
        If m_DirArray(1180) = True And m_DirArray(1183) = False Then
            m_DirArray(1183) = True
        End If
        If m_DirArray(1235) = True And m_DirArray(1238) = False Then
            m_DirArray(1238) = True
        End If
        If m_DirArray(1191) = True And m_DirArray(1194) = False Then
            m_DirArray(1194) = True
        End If
        If m_DirArray(1015) = True And m_DirArray(1018) = False Then
            m_DirArray(1018) = True
        End If
        If m_DirArray(1048) = True And m_DirArray(1051) = False Then
            m_DirArray(1051) = True
        End If
        If m_DirArray(1059) = True And m_DirArray(1062) = False Then
            m_DirArray(1062) = True
        End If
        If m_DirArray(1114) = True And m_DirArray(1117) = False Then
            m_DirArray(1117) = True
        End If
        If m_DirArray(1125) = True And m_DirArray(1128) = False Then
            m_DirArray(1128) = True
        End If
        If m_DirArray(1136) = True And m_DirArray(1139) = False Then
            m_DirArray(1139) = True
        End If
        If m_DirArray(1147) = True And m_DirArray(1150) = False Then
            m_DirArray(1150) = True
        End If
        If m_DirArray(1158) = True And m_DirArray(1161) = False Then
            m_DirArray(1161) = True
        End If
        If m_DirArray(1169) = True And m_DirArray(1172) = False Then
            m_DirArray(1172) = True
        End If
        If m_DirArray(1324) = True And m_DirArray(1327) = False Then
            m_DirArray(1327) = True
        End If
        If m_DirArray(1335) = True And m_DirArray(1338) = False Then
            m_DirArray(1338) = True
        End If
        If m_DirArray(1257) = True And m_DirArray(1260) = False Then
            m_DirArray(1260) = True
        End If
        If m_DirArray(1301) = True And m_DirArray(1304) = False Then
            m_DirArray(1304) = True
        End If
        If m_DirArray(1290) = True And m_DirArray(1293) = False Then
            m_DirArray(1293) = True
        End If
        ' This pair is four apart, 1312 and 1316, while every other pair in this block is three
        ' apart.
        If m_DirArray(1312) = True And m_DirArray(1316) = False Then
            m_DirArray(1316) = True
        End If
        If m_DirArray(1246) = True And m_DirArray(1249) = False Then
            m_DirArray(1249) = True
        End If
        If m_DirArray(1346) = True And m_DirArray(1349) = False Then
            m_DirArray(1349) = True
        End If
        If m_DirArray(1279) = True And m_DirArray(1282) = False Then
            m_DirArray(1282) = True
        End If
        If m_DirArray(1092) = True And m_DirArray(1095) = False Then
            m_DirArray(1095) = True
        End If
        If m_DirArray(1268) = True And m_DirArray(1271) = False Then
            m_DirArray(1271) = True
        End If
        '*********************from Add mode to edit mode********************

        Dim Str As String

        ' The result starts with the Æ separator and each entry adds "M", the index, T or F, then
        ' Æ. With index 1 True and 2 False it begins "ÆM1TÆM2FÆ", and it always lists all 6000
        ' indices in ascending order.
        Str = "Æ"
        ' Because a Boolean is always True or False, one of the two branches runs for each index,
        ' and no number is skipped.
        For i = 1 To 6000
            If m_DirArray(i) = True Then
                Str = Str + "M" + CStr(i) + "TÆ"
            ElseIf m_DirArray(i) = False Then
                Str = Str + "M" + CStr(i) + "FÆ"
            End If
        Next
        ' A non-blank SuperUserConfig replaces the whole string, so everything gathered from the
        ' trees and Y/N boxes is discarded and SuperUserConfig is written to C1 as it stands.
        If Len(Trim(SuperUserConfig)) <> 0 Then
            Str = SuperUserConfig
        End If
        ' Both buttons stay disabled from here on; this path never turns them back on, because the
        ' method ends by closing the form.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        Dim l_NodeIndex As Integer = 0
        ' UT is stored as 0 for the exact text "Manager" and 1 for "User". Any other text, blank
        ' included, stores 2.
        If txtUserType.TextBox1.Text = "Manager" Then
            l_NodeIndex = 0
        ElseIf txtUserType.TextBox1.Text = "User" Then
            l_NodeIndex = 1
        Else
            l_NodeIndex = 2
        End If

        ' Assigning the text to the temporary lists is what selects a matching entry in them;
        ' their SelectedIndex, not the text, is what the UPDATE and INSERT statements store.
        TempSalePrice.ListBox1.Text = txtDefaultSalePrice.ListBox1.Text
        tempPurchaseSaleprice.ListBox1.Text = txtDefaultPurchasePrice.ListBox1.Text

        ' Defaults to 1 and is replaced by the largest stored SrNo plus one; with a current
        ' maximum of 41 the new row gets 42.
        Dim mL_SerialNo As Integer
        mL_SerialNo = 1


        Dim mSrnoRs As New ADODB.Recordset

        mSrnoRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' This query runs on both the update and the insert path, but only the INSERT statements
        ' use the resulting mL_SerialNo.
        mSrnoRs = C_EQ.RunSqlQueryReturn("SELECT Max([SrNo]) as MaxNo FROM UserControl", 0)

        If mSrnoRs.RecordCount > 0 Then

            mL_SerialNo = Val(mSrnoRs.Fields("MaxNo").Value) + 1

        End If
        mSrnoRs.Close()

        Dim Str2 As String
        ' Master_Duplicate True always inserts a new row, even when tmpUserName is set. Otherwise
        ' a non-empty tmpUserName updates and an empty one inserts.
        If Master_Duplicate = False Then
            If tmpUserName <> "" Then
                ' The WHERE clause matches the old name held in tmpUserName, so a changed name
                ' renames that row in place. SuperUser, UnderUser and SrNo are not in the SET
                ' list, so the row keeps its stored values for them.
                Str2 = "  UPDATE UserControl " & _
 "SET [Name] " & _
 "= '" & Replace(txtUserName.TextBox1.Text, "'", "''") & "', [Password] " & _
 "= '" & Replace(EncryptPassword(UCase(txtPassword.TextBox1.Text)), "'", "''") & "', [C1] " & _
 "= '" & Str & "',[PersonName]='" & Replace(txtPersonName.TextBox1.Text, "'", "''") & "',[ImagePath]='" & Replace(txtImagePath.TextBox1.Text, "'", "''") & "',[UT]=" & l_NodeIndex & " ,[DefaultSalePrice]='" & CInt(TempSalePrice.ListBox1.SelectedIndex) & "',[DefaultPurPrice]='" & CInt(tempPurchaseSaleprice.ListBox1.SelectedIndex) & "',[VchSeriesGrp]=" & C_MS.MasterName2Code(txtSeriesGrp.TextBox1.Text, 51, 0) & ",[MasterGrp]=" & C_MS.MasterName2Code(txtMasterGrp.TextBox1.Text, 51, 0) & "  WHERE [name] " & _
       "='" & Replace(tmpUserName, "'", "''") & "'"

            Else

                ' A new row always gets SuperUser 0 and the freshly computed SrNo. The password is
                ' upper-cased and passed through EncryptPassword before its apostrophes are
                ' doubled, so the doubling applies to the encrypted text.
                Str2 = "Insert into UserControl "
                Str2 = Str2 & " ([Name],[SuperUser],[Password],[C1],[PersonName],[ImagePath],[UT],[UnderUser],[DefaultSalePrice],[DefaultPurPrice],[VchSeriesGrp],[MasterGrp],[SrNo])"
                Str2 = Str2 & " Values "
                Str2 = Str2 & " ('" & Replace(txtUserName.TextBox1.Text, "'", "''") & "',0,'" & Replace(EncryptPassword(UCase(txtPassword.TextBox1.Text)), "'", "''") & "','" & Str & "','" & Replace(txtPersonName.TextBox1.Text, "'", "''") & "','" & Replace(txtImagePath.TextBox1.Text, "'", "''") & "'," & l_NodeIndex & ",'" & Replace(txtUnderUser.TextBox1.Text, "'", "''") & "' ,'" & CInt(TempSalePrice.ListBox1.SelectedIndex) & "' ,'" & CInt(tempPurchaseSaleprice.ListBox1.SelectedIndex) & "'," & C_MS.MasterName2Code(txtSeriesGrp.TextBox1.Text, 51, 0) & "," & C_MS.MasterName2Code(txtMasterGrp.TextBox1.Text, 51, 0) & "," & mL_SerialNo & " )"
            End If
        Else
            ' Duplicate mode builds the same INSERT as a new user, so the row it creates is
            ' independent of the user it was copied from.
            Str2 = "Insert into UserControl "
            Str2 = Str2 & " ([Name],[SuperUser],[Password],[C1],[PersonName],[ImagePath],[UT],[UnderUser],[DefaultSalePrice],[DefaultPurPrice],[VchSeriesGrp],[MasterGrp],[SrNo])"
            Str2 = Str2 & " Values "
            Str2 = Str2 & " ('" & Replace(txtUserName.TextBox1.Text, "'", "''") & "',0,'" & Replace(EncryptPassword(UCase(txtPassword.TextBox1.Text)), "'", "''") & "','" & Str & "','" & Replace(txtPersonName.TextBox1.Text, "'", "''") & "','" & Replace(txtImagePath.TextBox1.Text, "'", "''") & "'," & l_NodeIndex & ",'" & Replace(txtUnderUser.TextBox1.Text, "'", "''") & "' ,'" & CInt(TempSalePrice.ListBox1.SelectedIndex) & "' ,'" & CInt(tempPurchaseSaleprice.ListBox1.SelectedIndex) & "'," & C_MS.MasterName2Code(txtSeriesGrp.TextBox1.Text, 51, 0) & "," & C_MS.MasterName2Code(txtMasterGrp.TextBox1.Text, 51, 0) & "," & mL_SerialNo & "  )"
        End If
        ' Runs exactly one statement, the UPDATE or the INSERT chosen above, using the string
        ' built in Str2.
        C_EQ.RunSqlQueryExecute(Str2, 0, 0, "")


        ' The form closes straight after the statement runs; no confirmation is shown and the
        ' disabled buttons are never restored.
        Me.Close()
    End Sub
End Class
