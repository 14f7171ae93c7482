' Lets the user pick a voucher series group (master type 51) and choose which voucher series
' (master type 21) belong to it, storing the choice as a comma list in that group's p1 field.
' Pressing Enter in the KpListBox1 picker runs LoadVoucherSeries1, which reads p1 and hands it to
' Load_List. Load_List fills ListBox1 with eligible series that are not in the list and ListBox2
' with those that are. The move buttons shuttle "Name ; Label" strings between the two lists.
' CmdOk_Click turns ListBox2 back into codes bracketed by -1 and -2 and writes them to p1 of the
' group named in KpListBox1.TextBox1.
Imports ADODB.Recordset
Imports ADODB
Public Class FrmConfigVoucherGrouping

    ''' <summary>
    ''' Form-level shortcuts. Escape closes, Ctrl+A or Alt+A opens the group format dialog, and
    ''' Ctrl+S, Alt+S or F2 run the same save path as the OK button.
    ''' </summary>
    Private Sub FrmConfigVoucherGrouping_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf (e.KeyCode = Keys.A And e.Control) Or (e.KeyCode = Keys.A And e.Alt) Then
            ' Same sequence as Button1_Click: modal format dialog, then dispose, then focus back
            ' on the group picker.
            FrmConfigVoucherGrpFormat.ShowDialog()
            ' Disposing the default instance after the modal call means the next ShowDialog works
            ' on a fresh form rather than the closed one.
            FrmConfigVoucherGrpFormat.Dispose()
            KpListBox1.Focus()
        ElseIf (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            CmdOk_Click(sender, e)

        End If
    End Sub
    ''' <summary>
    ''' Sizes and colours the form and its KpBackScreen1 frame and sets the title and shortcut
    ''' captions; the lists stay empty until a group is loaded.
    ''' </summary>
    Private Sub FrmConfigVoucherGrouping_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The frame receives a reference to this form before any of its parts are styled.
        KpBackScreen1.frm = Me

        ' Height is the stored screen height minus 112, and the form sits at the left edge 22
        ' pixels down; for example a 768-pixel screen gives a 656-pixel form.
        Me.Height = (CompInfo.ScreenHeight - 112)
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        ' Top and bottom bands share one blue, while the left panel, background and form share a
        ' pale tint, so the frame blends into the form.
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.lblTitle.Text = "Voucher Series Group Management"
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - OK"
        ' The three shortcut captions are set above and only become visible here.
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
    End Sub

    ''' <summary>
    ''' Rebuilds both lists from the comma list ss of series codes. Eligible series not in ss go to
    ''' ListBox1 (available) and those in ss go to ListBox2 (selected). Each entry reads "Name ;
    ''' Label", and the label is what CmdOk_Click later matches to turn the entry back into a code.
    ''' </summary>
    Private Sub Load_List(ByVal ss As String)
        Dim rs As New Recordset
        Dim sSQL As String

        ' Both lists are cleared first, so every call starts from an empty state whatever the user
        ' moved before.
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()

        ' ss goes straight into SQL, so it may hold only digits, commas, hyphens and spaces. Any
        ' other character empties it, for example "12,ab" becomes "". An emptied ss then behaves
        ' like a group with nothing selected.
        If Len(Trim(ss)) > 0 Then
            For Each ch As Char In ss
                ' Hyphens are allowed because saved values begin with -1 and end with -2, so
                ' "-1,105,230,-2" passes unchanged.
                If Not (Char.IsDigit(ch) Or ch = ","c Or ch = "-"c Or ch = " "c) Then
                    ss = ""
                    Exit For
                End If
            Next
        End If

        sSQL = ""
        ' Default query: every type-21 series except a fixed set of codes, ordered by v2 and then
        ' name, which also sets the order in which entries are added to ListBox1.
        sSQL = "select code,Name,Alias from master1 where mastertype=21 and code not in (1488,1291,1289,1375,1374,1290,1485,1486,1487,1490,1489,1491) order by v2,name"
        If Len(Trim(ss)) > 0 Then
            ' With a usable ss, the codes already in the group are also excluded, so that for
            ' "-1,105,230,-2" codes 105 and 230 cannot appear among the available entries.
            sSQL = "select code,Name,Alias from master1 where mastertype=21 and code not in (" & ss & ") and code not in (1488,1291,1289,1375,1374,1290,1485,1486,1487,1490,1489,1491) order by v2,name"
        End If
        ' RecordCount is tested before reading any rows, so an empty result leaves ListBox1 empty.
        rs = C_EQ.RunSqlQueryReturn(sSQL, 1)
        If rs.RecordCount > 0 Then

            ' For each row, the Alias is compared against a fixed set of voucher kinds. A row is
            ' listed only when its alias matches one of them and the edition and configuration
            ' checks for that kind pass. Rows with any other alias are skipped.
            Do While Not rs.EOF
                Dim p1 As String = ""
                ' Each block adds "Name ; Label". The label text must match a string tested in
                ' CmdOk_Click exactly, or the entry is lost when saving.
                If rs.Fields.Item("Alias").Value = "SLQT" Then
                    ' Edition constants are compared with CurrentEdition, so a kind appears when
                    ' the running edition is at least the one named. Several kinds also need a
                    ' ConfInventoryVij switch to be on.
                    If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurcQuotation = True Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Sale Quotation")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "SLOD" Then
                    If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurOrder = True Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Sale Order")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "DLNT" Then
                    If STANDARD_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Delivery Note")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "SALE" Then
                    ' Sale and Stock Journal use the NANO_Edition threshold, while the other
                    ' Basic-level kinds use Basic_Edition.
                    If NANO_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Sale")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "SLRT" Then
                    If Basic_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Sale Return")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "PRQT" Then
                    If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcQuotation = True Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Purchase Quotation")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "PUOD" Then
                    If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcOrder = True Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Purchase Order")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "MRNT" Then
                    If STANDARD_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Material Reciept Note")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "JWTR" Then
                    ' Job Work Transfer needs two switches: job work out-site enabled and its
                    ' direct-transfer option in udtInvJobworkOutDet.
                    If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableJobWorkOutSite = True And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOutDirectTransfer = True Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Job Work Transfer")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "PURC" Then
                    If Basic_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Purchase")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "PRRT" Then
                    If Basic_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Purchase Return")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "RCPT" Then
                    If Basic_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Receipt")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "PYMT" Then
                    If Basic_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Payment")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "JRNL" Then
                    If Basic_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Journal")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "CNTR" Then
                    If Basic_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Contra")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "DRNT" Then
                    If Basic_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Debit Note")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "CRNT" Then
                    If Basic_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Credit Note")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "STTF" Then
                    If Basic_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Stock Transfer")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "SJRL" Then
                    If NANO_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Stock Journal")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "PROD" Then
                    ' Production and Unassemble share the same manufacturing switch, so turning it
                    ' off hides both.
                    If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures = True Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Production")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "UNAS" Then
                    If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures = True Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Unassemble")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "PHST" Then
                    If STANDARD_Edition <= CurrentEdition Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Physical Stock Verification")
                    End If
                End If
                ' This If uses a line continuation instead of a block, but applies the same kind
                ' of check as the others.
                If rs.Fields.Item("Alias").Value = "PKLT" Then
                    If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePackingList = True Then _
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Packing List")
                End If
                If rs.Fields.Item("Alias").Value = "GTIN" Then
                    ' The gate pass, indent, work order, internal challan and job card kinds all
                    ' need ERP_Edition or higher, plus their own switches.
                    If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem = True Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Gate Pass In")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "GTOT" Then
                    If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem = True Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Gate Pass Out")
                    End If
                End If

                If rs.Fields.Item("Alias").Value = "INDT" Then
                    If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableIndent Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Indent")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "WKOD" Then
                    ' Work Order also needs the manufacturing switch, so it disappears with
                    ' Production and Unassemble.
                    If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableWorkOrder And ConfInventoryVij.EnableManufactureFeatures Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Work Order")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "ICIS" Then
                    If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableInternalChalanSystem Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Internal Challan Issue")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "ICRT" Then
                    If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableInternalChalanSystem Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Internal Challan Receipt")
                    End If
                End If
                If rs.Fields.Item("Alias").Value = "JBCD" Then
                    If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableJobCardNo Then
                        ListBox1.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Job Card")
                    End If
                End If
                ' MoveNext must stay at the end of the loop body, after every alias test, or the
                ' Do While would never reach EOF.
                rs.MoveNext()
            Loop
        End If

        ' The selected list is loaded only when ss survived validation. With an empty ss, ListBox2
        ' stays empty.
        If Len(Trim(ss)) > 0 Then
            ' This query does not repeat the fixed code exclusion. A stored code from that set is
            ' shown here if its alias passes the same checks.
            sSQL = "select code,Name,Alias from master1 where mastertype=21 and code in (" & ss & ") order by v2,name"
            rs = C_EQ.RunSqlQueryReturn(sSQL, 1)
            If rs.RecordCount > 0 Then

                Do While Not rs.EOF
                    ' Same alias table and checks as the first loop, so a series can only be shown
                    ' as selected if it would also be offered as available.
                    If rs.Fields.Item("Alias").Value = "SLQT" Then
                        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurcQuotation = True Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Sale Quotation")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "SLOD" Then
                        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurOrder = True Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Sale Order")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "DLNT" Then
                        If STANDARD_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Delivery Note")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "SALE" Then
                        If NANO_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Sale")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "SLRT" Then
                        If Basic_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Sale Return")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "PRQT" Then
                        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcQuotation = True Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Purchase Quotation")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "PUOD" Then
                        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcOrder = True Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Purchase Order")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "MRNT" Then
                        If STANDARD_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Material Reciept Note")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "JWTR" Then
                        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableJobWorkOutSite = True And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOutDirectTransfer = True Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Job Work Transfer")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "PURC" Then
                        If Basic_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Purchase")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "PRRT" Then
                        If Basic_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Purchase Return")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "RCPT" Then
                        If Basic_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Receipt")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "PYMT" Then
                        If Basic_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Payment")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "JRNL" Then
                        If Basic_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Journal")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "CNTR" Then
                        If Basic_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Contra")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "DRNT" Then
                        If Basic_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Debit Note")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "CRNT" Then
                        If Basic_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Credit Note")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "STTF" Then
                        If Basic_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Stock Transfer")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "SJRL" Then
                        If NANO_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Stock Journal")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "PROD" Then
                        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures = True Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Production")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "UNAS" Then
                        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures = True Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Unassemble")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "PHST" Then
                        If STANDARD_Edition <= CurrentEdition Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Physical Stock Verification")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "PKLT" Then
                        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePackingList = True Then _
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Packing List")
                    End If
                    If rs.Fields.Item("Alias").Value = "GTIN" Then
                        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem = True Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Gate Pass In")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "GTOT" Then
                        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem = True Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Gate Pass Out")
                        End If
                    End If

                    If rs.Fields.Item("Alias").Value = "INDT" Then
                        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableIndent Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Indent")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "WKOD" Then
                        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableWorkOrder And ConfInventoryVij.EnableManufactureFeatures Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Work Order")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "ICIS" Then
                        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableInternalChalanSystem Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Internal Challan Issue")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "ICRT" Then
                        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableInternalChalanSystem Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Internal Challan Receipt")
                        End If
                    End If
                    If rs.Fields.Item("Alias").Value = "JBCD" Then
                        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableJobCardNo Then
                            ListBox2.Items.Add(rs.Fields.Item("Name").Value & " ; " & "Job Card")
                        End If
                    End If
                    rs.MoveNext()
                Loop
            End If
        End If
        ' Focus goes to the first entry of the available list, or to the selected list if nothing
        ' is available; when both are empty, focus does not move.
        If ListBox1.Items.Count > 0 Then
            ListBox1.Focus()
            ListBox1.SelectedIndex = 0
        ElseIf ListBox2.Items.Count > 0 Then
            ListBox2.Focus()
            ListBox2.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Moves the highlighted available entry into the selected list and then reselects the first
    ''' entry so arrow keys keep working.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRight.Click
        ' Without a selection there is nothing to move, and the handler exits before either list
        ' changes.
        If ListBox1.SelectedItem = Nothing Then Exit Sub
        ListBox2.Items.Add(ListBox1.SelectedItem)
        ' Add comes before Remove, so the item is still held by SelectedItem when it is copied
        ' across.
        ListBox1.Items.Remove(ListBox1.SelectedItem)
        ' When ListBox1 has run out, focus goes to ListBox2, which is certain to hold at least the
        ' item just added.
        If ListBox1.Items.Count > 0 Then
            ListBox1.Focus()
            ListBox1.SelectedIndex = 0
        Else
            ListBox2.Focus()
            ListBox2.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the move-right handler: sends the highlighted selected entry back to the available
    ''' list.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLeft.Click
        If ListBox2.SelectedItem = Nothing Then Exit Sub
        ListBox1.Items.Add(ListBox2.SelectedItem)
        ListBox2.Items.Remove(ListBox2.SelectedItem)
        ' When ListBox2 empties, ListBox1 takes focus; it has at least the entry just moved back.
        If ListBox2.Items.Count > 0 Then
            ListBox2.Focus()
            ListBox2.SelectedIndex = 0
        Else
            ListBox1.Focus()
            ListBox1.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Copies every available entry into the selected list as a string, then clears the source, so
    ''' the selected list keeps its existing entries followed by the moved ones in their original
    ''' order.
    ''' </summary>
    Private Sub CmdRightAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRightAll.Click
        Dim lLp As Integer
        For lLp = 0 To ListBox1.Items.Count - 1
            ListBox2.Items.Add(ListBox1.Items(lLp).ToString())
        Next
        ' The source is cleared only after the loop, because removing items while indexing by lLp
        ' would skip entries.
        ListBox1.Items.Clear()
        ' Focus goes to the first selected entry. When both lists were empty, nothing gets focus.
        If ListBox2.Items.Count > 0 Then
            ListBox2.Focus()
            ListBox2.SelectedIndex = 0
        ElseIf ListBox1.Items.Count > 0 Then
            ListBox1.Focus()
            ListBox1.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the move-all-right handler: returns every selected entry to the available list,
    ''' after any entries already there.
    ''' </summary>
    Private Sub CmdLeftAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLeftAll.Click
        Dim lLp As Integer
        For lLp = 0 To ListBox2.Items.Count - 1
            ListBox1.Items.Add(ListBox2.Items(lLp).ToString())
        Next
        ' Clearing after the copy loop keeps the index-based loop valid for its whole run.
        ListBox2.Items.Clear()
        If ListBox1.Items.Count > 0 Then
            ListBox1.Focus()
            ListBox1.SelectedIndex = 0
        ElseIf ListBox2.Items.Count > 0 Then
            ListBox2.Focus()
            ListBox2.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Opens the group format dialog from the button, using the same dispose-and-refocus sequence
    ''' as the Ctrl+A shortcut.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FrmConfigVoucherGrpFormat.ShowDialog()
        FrmConfigVoucherGrpFormat.Dispose()
        KpListBox1.Focus()
    End Sub
    ''' <summary>
    ''' Resolves the group chosen in KpListBox1 to its code and hands that group's stored p1 list to
    ''' Load_List.
    ''' </summary>
    Private Sub LoadVoucherSeries1()
        Dim FldVal As String = ""
        Dim rs As New ADODB.Recordset
        Dim lsupid As Long
        lsupid = 0
        ' The highlighted list text is copied into the text box, and CmdOk_Click later saves to
        ' the group named by this text, so pressing Enter here is what fixes which group is saved.
        KpListBox1.TextBox1.Text = KpListBox1.ListBox1.Text

        ' The group name is turned into a code with master type 51. The code is concatenated into
        ' the query that follows.
        lsupid = C_MS.MasterName2Code(KpListBox1.TextBox1.Text, 51, 0)
        rs = C_EQ.RunSqlQueryReturn("select p1 from master1 where mastertype=51 and code=" & lsupid & "", 1)
        ' When no row matches, FldVal stays "" and Load_List shows every eligible series as
        ' available and none as selected.
        If rs.RecordCount > 0 Then
            FldVal = rs.Fields.Item("P1").Value
        End If
        Load_List(FldVal)
    End Sub

    ''' <summary>
    ''' Builds a comma list of series codes from ListBox2 and writes it to p1 of the group named in
    ''' KpListBox1.TextBox1, then confirms and closes the form.
    ''' </summary>
    Private Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOk.Click
        ' The list starts with -1 and ends with -2, so even an empty selection saves as "-1,-2".
        ' Load_List can then put it inside SQL IN and NOT IN lists with no empty parentheses or
        ' trailing comma.
        Dim FStr As String = "-1,"
        Dim lLp As Integer
        Dim lLSupId As Long
        For lLp = 0 To ListBox2.Items.Count - 1
            Dim strsplit() As String

            ' Each entry is split on ";": "Main Sale ; Sale" gives "Main Sale " and " Sale", which
            ' are trimmed before use. This relies on the series name having no semicolon of its
            ' own.
            strsplit = Split(ListBox2.Items(lLp).ToString, ";", , CompareMethod.Binary)

            ' The label decides the third argument passed to MasterName2Code together with the
            ' name and master type 21. Labels that match no test add nothing to FStr.
            If Trim(strsplit(1)) = "Sale Quotation" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 26) & ","
            End If
            If Trim(strsplit(1)) = "Open Sale order" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 37) & ","
            End If
            If Trim(strsplit(1)) = "Sale Order" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 12) & ","
            End If
            If Trim(strsplit(1)) = "Delivery Note" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 11) & ","
            End If
            ' Tests are independent Ifs rather than ElseIf, but the labels are distinct full
            ' strings, so each entry matches at most one. For example "Sale" does not match "Sale
            ' Return".
            If Trim(strsplit(1)) = "Sale" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 9) & ","
            End If
            If Trim(strsplit(1)) = "Sale Return" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 3) & ","
            End If
            If Trim(strsplit(1)) = "Purchase Quotation" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 27) & ","
            End If
            If Trim(strsplit(1)) = "Open Purchase Order" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 38) & ","
            End If
            If Trim(strsplit(1)) = "Purchase Order" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 13) & ","
            End If
            If Trim(strsplit(1)) = "Material Reciept Note" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 4) & ","
            End If
            If Trim(strsplit(1)) = "Job Work Transfer" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 39) & ","
            End If
            If Trim(strsplit(1)) = "Purchase" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 2) & ","
            End If
            If Trim(strsplit(1)) = "Purchase Return" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 10) & ","
            End If
            If Trim(strsplit(1)) = "Receipt" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 14) & ","
            End If
            If Trim(strsplit(1)) = "Purchase Requisition" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 32) & ","
            End If
            If Trim(strsplit(1)) = "Payment" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 19) & ","
            End If
            If Trim(strsplit(1)) = "Journal" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 16) & ","
            End If
            If Trim(strsplit(1)) = "Contra" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 15) & ","
            End If
            If Trim(strsplit(1)) = "Debit Note" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 17) & ","
            End If
            If Trim(strsplit(1)) = "Credit Note" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 18) & ","
            End If
            If Trim(strsplit(1)) = "Stock Transfer" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 5) & ","
            End If
            If Trim(strsplit(1)) = "Stock Journal" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 8) & ","
            End If
            If Trim(strsplit(1)) = "Production" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 6) & ","
            End If
            If Trim(strsplit(1)) = "Unassemble" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 7) & ","
            End If
            If Trim(strsplit(1)) = "Physical Stock Verification" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 36) & ","
            End If
            If Trim(strsplit(1)) = "Packing List" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 35) & ","
            End If

            If Trim(strsplit(1)) = "Gate Pass In" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 28) & ","
            End If
            If Trim(strsplit(1)) = "Gate Pass Out" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 29) & ","
            End If
            If Trim(strsplit(1)) = "QC Material In" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 33) & ","
            End If
            If Trim(strsplit(1)) = "QC Material Out" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 34) & ","
            End If
            If Trim(strsplit(1)) = "Indent" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 31) & ","
            End If
            If Trim(strsplit(1)) = "Work Order" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 30) & ","
            End If
            If Trim(strsplit(1)) = "Internal Challan Issue" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 40) & ","
            End If
            If Trim(strsplit(1)) = "Internal Challan Receipt" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 41) & ","
            End If
            If Trim(strsplit(1)) = "Job Card" Then
                FStr = FStr & C_MS.MasterName2Code(Trim(strsplit(0)), 21, 42) & ","
            End If


        Next
        ' Example: selecting two series whose codes resolve to 105 and 230 yields "-1,105,230,-2".
        FStr = FStr & "-2"

        lLSupId = 0
        ' The target group is looked up again from the text box rather than reusing the code from
        ' loading, so it follows whatever text the box holds now.
        lLSupId = C_MS.MasterName2Code(KpListBox1.TextBox1.Text, 51, 0)

        ' A code above zero is needed to update a row. Any other result stops the save with a
        ' warning and focus back on the picker, leaving the form open.
        If lLSupId > 0 Then
            ' FStr contains only digits, commas and hyphens built above, which is the same form
            ' Load_List accepts when the group is loaded again.
            C_EQ.RunSqlQueryExecute("Update master1 set p1='" & FStr & "' where code = " & lLSupId & "", 1, 0, "")

        Else
            MsgBox("Select a valid series group before saving.", MsgBoxStyle.Exclamation)
            KpListBox1.Focus()
            Exit Sub
        End If
        ' The confirmation dialog is filled in before it is shown and disposed afterwards, so its
        ' next use starts from a fresh instance.
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Saved"
        frmMsgOk.lblMsg.Text = "Format Saved Successfully."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        ' The form closes only after a successful update and the confirmation.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without saving; any list moves are discarded.
    ''' </summary>
    Private Sub CmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub

    Private Sub KpListBox1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListBox1.Load

    End Sub

    ''' <summary>
    ''' Enter in the picker's text box is the only path shown that loads a group's series into the
    ''' two lists.
    ''' </summary>
    Private Sub KpListBox1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListBox1.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            LoadVoucherSeries1()
        End If
    End Sub
End Class
