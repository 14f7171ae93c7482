Option Strict Off
Option Explicit On

Imports GALRAZO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fits the tree to its visible rows and widens it by the deepest visible level. Nodes below
    ''' the third level are never counted.
    ''' </summary>
    Private Sub ResizeBulkPrintTV()
        Dim Node1 As Object
        Dim Node2 As Object
        Dim i As Integer
        Dim n As Integer
        Dim c As Integer
        Dim j As Integer
        Dim Z As Integer
        n = 0

        c = 0
        i = 0
        BulkPrintTV.Height = 550
        ' Node1 and Node2 are declared as Object, so Nodes and IsExpanded are resolved at run time
        ' under Option Strict Off.
        For Each Node1 In BulkPrintTV.Nodes
            i = i + 1
            If Node1.Nodes.Count > 0 Then
                ' c tracks the index of Node1 and n that of Node2, so Nodes(c) and
                ' Nodes(c).Nodes(n) refer to the current node. Both counters must advance on every
                ' pass, including for nodes that have no children.
                If BulkPrintTV.Nodes(c).IsExpanded Then
                    n = 0
                    For Each Node2 In BulkPrintTV.Nodes(c).Nodes
                        i = i + 1
                        If Node2.Nodes.Count > 0 Then
                            If BulkPrintTV.Nodes(c).Nodes(n).IsExpanded Then i = i + BulkPrintTV.Nodes(c).Nodes(n).Nodes.Count
                        End If
                        n = n + 1
                    Next Node2
                End If
            End If
            c = c + 1
        Next
        ' Each counted row is 19.2 px. Height is an Integer, so the product is rounded. For
        ' example, 10 collapsed top-level nodes give 192 px.
        BulkPrintTV.Height = i * 19.2
        ' The height is kept between 50 and 550 px. An empty tree counts 0 rows and so gets 50 px.
        If BulkPrintTV.Height > 550 Then BulkPrintTV.Height = 550
        If BulkPrintTV.Height < 50 Then BulkPrintTV.Height = 50

        ' Resize tree view width if required
        n = 0

        ' At the end, n is the deepest visible level. It is 1 for top-level rows only, 2 once an
        ' expanded top node has children, and 3 once an expanded second-level node has children.
        For j = 0 To BulkPrintTV.Nodes.Count - 1
            If n < 1 Then n = 1
            If BulkPrintTV.Nodes(j).IsExpanded Then
                For c = 0 To BulkPrintTV.Nodes(j).Nodes.Count - 1
                    If n < 2 Then n = 2
                    If BulkPrintTV.Nodes(j).Nodes(c).IsExpanded Then
                        For Z = 0 To BulkPrintTV.Nodes(j).Nodes(c).Nodes.Count - 1
                            If n < 3 Then n = 3
                        Next Z
                    End If
                Next c
            End If

        Next j
        ' With no nodes, n stays 0 and the width is left as it was.
        If n = 1 Then BulkPrintTV.Width = 250
        If n = 2 Then BulkPrintTV.Width = 300
        If n = 3 Then BulkPrintTV.Width = 350
    End Sub

    ''' <summary>
    ''' Expanding or collapsing changes the number of visible rows, so the size is recomputed after
    ''' each.
    ''' </summary>
    Private Sub BulkPrintTV_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles BulkPrintTV.AfterCollapse
        ResizeBulkPrintTV()
    End Sub

    Private Sub BulkPrintTV_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles BulkPrintTV.AfterExpand
        ResizeBulkPrintTV()
    End Sub

    ''' <summary>
    ''' Acts only when no company is open. It hides all 27 shortcuts, then shows just 1, 3, 5, 7 and
    ''' 9.
    ''' </summary>
    Private Sub loadCompCloseMenu()
        If CurrentCompOpen = False Then
            lbl_Short1.Visible = False
            lbl_Short2.Visible = False : lbl_Short3.Visible = False : lbl_Short4.Visible = False
            lbl_Short5.Visible = False : lbl_Short6.Visible = False : lbl_Short7.Visible = False
            lbl_Short8.Visible = False : lbl_Short9.Visible = False : lbl_Short10.Visible = False
            lbl_Short11.Visible = False : lbl_Short12.Visible = False : lbl_Short13.Visible = False
            lbl_Short14.Visible = False : lbl_Short15.Visible = False : lbl_Short16.Visible = False
            lbl_Short17.Visible = False : lbl_Short18.Visible = False : lbl_Short19.Visible = False
            lbl_Short20.Visible = False : lbl_Short21.Visible = False : lbl_Short22.Visible = False

            lbl_Short23.Visible = False : lbl_Short24.Visible = False : lbl_Short25.Visible = False
            lbl_Short26.Visible = False : lbl_Short27.Visible = False

            lbl_Short1.Text = "&Delete Company"
            lbl_Short3.Text = "&Model Selection"
            KP_Model = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", vbNullString))
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("CybeVia")
            If regKey IsNot Nothing Then regKey.Close()
            ' A missing or empty StringModel value is handled like Acc_Model, since VB compares
            ' Nothing as equal to an empty string.
            If KP_Model = vbNullString Or KP_Model = "Acc_Model" Then
                lbl_Short5.Text = "&Set Data Path"
                lbl_Short9.Text = "&ReIndex Database"
            Else
                lbl_Short5.Text = "&Set Server Info."
                ' The label is still made visible below, only with no caption.
                lbl_Short9.Text = ""
            End If
            lbl_Short7.Text = "&License Manager"
            lbl_Short1.Visible = True : lbl_Short3.Visible = True
            lbl_Short5.Visible = True : lbl_Short7.Visible = True : lbl_Short9.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Acts only when a company is open. All shortcuts are shown first, so 16 to 21 must be hidden
    ''' after that step, not before it.
    ''' </summary>
    Private Sub loadCompOpenMenu()
        If CurrentCompOpen = True Then
            lbl_Short1.Visible = True
            lbl_Short2.Visible = True : lbl_Short3.Visible = True : lbl_Short4.Visible = True
            lbl_Short5.Visible = True : lbl_Short6.Visible = True : lbl_Short7.Visible = True
            lbl_Short8.Visible = True : lbl_Short9.Visible = True : lbl_Short10.Visible = True
            lbl_Short11.Visible = True : lbl_Short12.Visible = True : lbl_Short13.Visible = True
            lbl_Short14.Visible = True : lbl_Short15.Visible = True : lbl_Short16.Visible = True
            lbl_Short17.Visible = True : lbl_Short18.Visible = True : lbl_Short19.Visible = True
            lbl_Short20.Visible = True : lbl_Short21.Visible = True : lbl_Short22.Visible = True

            lbl_Short23.Visible = True : lbl_Short24.Visible = True : lbl_Short25.Visible = True
            lbl_Short26.Visible = True : lbl_Short27.Visible = True

            ' An ampersand in a caption underlines the next letter as the label's access key.
            lbl_Short1.Text = "&F1 - Help"
            lbl_Short2.Text = "F3 - All Master"
            lbl_Short3.Text = "&F3 - All Voucher"
            lbl_Short4.Text = "&F - Configuration"
            lbl_Short5.Text = "&F8 - Sales"
            lbl_Short6.Text = "&F9 - Purchase"
            lbl_Short7.Text = "&F6 - Receipt"
            lbl_Short8.Text = "&F5 - Payment"
            lbl_Short9.Text = "&F7 - Journal"
            lbl_Short10.Text = "&F4 - Contra"
            lbl_Short11.Text = "&L - Acc Ledger"
            lbl_Short12.Text = "&I - Item Ledger"
            lbl_Short13.Text = "&U - UBC History"
            lbl_Short14.Text = "&T - Trial Balance"
            lbl_Short15.Text = "&B - Balance Sheet"
            lbl_Short16.Visible = False

            lbl_Short17.Visible = False : lbl_Short18.Visible = False : lbl_Short19.Visible = False
            lbl_Short20.Visible = False : lbl_Short21.Visible = False
            lbl_Short22.Text = "&U - Switch User"
            lbl_Short23.Text = "F2 - Change F.Y."
            lbl_Short24.Text = "&F2 - Create F.Y."
            lbl_Short25.Text = "GST Portal"
            lbl_Short26.Text = "E-Way Bill Portal"
            lbl_Short27.Text = "Feedback"
        End If
    End Sub

    Private Sub AddonsTV_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AddonsTV.MouseClick

    End Sub

    ''' <summary>
    ''' Acts on a company tree entry by the caption LoadCompanyNode gave it. After a dialog the
    ''' window's Activated handler sets the menus up for the company state the dialog left.
    ''' </summary>
    Private Sub CompEnterClick(ByVal NodeText As String)
        Select Case NodeText
            Case "Open Company"
                frmOpenComp.ShowDialog(Me)
                frmOpenComp.Dispose()
            Case "Create Company"
                frmCreateCompany.ShowDialog(Me)
                frmCreateCompany.Dispose()
            Case "Backup Data"
                frmBackupCompany.ShowDialog(Me)
                frmBackupCompany.Dispose()
            Case "Restore Data"
                frmRestore.ShowDialog(Me)
                frmRestore.Dispose()
            Case "Edit Company"
                frmEditCompany.ShowDialog(Me)
                frmEditCompany.Dispose()
            Case "Close Company"
                ' Closing shows no dialog, so the menus are set up here.
                C_CI.DeActiveDatase()
                CurrentCompOpen = False
                frmMain_Activated(Me, EventArgs.Empty)
            Case "Exit"
                ' The last user's settings ask for a backup of the last company on leaving: an
                ' enforced one is taken at once, a prompted one only on Yes. CheckAccessBackup
                ' quits without one when the user will not overwrite the day's earlier backup.
                If (KP_Model = Nothing Or KP_Model = "Acc_Model") And (CurrentUserEnforceBackup Or CurrentUserPromptBackup) Then
                    YesNoClick = 1
                    If Not CurrentUserEnforceBackup Then
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.Question
                        frmMsgYesNo.lblTitle.Text = "Backup ?"
                        frmMsgYesNo.lblMsg.Text = "Do you want to back up the data of the company " & CurrentName & " ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                    End If
                    If YesNoClick <> 0 And YesNoClick <> 27 AndAlso CheckAccessBackup() Then SaveAccBackup()
                End If
                Me.Close()
        End Select
        ' Activated does not come back to the window under every window system after a dialog.
        If Not IsDisposed Then frmMain_Activated(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Runs whenever the window comes back to the front, mostly after a dialog. OneTimeActivate
    ''' holds the company state the menus were last set up for, so they are rebuilt only after a
    ''' company was opened or created, or closed. A heading opens only with the user's permission.
    ''' </summary>
    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If OneTimeActivate = CurrentCompOpen Then Exit Sub
        OneTimeActivate = CurrentCompOpen
        lblMaster.Enabled = CurrentCompOpen And ConfUserControl.MasterDetails.MasterPermission
        lblTransactions.Enabled = CurrentCompOpen And ConfUserControl.TransactionDetails.TransactionPermission
        lblReports.Enabled = CurrentCompOpen And ConfUserControl.ReportDetails.ReportPermission
        lblAdminstrator.Enabled = CurrentCompOpen And ConfUserControl.AdminDetails.AdminPermission
        lblAddons.Enabled = CurrentCompOpen
        lblBulkPrint.Enabled = CurrentCompOpen
        ' Timer1 shows the user's pending notifications while a company is open.
        Timer1.Enabled = CurrentCompOpen
        lblCompCode.Text = "Company : " & CurrentName & " (GSTIN : " & CompanyInfoIxdatix.GSTIN & ") " & CurrentCompCode & " ( F.Y.  From " & Format(CompanyInfoIxdatix.FYBegin, "dd-MM-yyyy") & " ) - User : " & CurrentUser & " ; State - " & CompanyInfoIxdatix.State
        lblCompCode.Visible = CurrentCompOpen
        ' Each of the two acts only in its own state.
        loadCompOpenMenu()
        loadCompCloseMenu()
        LoadCompTV()
        ResizeCompTV()
        lblCompany_Click(sender, e)
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so the shortcut keys reach here from any control. A shortcut label
    ''' answers the key its caption names before " - ", or else the letter after a leading "&amp;".
    ''' A caption that starts with "&amp;" wants Alt with the key, the others the key alone:
    ''' "&amp;F8 - Sales" is Alt+F8, "F2 - Change F.Y." is F2 and "&amp;Set Data Path" is Alt+S.
    ''' F10 opens the calculator.
    ''' </summary>
    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F10 Then e.SuppressKeyPress = True : lblCalculator_Click(lblCalculator, e) : Exit Sub
        For Each lblItem As Label In LBShortcut
            Dim KeyName As String = ""
            If InStr(lblItem.Text, " - ") > 0 Then KeyName = Split(Replace(lblItem.Text, "&", ""), " - ")(0)
            If KeyName = "" And Mid(lblItem.Text, 1, 1) = "&" Then KeyName = Mid(lblItem.Text, 2, 1)
            If lblItem.Visible And KeyName <> "" And e.KeyCode.ToString() = KeyName And e.Alt = (Mid(lblItem.Text, 1, 1) = "&") Then
                e.SuppressKeyPress = True
                Label_Click(lblItem, e)
                Exit For
            End If
        Next
    End Sub
End Class
