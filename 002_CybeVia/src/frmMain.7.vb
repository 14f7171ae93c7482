' Handles the main window's shortcut labels and builds its title caption. One click handler,
' shared by the labels, reads the clicked label's text and opens the matching dialog: company and
' data-path tools, voucher entry forms, report filters, financial-year actions, portal links and
' feedback. Each voucher shortcut first looks up the series records for its voucher type. With
' exactly one series it opens the entry form on that series; otherwise it opens a series picker.
' LoadMainCaption builds the title from license globals and registry values, then renames
' lbl_Short5, which decides whether that label reaches the data-path branch or the server-info
' branch of the click handler.
Imports System.IO
Imports System.IO.Compression
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Runtime.InteropServices
Imports NewGlobalDB
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on the clicked label's text through a chain of independent If blocks, not ElseIf.
    ''' Every block is still tested after one has run, and execution falls through to the final
    ''' LoadCompTV refresh unless a branch leaves early with Exit Sub or Return. Each test also
    ''' requires the label to be visible, so hidden shortcuts do nothing even if the event fires.
    ''' </summary>
    Private Sub Label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' For a Label, ToString returns "System.Windows.Forms.Label, Text: " followed by the text.
        ' That prefix is 34 characters long, so Mid from position 35 yields exactly the label
        ' text, including its "&" mnemonic marker. Labels whose text has no "&", such as "F3 - All
        ' Master", are matched without it.
        If Mid(sender.ToString(), 35) = "&Delete Company" And sender.Visible = True Then frmDeleteCompany.ShowDialog(Me) : frmDeleteCompany.Dispose()
        ' After a model change, the company tree is reloaded and the transaction and display trees
        ' are cleared. The caption is then rebuilt, because LoadMainCaption rereads the model from
        ' the registry and relabels lbl_Short5 to match it.
        If Mid(sender.ToString(), 35) = "&Model Selection" And sender.Visible = True Then
            frmModel.ShowDialog(Me)
            LoadCompTV()
            TransTV.Nodes.Clear()
            DispTV.Nodes.Clear()
            LoadMainCaption()
        End If
        If Mid(sender.ToString(), 35) = "&License Manager" And sender.Visible = True Then
            Application.DoEvents()
            frmLicManagement.ShowDialog(Me)
            frmLicManagement.Dispose()
        End If
        If Mid(sender.ToString(), 35) = "&Set Data Path" And sender.Visible = True Then
            frmSetDataDir.ShowDialog(Me)
            frmSetDataDir.Dispose()
        End If
        If Mid(sender.ToString(), 35) = "&ReIndex Database" And sender.Visible = True Then
            FrmCompactDB.ShowDialog(Me)
            FrmCompactDB.Dispose()
        End If
        If Mid(sender.ToString(), 35) = "&Set Server Info." And sender.Visible = True Then
            ' Uses the same dialog as "&Set Data Path". Setting the global flag before showing it
            ' is the only difference between the two branches, so the flag must be set before
            ' ShowDialog.
            EnterKey_NotValid = True
            frmSetDataDir.ShowDialog(Me)
            frmSetDataDir.Dispose()
        End If
        If Mid(sender.ToString(), 35) = "&F1 - Help" And sender.Visible = True Then
            ' Placeholder message shown with the shared OK dialog. Disposing the default form
            ' instance afterwards means the next access creates a fresh form, so the image and
            ' texts must be set again on every use.
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Soon"
            frmMsgOk.lblMsg.Text = "Feature Coming Soon.."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If Mid(sender.ToString(), 35) = "F3 - All Master" And sender.Visible = True Then
            Dim newfrmMasterAltF3 = New frmMasterAltF3
            newfrmMasterAltF3.ShowDialog(Me)
            newfrmMasterAltF3.Dispose()
            newfrmMasterAltF3.Close()
        End If

        If Mid(sender.ToString(), 35) = "&F3 - All Voucher" And sender.Visible = True Then
            Dim frmAltF3 = New FrmAltF3List
            frmAltF3.ShowDialog()
            frmAltF3.Dispose()
        End If

        If Mid(sender.ToString(), 35) = "&F - Configuration" And sender.Visible = True Then
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog()
            frmShortCut.Dispose()
        End If
        'Sales
        If Mid(sender.ToString(), 35) = "&F8 - Sales" And sender.Visible = True Then
            Dim SalesRs As ADODB.Recordset

            ' Finds the series masters (Mastertype 21) whose v1 equals the voucher type that is
            ' later passed to the entry form, here 9. The same pattern repeats below for types 2,
            ' 14, 19, 16 and 15. Each block differs only in the type, the target form and the
            ' titles.
            WaitQryResponse(Me, SalesRs, " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & 9 & "    ")
            ' Exactly one series means no choice is needed, so the entry form opens straight on
            ' it. Zero rows or several rows both take the Else path to the series picker.
            If SalesRs.RecordCount = 1 Then
                Dim newSaleVch = New frmInventryVch
                newSaleVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & SalesRs.Fields("Name").Value
                newSaleVch.tmpSeriesName = SalesRs.Fields("Name").Value
                newSaleVch.KpBackScreen1.lblTitle.Text = "Add Sale Voucher"
                newSaleVch.InventryVchtype = 9
                ' The code is copied into the global SelectVchSeriesCode, and the name into the
                ' form, before Close, because the recordset's fields can no longer be read once it
                ' is closed.
                SelectVchSeriesCode = SalesRs.Fields("Code").Value
                SalesRs.Close()
                newSaleVch.tmpSeriescode = SelectVchSeriesCode
                newSaleVch.ShowDialog()
                newSaleVch.Dispose()
            Else
                SalesRs.Close()
                ' The picker is opened with YesNoClick preset to 1. MasterVchType tells it which
                ' voucher type to list series for, and SelectedNodeText is set to a fixed tag for
                ' this shortcut.
                YesNoClick = 1
                Dim newfrmSeriesMenu = New frmSeriesMenu()
                newfrmSeriesMenu.MasterVchType = 9
                newfrmSeriesMenu.SelectedNodeText = "SalesAddTest"
                newfrmSeriesMenu.ShowDialog()
                newfrmSeriesMenu.Dispose()
            End If
        End If
        'Purchase
        If Mid(sender.ToString(), 35) = "&F9 - Purchase" And sender.Visible = True Then
            Dim PurcRs As ADODB.Recordset

            WaitQryResponse(Me, PurcRs, " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & 2 & "    ")
            If PurcRs.RecordCount = 1 Then
                Dim newPurVch = New frmInventryVch
                newPurVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & PurcRs.Fields("Name").Value
                newPurVch.tmpSeriesName = PurcRs.Fields("Name").Value
                newPurVch.KpBackScreen1.lblTitle.Text = "Add Purchase Voucher"
                newPurVch.InventryVchtype = 2
                SelectVchSeriesCode = PurcRs.Fields("Code").Value
                PurcRs.Close()
                newPurVch.tmpSeriescode = SelectVchSeriesCode
                newPurVch.ShowDialog()
                newPurVch.Dispose()
            Else
                PurcRs.Close()
                YesNoClick = 1
                Dim newfrmSeriesMenu = New frmSeriesMenu()
                newfrmSeriesMenu.MasterVchType = 2
                newfrmSeriesMenu.SelectedNodeText = "PurchaseAddTest"
                newfrmSeriesMenu.ShowDialog()
                newfrmSeriesMenu.Dispose()
            End If
        End If
        'Receipt
        If Mid(sender.ToString(), 35) = "&F6 - Receipt" And sender.Visible = True Then
            Dim RecRs As ADODB.Recordset

            WaitQryResponse(Me, RecRs, " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & 14 & "    ")

            If RecRs.RecordCount = 1 Then
                Dim newAccountigVch = New FrmAccountingVch
                newAccountigVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & RecRs.Fields("Name").Value
                newAccountigVch.tmpSeriesName = RecRs.Fields("Name").Value
                newAccountigVch.KpBackScreen1.lblTitle.Text = "Add Receipt Voucher"
                SelectVchSeriesCode = RecRs.Fields("Code").Value
                RecRs.Close()
                newAccountigVch.tmpSeriescode = SelectVchSeriesCode
                newAccountigVch.Vchtype = 14
                newAccountigVch.ShowDialog()
                newAccountigVch.Dispose()
            Else
                RecRs.Close()
                YesNoClick = 1
                Dim newfrmSeriesMenu = New frmSeriesMenu()
                newfrmSeriesMenu.MasterVchType = 14
                newfrmSeriesMenu.SelectedNodeText = "RecAdd"
                newfrmSeriesMenu.ShowDialog()
                newfrmSeriesMenu.Dispose()
                ' After the picker closes, a series code of 0 ends the handler at once. This
                ' return skips the closing LoadCompTV refresh; the Sales and Purchase branches
                ' have no such check.
                If SelectVchSeriesCode = 0 Then Exit Sub
            End If
        End If
        'Payment
        If Mid(sender.ToString(), 35) = "&F5 - Payment" And sender.Visible = True Then
            Dim PayRs As ADODB.Recordset

            WaitQryResponse(Me, PayRs, " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & 19 & "    ")
            If PayRs.RecordCount = 1 Then
                Dim newAccountigVch = New FrmAccountingVch
                newAccountigVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & PayRs.Fields("Name").Value
                newAccountigVch.tmpSeriesName = PayRs.Fields("Name").Value
                newAccountigVch.KpBackScreen1.lblTitle.Text = "Add Payment Voucher"
                SelectVchSeriesCode = PayRs.Fields("Code").Value
                PayRs.Close()
                newAccountigVch.tmpSeriescode = SelectVchSeriesCode
                newAccountigVch.Vchtype = 19
                newAccountigVch.ShowDialog()
                newAccountigVch.Dispose()
            Else
                PayRs.Close()
                YesNoClick = 1
                Dim newfrmSeriesMenu = New frmSeriesMenu()
                newfrmSeriesMenu.MasterVchType = 19
                newfrmSeriesMenu.SelectedNodeText = "PayAdd"
                newfrmSeriesMenu.ShowDialog()
                newfrmSeriesMenu.Dispose()
                If SelectVchSeriesCode = 0 Then Exit Sub
            End If
        End If
        'Journal
        If Mid(sender.ToString(), 35) = "&F7 - Journal" And sender.Visible = True Then
            Dim JourRs As ADODB.Recordset

            WaitQryResponse(Me, JourRs, " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & 16 & "    ")

            If JourRs.RecordCount = 1 Then
                Dim newAccountigVch = New FrmAccountingVch
                newAccountigVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & JourRs.Fields("Name").Value
                newAccountigVch.tmpSeriesName = JourRs.Fields("Name").Value
                newAccountigVch.KpBackScreen1.lblTitle.Text = "Add Journal Voucher"
                SelectVchSeriesCode = JourRs.Fields("Code").Value
                JourRs.Close()
                newAccountigVch.tmpSeriescode = SelectVchSeriesCode
                newAccountigVch.Vchtype = 16
                newAccountigVch.ShowDialog()
                newAccountigVch.Dispose()
            Else
                JourRs.Close()
                YesNoClick = 1
                Dim newfrmSeriesMenu = New frmSeriesMenu()
                newfrmSeriesMenu.MasterVchType = 16
                newfrmSeriesMenu.SelectedNodeText = "JourAdd"
                newfrmSeriesMenu.ShowDialog()
                newfrmSeriesMenu.Dispose()
                If SelectVchSeriesCode = 0 Then Exit Sub
            End If
        End If

        'Contra
        If Mid(sender.ToString(), 35) = "&F4 - Contra" And sender.Visible = True Then
            Dim ConRs As ADODB.Recordset

            WaitQryResponse(Me, ConRs, " select  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & 15 & "    ")

            If ConRs.RecordCount = 1 Then
                Dim newAccountigVch = New FrmAccountingVch
                newAccountigVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & ConRs.Fields("Name").Value
                newAccountigVch.tmpSeriesName = ConRs.Fields("Name").Value
                newAccountigVch.KpBackScreen1.lblTitle.Text = "Add Contra Voucher"
                SelectVchSeriesCode = ConRs.Fields("Code").Value
                ConRs.Close()
                newAccountigVch.tmpSeriescode = SelectVchSeriesCode
                newAccountigVch.Vchtype = 15
                newAccountigVch.ShowDialog()
                newAccountigVch.Dispose()
            Else
                ConRs.Close()
                YesNoClick = 1
                Dim newfrmSeriesMenu = New frmSeriesMenu()
                newfrmSeriesMenu.MasterVchType = 15
                newfrmSeriesMenu.SelectedNodeText = "ContraAdd"
                newfrmSeriesMenu.ShowDialog()
                newfrmSeriesMenu.Dispose()
                If SelectVchSeriesCode = 0 Then Exit Sub
            End If
        End If

        'Accounting Ledger
        If Mid(sender.ToString(), 35) = "&L - Acc Ledger" And sender.Visible = True Then
            ' Report shortcuts all reuse the default frmRepFilter instance. Each one sets a report
            ' identifier and a title before showing it, then disposes it, so the next report
            ' starts from a newly created form.
            frmRepFilter.ReportID = "Rep5026"
            frmRepFilter.KpBackScreen1.lblTitle.Text = "Account Ledger"
            frmRepFilter.ShowDialog(Me)
            frmRepFilter.Dispose()
        End If

        'item Ledger
        If Mid(sender.ToString(), 35) = "&I - Item Ledger" And sender.Visible = True Then
            frmRepFilter.ReportID = "StockLedgerItemWise"
            frmRepFilter.KpBackScreen1.lblTitle.Text = "Item Ledger"
            frmRepFilter.ShowDialog(Me)
            frmRepFilter.Dispose()
        End If

        'UBC History
        If Mid(sender.ToString(), 35) = "&U - UBC History" And sender.Visible = True Then
            frmRepFilter.ReportID = "ParameterBcnNoWise"
            frmRepFilter.KpBackScreen1.lblTitle.Text = "UBC Ledger"
            frmRepFilter.ShowDialog(Me)
            frmRepFilter.Dispose()
        End If

        'Trial Balance
        If Mid(sender.ToString(), 35) = "&T - Trial Balance" And sender.Visible = True Then
            frmRepFilter.ReportID = "ClosingTrialGrpBalance"
            frmRepFilter.KpBackScreen1.lblTitle.Text = "Trial Balance"
            frmRepFilter.ShowDialog(Me)
            frmRepFilter.Dispose()
        End If

        'Balance sheet
        If Mid(sender.ToString(), 35) = "&B - Balance Sheet" And sender.Visible = True Then
            frmRepFilter.ReportID = "BalanceSheet"
            frmRepFilter.KpBackScreen1.lblTitle.Text = "Balance Sheet"
            frmRepFilter.ShowDialog(Me)
            frmRepFilter.Dispose()
        End If

        If Mid(sender.ToString(), 35) = "&U - Switch User" And sender.Visible = True Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Soon"
            frmMsgOk.lblMsg.Text = "Feature Coming Soon.."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If Mid(sender.ToString(), 35) = "F2 - Change F.Y." And sender.Visible = True Then
            Dim reTable1 As ADODB.Recordset
            ' Counts the CompanyInfo rows that have a financial-year begin value. COUNT returns a
            ' single row, but the RecordCount guard keeps rcountF at 0 if no row comes back.
            reTable1 = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT count(fybegin) as rcount FROM CompanyInfo", 0)
            Dim rcountF As Integer = 0
            If reTable1.RecordCount > 0 Then rcountF = reTable1.Fields("rcount").Value
            reTable1.Close()
            ' Switching years only makes sense with at least two years. For example, a count of 1
            ' leaves rcountF at 1 and no dialog is shown, while a count of 3 opens frmChangeFY.
            If rcountF > 1 Then
                frmChangeFY.ShowDialog(Me)
                frmChangeFY.Dispose()
            End If
        End If

        If Mid(sender.ToString(), 35) = "&F2 - Create F.Y." And sender.Visible = True Then
            ' AdNewFyVisible guards the whole action. Once a year has been created in this session
            ' the flag becomes True, and later clicks on this label do nothing.
            If AdNewFyVisible = False Then
                YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Add New F.Y. !"
                frmMsgYesNo.lblMsg.Text = "New F.Y.. Do You Want to Continue ?"
                frmMsgYesNo.ShowDialog()
                ' YesNoClick is reset to 0 before the prompt, so it stays 0 if the dialog closes
                ' without a choice. Both that value and 27 are treated as declining, and the
                ' dialog is disposed before the handler exits.
                If YesNoClick = 27 Or YesNoClick = 0 Then frmMsgYesNo.Dispose() : Exit Sub
                frmMsgYesNo.Dispose()
                ' Creates the year, then reloads the admin tree so it shows the new year, then
                ' sets the flag that blocks a second creation.
                AddNewFY()
                LoadAdminTV()
                AdNewFyVisible = True
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Add New F.Y. !"
                frmMsgOk.lblMsg.Text = "New F.Y. Created Successfully."
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()
                ' Return here skips the final LoadCompTV call, unlike most other branches.
                Return
            End If
        End If
        If Mid(sender.ToString(), 35) = "GST Portal" And sender.Visible = True Then
            ' Process.Start with a web address hands it to the system's default handler, normally
            ' the browser. Any failure to launch surfaces as an exception from this handler.
            Process.Start("https://services.gst.gov.in/services/login")
        End If
        If Mid(sender.ToString(), 35) = "E-Way Bill Portal" And sender.Visible = True Then
            Process.Start("https://ewaybillgst.gov.in/login.aspx")
        End If
        If Mid(sender.ToString(), 35) = "Feedback" And sender.Visible = True Then
            FrmFeedback.ShowDialog()
            FrmFeedback.Dispose()
        End If
        ' Reached after any branch that did not exit early, and also when no label text matched.
        ' The company tree is therefore refreshed on every ordinary click.
        LoadCompTV()
    End Sub

    ''' <summary>
    ''' Sets the window title and the text of lbl_Short5. It is called again after a model change so
    ''' both reflect the current registry values.
    ''' </summary>
    Private Sub LoadMainCaption()
        Dim tmpStringModel, Edition As String
        ' Registry.GetValue returns Nothing when the key or value is absent. Both variables can
        ' therefore be Nothing, and the comparisons below then match no edition.
        tmpStringModel = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing)
        Edition = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "Edition", Nothing)
        ' A licensed copy shows the licensed model and serial number from the license globals. A
        ' demo copy derives a short model code from edition, model and user type instead.
        If Lic_Demo = False Then
            Me.Text = "CybeVia " + CaptionDollarVersion + " | Model : " + Lic_Model + " (S.No. " + Lic_Serial_No + ")  " + ExeDate
        Else
            ' The conditions are mutually exclusive, so at most one assignment applies. For
            ' example, Edition "ERP_Edition", model "Acc_Model" and user type "Multi" matches only
            ' the EMP line. Basic_Edition without "Acc_Model" matches none, and the title keeps
            ' its previous text.
            If Edition = "Basic_Edition" And tmpStringModel = "Acc_Model" And Lic_UserType = "Single" Then Me.Text = "CybeVia " + CaptionDollarVersion + " | Model : BSP (Demo Mode)  " + ExeDate
            If Edition = "Basic_Edition" And tmpStringModel = "Acc_Model" And Lic_UserType = "Multi" Then Me.Text = "CybeVia " + CaptionDollarVersion + " | Model : BMP (Demo Mode)  " + ExeDate
            If Edition = "ERP_Edition" And tmpStringModel = "Acc_Model" And Lic_UserType = "Single" Then Me.Text = "CybeVia " + CaptionDollarVersion + " | Model : ESP (Demo Mode)  " + ExeDate
            If Edition = "ERP_Edition" And tmpStringModel = "Acc_Model" And Lic_UserType = "Multi" Then Me.Text = "CybeVia " + CaptionDollarVersion + " | Model : EMP (Demo Mode)  " + ExeDate
            If Edition = "Standard_Edition" And tmpStringModel = "Acc_Model" And Lic_UserType = "Single" Then Me.Text = "CybeVia " + CaptionDollarVersion + " | Model : SSP (Demo Mode)  " + ExeDate
            If Edition = "Standard_Edition" And tmpStringModel = "Acc_Model" And Lic_UserType = "Multi" Then Me.Text = "CybeVia " + CaptionDollarVersion + " | Model : SMP (Demo Mode)  " + ExeDate
            If Edition = "ERP_Edition" And tmpStringModel <> "Acc_Model" Then Me.Text = "CybeVia " + CaptionDollarVersion + " | Model : ECP (Demo Mode)  " + ExeDate
            If Edition = "Standard_Edition" And tmpStringModel <> "Acc_Model" Then Me.Text = "CybeVia " + CaptionDollarVersion + " | Model : SCP (Demo Mode)  " + ExeDate
        End If
        ' A missing model or "Acc_Model" gives the data-path label. Any other model gives the
        ' server-info label. The click handler matches these exact texts, so they must stay
        ' identical to the strings tested there.
        If tmpStringModel = Nothing Or tmpStringModel = "Acc_Model" Then
            lbl_Short5.Text = "&Set Data Path"
        Else
            lbl_Short5.Text = "&Set Server Info."
        End If
    End Sub

End Class
