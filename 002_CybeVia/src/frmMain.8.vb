' Handles the main form's Company menu tab and the startup license check. Clicking the Company
' label highlights it, resets the other menu labels and shows only the company tree view.
' CheckLicFileExit reads edition, model and user-type settings from HKCU\CybeVia, turns on demo
' mode and writes a demo caption. It then calls LicFileInformation and reads the shared
' Lic_Hardware_Status and Lic_Model values. A matching license goes straight to LicenceACC_Found,
' a conflict asks the user through frmMsgOkCancel, and a missing device only shows a demo-mode
' notice. Option Strict Off lets Registry.GetValue's Object results be assigned directly to String
' variables.
Option Strict Off
Option Explicit On

Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Imports System.Management
Imports System.Drawing.Printing
Imports System.Environment
Imports BarcodeLib
Imports BarcodeLib.Barcode
Imports System.IO.Compression.ZipFile
Imports System.IO.Directory
Imports System.IO.File
Imports System.IO.FileAccess
Imports System.IO.FileMode
Imports System.IO.Path
Imports System.IO.FileInfo
Imports System.IO.Compression
Imports Microsoft.Win32
Imports WBCXCLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts as a tab selector. The clicked label gets a light background and black text, and the
    ''' six other menu labels return to the header color with white text. Only CompTV stays visible
    ''' among the seven tree views.
    ''' </summary>
    Private Sub lblCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCompany.Click
        lblCompany.BackColor = Color.WhiteSmoke
        lblMaster.BackColor = MENUHeaderFooterBackColor
        lblAdminstrator.BackColor = MENUHeaderFooterBackColor
        lblBulkPrint.BackColor = MENUHeaderFooterBackColor
        lblTransactions.BackColor = MENUHeaderFooterBackColor
        lblReports.BackColor = MENUHeaderFooterBackColor
        lblAddons.BackColor = MENUHeaderFooterBackColor

        lblCompany.ForeColor = Color.Black
        lblMaster.ForeColor = Color.White
        lblAdminstrator.ForeColor = Color.White
        lblBulkPrint.ForeColor = Color.White
        lblTransactions.ForeColor = Color.White
        lblReports.ForeColor = Color.White
        lblAddons.ForeColor = Color.White

        CompTV.Visible = True
        CompTV.BringToFront()
        MasterTV.Visible = False
        AdminTV.Visible = False
        TransTV.Visible = False
        DispTV.Visible = False
        AddonsTV.Visible = False
        BulkPrintTV.Visible = False

        ' DoEvents lets the visibility changes paint before the tree view is raised again and
        ' given its first node and keyboard focus.
        Application.DoEvents()

        CompTV.Visible = True
        CompTV.BringToFront()

        ' Nodes(0) requires CompTV to hold at least one node; on an empty tree this indexer throws
        ' ArgumentOutOfRangeException.
        CompTV.SelectedNode = CompTV.Nodes(0)
        CompTV.Focus()
        Application.DoEvents()

    End Sub

    Sub CheckLicFileExit()
        Dim DomainModel As String
        ' GetValue returns Nothing when either the key or the value name is absent, because the
        ' default passed is Nothing.
        DomainModel = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing)
        ' KP_Model keeps the raw registry model string for use elsewhere.
        KP_Model = DomainModel
        Dim DomainEdition As String
        DomainEdition = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "Edition", Nothing)
        ' The demo flag is set before any license check, and nothing later in this method clears
        ' it.
        Lic_Demo = True
        Dim DomainFilePath As String
        Dim DomainSQLDatabase As String
        Dim DomainPassword As String
        Dim DomainUser As String
        Dim DomainServer As String
        Dim DomainUserType As String
        DomainFilePath = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        DomainSQLDatabase = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", Nothing)
        DomainPassword = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", Nothing)
        DomainUser = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", Nothing)
        DomainServer = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", Nothing)
        DomainUserType = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "UserType", Nothing)
        ' VB string equality treats Nothing as an empty string, so a missing or empty UserType
        ' selects Single. Any text other than Single or Multi leaves Lic_UserType as it already
        ' was.
        If DomainUserType = Nothing Or DomainUserType = "Single" Then
            Lic_UserType = "Single"
        End If
        If DomainUserType = "Multi" Then
            Lic_UserType = "Multi"
        End If

        ' Each edition, model and user-type combination picks a caption code. For example,
        ' Standard_Edition with Acc_Model and Multi shows "Model : SMP (Demo Mode)". ERP and
        ' Standard editions ignore user type when the model is not Acc_Model. A Basic_Edition
        ' without Acc_Model, or an unknown edition, leaves the caption unchanged.
        If DomainEdition = "Basic_Edition" And DomainModel = "Acc_Model" And Lic_UserType = "Single" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : BSP (Demo Mode) " & " " & ExeDate
        End If

        If DomainEdition = "Basic_Edition" And DomainModel = "Acc_Model" And Lic_UserType = "Multi" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : BMP (Demo Mode) " & " " & ExeDate
        End If

        If DomainEdition = "ERP_Edition" And DomainModel = "Acc_Model" And Lic_UserType = "Single" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : ESP (Demo Mode) " & " " & ExeDate
        End If

        If DomainEdition = "ERP_Edition" And DomainModel = "Acc_Model" And Lic_UserType = "Multi" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : EMP (Demo Mode) " & " " & ExeDate
        End If

        If DomainEdition = "Standard_Edition" And DomainModel = "Acc_Model" And Lic_UserType = "Single" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : SSP (Demo Mode) " & " " & ExeDate
        End If

        If DomainEdition = "Standard_Edition" And DomainModel = "Acc_Model" And Lic_UserType = "Multi" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : SMP (Demo Mode) " & " " & ExeDate
        End If

        If DomainEdition = "ERP_Edition" And DomainModel <> "Acc_Model" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : ECP (Demo Mode) " & " " & ExeDate
        End If

        If DomainEdition = "Standard_Edition" And DomainModel <> "Acc_Model" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : SCP (Demo Mode) " & " " & ExeDate
        End If

        Dim HardDiskID As String
        HardDiskID = ""
        ' After this call the method relies on the shared Lic_Hardware_Status and Lic_Model
        ' values.
        LicFileInformation(HardDiskID)

        Dim SelectedDB As String
        SelectedDB = "SQL"

        tempHardwareStatus = False
        ' Only the exact text "True" counts as a device being present; any other value takes the
        ' demo-notice branch.
        If Lic_Hardware_Status = "True" Then
            tempHardwareStatus = True
        End If

        If tempHardwareStatus = True Then
            ' SCP, SCS, ECP and ECS call SetDongleInfo and use SQL. The other listed models use
            ' ACC. Any unlisted Lic_Model returns here with no dialog, so the demo caption and
            ' Lic_Demo stay as they are.
            If Lic_Model = "SCP" Or Lic_Model = "SCS" Or Lic_Model = "ECP" Or Lic_Model = "ECS" Then
                SetDongleInfo()
                SelectedDB = "SQL"
            ElseIf Lic_Model = "BSP" Or Lic_Model = "BSS" Or Lic_Model = "SSP" Or Lic_Model = "SSS" Or Lic_Model = "ESP" Or Lic_Model = "ESS" Then
                SelectedDB = "ACC"
            ElseIf Lic_Model = "BMP" Or Lic_Model = "BMS" Or Lic_Model = "SMP" Or Lic_Model = "RALBETO" Or Lic_Model = "EMP" Or Lic_Model = "EMS" Then
                SelectedDB = "ACC"
            Else
                Exit Sub
            End If

            ' Both sides are ranked as 2, 3 or 5, with 1 when nothing matches. DomainModVal comes
            ' from the license model family, and LicModVal comes from the registry edition.
            ' FirstVal is False when the registry edition outranks the license. For example,
            ' Lic_Model SSP gives 3 and ERP_Edition gives 5, so 5 > 3 and FirstVal is False.
            Dim FirstVal As Boolean = True
            Dim LicModVal As Integer = 1
            Dim DomainModVal As Integer = 1
            If Lic_Model = "BSP" Or Lic_Model = "BSS" Or Lic_Model = "BMP" Or Lic_Model = "BMS" Then
                DomainModVal = 2
            End If
            If DomainEdition = "Basic_Edition" Then
                LicModVal = 2
            End If
            If Lic_Model = "SSP" Or Lic_Model = "SSS" Or Lic_Model = "SMP" Or Lic_Model = "RALBETO" Or Lic_Model = "SCP" Or Lic_Model = "SCS" Then
                DomainModVal = 3
            End If
            If DomainEdition = "Standard_Edition" Then
                LicModVal = 3
            End If
            If Lic_Model = "ESP" Or Lic_Model = "ESS" Or Lic_Model = "EMP" Or Lic_Model = "EMS" Or Lic_Model = "ECP" Or Lic_Model = "ECS" Then
                DomainModVal = 5
            End If
            If DomainEdition = "ERP_Edition" Then
                LicModVal = 5
            End If

            If LicModVal <= DomainModVal Then
                FirstVal = True
            End If
            If LicModVal > DomainModVal Then
                FirstVal = False
            End If

            ' A SQL-family license combined with an Acc_Model registry setting asks the user which
            ' one to follow, whatever the tiers are.
            If SelectedDB = "SQL" And DomainModel = "Acc_Model" Then
                YesNoClick = 0
                frmMsgOkCancel.MsgImg.Image = My.Resources.cry
                frmMsgOkCancel.lblTitle.Text = "Model Conflict !"
                frmMsgOkCancel.lblMsg.Text = "A Valid Security Device has been found but the Dollar model as specified by you conflicts with the security Device. How would you like to continue ?"
                frmMsgOkCancel.cmdOk.Text = "As Per Security Device"
                frmMsgOkCancel.cmdCancel.Text = "As Specified by You"
                ' The choice returns through the shared YesNoClick, which is reset to 0
                ' beforehand. Only a value of 1 picks the device's license, and every other value
                ' keeps the user's settings.
                frmMsgOkCancel.ShowDialog(Me)
                ' Disposing the default-instance form means the next reference to frmMsgOkCancel
                ' creates a fresh instance.
                frmMsgOkCancel.Dispose()
                If YesNoClick = 1 Then
                    LicenceACC_Found()
                Else
                    LicenceSpecifyUs()
                End If

            ElseIf FirstVal = False Then
                ' When the registry edition outranks the license, the user gets the same prompt
                ' regardless of storage type.
                YesNoClick = 0
                frmMsgOkCancel.MsgImg.Image = My.Resources.cry
                frmMsgOkCancel.lblTitle.Text = "Model Conflict !"
                frmMsgOkCancel.lblMsg.Text = "A Valid Security Device has been found but the Dollar model as specified by you conflicts with the security Device. How would you like to continue ?"
                frmMsgOkCancel.cmdOk.Text = "As Per Security Device"
                frmMsgOkCancel.cmdCancel.Text = "As Specified by You"
                frmMsgOkCancel.ShowDialog(Me)
                frmMsgOkCancel.Dispose()
                If YesNoClick = 1 Then
                    LicenceACC_Found()
                Else
                    LicenceSpecifyUs()
                End If
            ElseIf SelectedDB = "SQL" And DomainModel = "SQL_Model" And FirstVal = False Then
                LicenceSpecifyUs()
            ElseIf SelectedDB = "ACC" And DomainModel = "Acc_Model" And FirstVal = False Then
                LicenceSpecifyUs()
            ElseIf SelectedDB = "SQL" And DomainModel = "SQL_Model" And FirstVal = True Then
                ' When storage matches the registry model and the edition does not exceed the
                ' license tier, the device's license applies with no prompt.
                LicenceACC_Found()
            ElseIf SelectedDB = "ACC" And DomainModel = "Acc_Model" And FirstVal = True Then
                LicenceACC_Found()
            ElseIf SelectedDB = "ACC" And DomainModel = "SQL_Model" Then
                ' An ACC license combined with SQL_Model in the registry also prompts. A registry
                ' model other than Acc_Model or SQL_Model with FirstVal True matches no branch, so
                ' neither licence routine runs.
                YesNoClick = 0
                frmMsgOkCancel.MsgImg.Image = My.Resources.cry
                frmMsgOkCancel.lblTitle.Text = "Model Conflict !"
                frmMsgOkCancel.lblMsg.Text = "A Valid Security Device has been found but the Dollar model as specified by you conflicts with the security Device. How would you like to continue ?"
                frmMsgOkCancel.cmdOk.Text = "As Per Security Device"
                frmMsgOkCancel.cmdCancel.Text = "As Specified by You"
                frmMsgOkCancel.ShowDialog(Me)
                frmMsgOkCancel.Dispose()
                If YesNoClick = 1 Then
                    LicenceACC_Found()
                Else
                    LicenceSpecifyUs()
                End If
            End If
        Else
            ' Without a recognized device the user only sees a notice; the caption and Lic_Demo
            ' keep the values set earlier.
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Security File !"
            frmMsgOk.lblMsg.Text = "A Valid Security Device Could Not Be Found. Program Will Start in Demo Mode."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub

End Class
