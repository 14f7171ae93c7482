' Decides at start-up whether the program runs licensed or in demo mode, using the licence values
' held in GlobalConstant, and records the outcome. LicenceACC_Found ranks the edition stored
' earlier under HKCU\CybeVia against the edition implied by Lic_Model. It reports the licence
' through the shared frmMsgOk dialog, writes Edition, StringModel and UserType back to that key,
' and builds the window caption. Expiry is then judged from Lic_PendingDays when a network is
' available, or from Lic_RegUpto otherwise, and an expired licence returns to demo mode before the
' info labels are filled. Any runtime error falls to a handler that shows the demo notice.
Imports GALRAZO
Imports System.Management
Imports System.Security.Cryptography
Partial Public Class frmMain


    ''' <summary>
    ''' Reads the licence values in GlobalConstant, shows what was found, stores edition, database
    ''' model and user type under HKCU\CybeVia, and sets the title and info labels. Demo mode is
    ''' the default and is cleared only when a licence with Lic_Count above zero has not expired.
    ''' </summary>
    Private Sub LicenceACC_Found()
        ' Any error from here on, such as a failed registry access, jumps to MyEH. The handler
        ' does not touch Lic_Demo, so the flag keeps whatever value it had when the error
        ' occurred.
        On Error GoTo MyEH
        Dim strEdition As String
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim Valid As Boolean
        ' Removable and Edition are ranks compared below: 1 is the starting value, 2 Basic, 3
        ' Standard and 5 ERP. Removable comes from the edition stored in the registry, and Edition
        ' from the licence model.
        Dim Removable As Integer
        Dim Dollar As Integer
        Dim Edition As Integer
        Dim Q As Object
        ' Demo is the starting state; only the assignment after the caption is built clears it.
        GlobalConstant.Lic_Demo = True
        ' GetValue yields Nothing when the key or the value is absent. strEdition then matches
        ' none of the names below, and Removable stays 1.
        strEdition = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "Edition", Nothing)
        If GlobalConstant.Lic_Count > 0 Then
            Valid = True
            Removable = 1
            Edition = 1
            If GlobalConstant.Lic_Model = "BSP" Or GlobalConstant.Lic_Model = "BSS" Or GlobalConstant.Lic_Model = "BMP" Or GlobalConstant.Lic_Model = "BMS" Then Edition = 2
            If strEdition = "Basic_Edition" Then Removable = 2
            If GlobalConstant.Lic_Model = "SSP" Or GlobalConstant.Lic_Model = "SSS" Or GlobalConstant.Lic_Model = "SMP" Or GlobalConstant.Lic_Model = "RALBETO" Or GlobalConstant.Lic_Model = "SCP" Or GlobalConstant.Lic_Model = "SCS" Then Edition = 3
            If strEdition = "Standard_Edition" Then Removable = 3
            If GlobalConstant.Lic_Model = "ESP" Or GlobalConstant.Lic_Model = "ESS" Or GlobalConstant.Lic_Model = "EMP" Or GlobalConstant.Lic_Model = "EMS" Or GlobalConstant.Lic_Model = "ECP" Or GlobalConstant.Lic_Model = "ECS" Then Edition = 5
            If strEdition = "ERP_Edition" Then Removable = 5

            ' A stored rank above the licence rank makes the pairing invalid. For example, a
            ' stored Standard_Edition (3) with model BSP (2) gives 3 > 2, so Valid is False, while
            ' a stored Basic_Edition (2) with ESP (5) stays valid.
            If Removable <= Edition Then Valid = True
            If Removable > Edition Then Valid = False
            ' frmMsgOk is the default instance, so after Dispose the next use of the form name
            ' creates a fresh form; that is why each message sets the image, title and text again.
            ' If Lic_Model matches none of the codes below, lblMsg is not set and the dialog shows
            ' the new form's own text.
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Security Checked !"
            If GlobalConstant.Lic_Model = "SCP" Or GlobalConstant.Lic_Model = "SCS" Then
                frmMsgOk.lblMsg.Text = "License Found. '(Standard Edition, " & GlobalConstant.Lic_Count & " Counts, SQL Database)'."
            ElseIf GlobalConstant.Lic_Model = "ECP" Or GlobalConstant.Lic_Model = "ECS" Then
                frmMsgOk.lblMsg.Text = "License Found. '(ERP Edition, " & GlobalConstant.Lic_Count & " Counts, SQL Database)'."
            ElseIf GlobalConstant.Lic_Model = "BSP" Or GlobalConstant.Lic_Model = "BSS" Then
                frmMsgOk.lblMsg.Text = "License Found. '(Basic Edition, Single User With Access Database)'."
            ElseIf GlobalConstant.Lic_Model = "SSP" Or GlobalConstant.Lic_Model = "SSS" Then
                frmMsgOk.lblMsg.Text = "License Found. '(Standard Edition, Single User With Access Database)'."
            ElseIf GlobalConstant.Lic_Model = "ESP" Or GlobalConstant.Lic_Model = "ESS" Then
                frmMsgOk.lblMsg.Text = "License Found. '(ERP Edition, Single User With Access Database)'."
            ElseIf GlobalConstant.Lic_Model = "BMP" Or GlobalConstant.Lic_Model = "BMS" Then
                frmMsgOk.lblMsg.Text = "License Found. '(Basic Edition, Multi User With Access Database)'."
            ElseIf GlobalConstant.Lic_Model = "SMP" Or GlobalConstant.Lic_Model = "RALBETO" Then
                frmMsgOk.lblMsg.Text = "License Found. '(Standard Edition, Multi User With Access Database)'."
            ElseIf GlobalConstant.Lic_Model = "EMP" Or GlobalConstant.Lic_Model = "EMS" Then
                frmMsgOk.lblMsg.Text = "License Found. '(ERP Edition, Multi User With Access Database)'."
            End If
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            ' Opens the same HKCU\CybeVia key read above for writing, creating it if absent.
            regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("CybeVia")

            ' When the stored rank does not exceed the licence rank, the stored edition is written
            ' back, or Nano_Edition when nothing recognised was stored. The family blocks near the
            ' end overwrite it with the licence's edition unless the expiry check exits first.
            If Removable <= Edition And Valid = True Then
                If Removable = 1 Then regKey.SetValue("Edition", "Nano_Edition")
                If Removable = 2 Then regKey.SetValue("Edition", "Basic_Edition")
                If Removable = 3 Then regKey.SetValue("Edition", "Standard_Edition")
                If Removable = 4 Then regKey.SetValue("Edition", "Premium_Edition")
                If Removable = 5 Then regKey.SetValue("Edition", "ERP_Edition")
            End If

            ' Q numbers the database and user layout so the caption code can rebuild the model
            ' name together with Edition. Values 1 and 2 are SQL, 3 and 4 single-user Access, and
            ' 5 and 6 multi-user Access; codes ending in P get the odd number, codes ending in S
            ' the even one, and RALBETO takes 6.
            If GlobalConstant.Lic_Model = "SCP" Or GlobalConstant.Lic_Model = "ECP" Then
                regKey.SetValue("StringModel", "SQL_Model")
                Q = 1
            ElseIf GlobalConstant.Lic_Model = "SCS" Or GlobalConstant.Lic_Model = "ECS" Then
                regKey.SetValue("StringModel", "SQL_Model")
                Q = 2
            ElseIf GlobalConstant.Lic_Model = "BSP" Or GlobalConstant.Lic_Model = "SSP" Or GlobalConstant.Lic_Model = "ESP" Then
                regKey.SetValue("StringModel", "Acc_Model")
                Q = 3
            ElseIf GlobalConstant.Lic_Model = "BSS" Or GlobalConstant.Lic_Model = "SSS" Or GlobalConstant.Lic_Model = "ESS" Then
                regKey.SetValue("StringModel", "Acc_Model")
                Q = 4
            ElseIf GlobalConstant.Lic_Model = "BMP" Or GlobalConstant.Lic_Model = "SMP" Or GlobalConstant.Lic_Model = "EMP" Then
                regKey.SetValue("StringModel", "Acc_Model")
                Q = 5
            ElseIf GlobalConstant.Lic_Model = "BMS" Or GlobalConstant.Lic_Model = "RALBETO" Or GlobalConstant.Lic_Model = "EMS" Then
                regKey.SetValue("StringModel", "Acc_Model")
                Q = 6
            End If

            ' A stored edition ranked above the licence is replaced with the licence's own family,
            ' and the caption is taken from Lic_Model directly. For example, a stored
            ' Standard_Edition with model BSP becomes Basic_Edition.
            If Valid = False Then

                If GlobalConstant.Lic_Model = "BSP" Or GlobalConstant.Lic_Model = "BSS" Or GlobalConstant.Lic_Model = "BMP" Or GlobalConstant.Lic_Model = "BMS" Then regKey.SetValue("Edition", "Basic_Edition")

                If GlobalConstant.Lic_Model = "SSP" Or GlobalConstant.Lic_Model = "SSS" Or GlobalConstant.Lic_Model = "SMP" Or GlobalConstant.Lic_Model = "RALBETO" Or GlobalConstant.Lic_Model = "SCP" Or GlobalConstant.Lic_Model = "SCS" Then regKey.SetValue("Edition", "Standard_Edition")

                If GlobalConstant.Lic_Model = "ESP" Or GlobalConstant.Lic_Model = "ESS" Or GlobalConstant.Lic_Model = "EMP" Or GlobalConstant.Lic_Model = "EMS" Or GlobalConstant.Lic_Model = "ECP" Or GlobalConstant.Lic_Model = "ECS" Then regKey.SetValue("Edition", "ERP_Edition")
                Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & GlobalConstant.Lic_Model & " (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
            End If

            ' For a valid pairing the caption is rebuilt from Edition and Q; for example, Edition
            ' 3 with Q 6 gives RALBETO. For every code listed, the result names the same model
            ' that Lic_Model holds. Basic models never yield Q 1 or 2, so only 3 to 6 are tested
            ' here.
            If Edition = 2 And Valid = True Then
                If Q = 3 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : BSP (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
                If Q = 4 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : BSS (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
                If Q = 5 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : BMP (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
                If Q = 6 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : BMS (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
            End If

            If Edition = 3 And Valid = True Then
                If Q = 1 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : SCP (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
                If Q = 2 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : SCS (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
                If Q = 3 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : SSP (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
                If Q = 4 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : SSS (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
                If Q = 5 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : SMP (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
                If Q = 6 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : RALBETO (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
            End If

            If Edition = 5 And Valid = True Then
                If Q = 1 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : ECP (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
                If Q = 2 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : ECS (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
                If Q = 3 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : ESP (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
                If Q = 4 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : ESS (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
                If Q = 5 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : EMP (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
                If Q = 6 Then Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : EMS (S.No. " & GlobalConstant.Lic_Serial_No & ")  " & ExeDate
            End If

            ' Cleared here, and set back only when the expiry check finds the licence past its end
            ' date.
            GlobalConstant.Lic_Demo = False
            ' With a network, the remaining days come from Lic_PendingDays; without one, they are
            ' counted locally from now to Lic_RegUpto. Both branches use the same thresholds:
            ' below 0 is expired, 0 to 29 gives a warning, and 30 or more passes silently.
            If My.Computer.Network.IsAvailable Then
                Dim PendingDays As Double = GlobalConstant.Lic_PendingDays
                If PendingDays < 0 Then
                    GlobalConstant.Lic_Demo = True
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "Lisence !"
                    frmMsgOk.lblMsg.Text = "Your " & GlobalConstant.Lic_Model & " subscription is Expire."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & GlobalConstant.Lic_Model & " (Demo Mode)  " & ExeDate
                    ' Leaving here skips the UserType writes, the final Edition rewrite and the
                    ' info labels, so these keep their earlier values.
                    Exit Sub
                Else
                    If PendingDays < 30 Then
                        frmMsgOk.MsgImg.Image = My.Resources.cry
                        frmMsgOk.lblTitle.Text = "Lisence !"
                        frmMsgOk.lblMsg.Text = "Your " & GlobalConstant.Lic_Model & " subscription is Expire in " & PendingDays & " Days ."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    End If
                End If
                ' Restores the arrow cursor, only on the network branch.
                Cursor.Current = Cursors.Arrow
            Else
                ' For example, a Lic_RegUpto ten days ahead gives 10 and a warning reading "Expire
                ' in 10 Days", while yesterday gives -1 and demo mode.
                Dim aa As Double = DateDiff(DateInterval.Day, Now(), GlobalConstant.Lic_RegUpto)
                If aa < 0 Then
                    GlobalConstant.Lic_Demo = True
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "Lisence !"
                    frmMsgOk.lblMsg.Text = "Your " & GlobalConstant.Lic_Model & " subscription is Expire."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & GlobalConstant.Lic_Model & " (Demo Mode)  " & ExeDate
                    Exit Sub
                Else
                    If aa < 30 Then
                        frmMsgOk.MsgImg.Image = My.Resources.cry
                        frmMsgOk.lblTitle.Text = "Lisence !"
                        frmMsgOk.lblMsg.Text = "Your " & GlobalConstant.Lic_Model & " subscription is Expire in " & aa & " Days ."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    End If
                End If
            End If

            ' These three groups cover all sixteen model codes. Access models are split by single
            ' or multi user, and SQL models are always recorded as Multi. StringModel is written
            ' again with the same value chosen earlier.
            If GlobalConstant.Lic_Model = "BSP" Or GlobalConstant.Lic_Model = "BSS" Or GlobalConstant.Lic_Model = "SSP" Or GlobalConstant.Lic_Model = "SSS" Or GlobalConstant.Lic_Model = "ESP" Or GlobalConstant.Lic_Model = "ESS" Then
                regKey.SetValue("StringModel", "Acc_Model")
                regKey.SetValue("UserType", "Single")
            End If

            If GlobalConstant.Lic_Model = "BMP" Or GlobalConstant.Lic_Model = "BMS" Or GlobalConstant.Lic_Model = "SMP" Or GlobalConstant.Lic_Model = "RALBETO" Or GlobalConstant.Lic_Model = "EMP" Or GlobalConstant.Lic_Model = "EMS" Then
                regKey.SetValue("StringModel", "Acc_Model")
                regKey.SetValue("UserType", "Multi")
            End If

            If GlobalConstant.Lic_Model = "SCP" Or GlobalConstant.Lic_Model = "SCS" Or GlobalConstant.Lic_Model = "ECP" Or GlobalConstant.Lic_Model = "ECS" Then
                regKey.SetValue("StringModel", "SQL_Model")
                regKey.SetValue("UserType", "Multi")
            End If

            ' Edition is rewritten from the model family whatever Valid was, so after a current
            ' licence the stored edition always matches the model. This is the value the next
            ' start reads as strEdition.
            If GlobalConstant.Lic_Model = "BSP" Or GlobalConstant.Lic_Model = "BSS" Or GlobalConstant.Lic_Model = "BMP" Or GlobalConstant.Lic_Model = "BMS" Then regKey.SetValue("Edition", "Basic_Edition")

            If GlobalConstant.Lic_Model = "ESP" Or GlobalConstant.Lic_Model = "ESS" Or GlobalConstant.Lic_Model = "EMP" Or GlobalConstant.Lic_Model = "EMS" Then regKey.SetValue("Edition", "ERP_Edition")

            If GlobalConstant.Lic_Model = "ECP" Or GlobalConstant.Lic_Model = "ECS" Then regKey.SetValue("Edition", "ERP_Edition")

            If GlobalConstant.Lic_Model = "SSP" Or GlobalConstant.Lic_Model = "SSS" Or GlobalConstant.Lic_Model = "SMP" Or GlobalConstant.Lic_Model = "RALBETO" Then regKey.SetValue("Edition", "Standard_Edition")

            If GlobalConstant.Lic_Model = "SCP" Or GlobalConstant.Lic_Model = "SCS" Then regKey.SetValue("Edition", "Standard_Edition")
            ' The info labels are filled only for a licence that has not expired.
            lblInstallBy.Text = "Contact Person : " & GlobalConstant.Lic_ContactPerson
            lblContactPerson.Text = "Installed By : " & GlobalConstant.Lic_InstallBy & " ; Mob : " & GlobalConstant.Lic_ContactMobile
            lblRegisterTo.Text = "Register to : " & GlobalConstant.Lic_Organsation
            lblModelValidupto.Text = "Model : " & GlobalConstant.Lic_Model & "; Subscription Valid upto : " & GlobalConstant.Lic_RegUpto
        Else
            ' A Lic_Count of zero or below means no licence was found, and the caption shows the
            ' model with "(Demo Mode)".
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Could Not Check Security !"
            frmMsgOk.lblMsg.Text = "A valid security device could not been found. Program will start in 'Demo Mode'."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & GlobalConstant.Lic_Model & " (Demo Mode)  " & ExeDate
            GlobalConstant.Lic_Demo = True
        End If
        Exit Sub
' Reached from any runtime error. The caption uses the fixed text "EM" rather than Lic_Model, and
' it is set before the dialog opens, so the title has already changed behind it.
MyEH:   frmMsgOk.MsgImg.Image = My.Resources.cry
        frmMsgOk.lblTitle.Text = "Could Not Check Security !"
        frmMsgOk.lblMsg.Text = "A valid security device could not been found. Program will start in 'Demo Mode'."
        Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : EM  (Demo Mode)  " & ExeDate
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
    End Sub

End Class
