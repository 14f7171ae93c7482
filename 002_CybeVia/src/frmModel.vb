' Loads the stored database model, edition and user type from HKCU\CybeVia into radio buttons and
' lets the user change them. A confirmed save writes them back and then recomputes the global
' licence state. Load and the two CheckedChanged handlers tie the Basic edition to the Access
' model, and tie the SQL model to hiding Basic and the user-type choice. On save,
' LicFileInformation runs and Lic_Hardware_Status then decides Lic_Demo. Only when the result is
' not demo does the edition rank of the current Lic_Model get compared with the chosen edition,
' either rewriting Lic_Model or falling back to demo.
Imports Microsoft.Win32

''' <summary>
''' Settings screen for database type, edition and user type. Saving writes the choice to
''' HKCU\CybeVia and then reconciles the licence model and demo flag with it.
''' </summary>
Public Class frmModel


    ''' <summary>
    ''' Escape closes without saving; F2 runs the same path as the Save button, confirmation dialog
    ''' included.
    ''' </summary>
    Private Sub frmModel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()

        End If

        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)

        End If


    End Sub

    Private Sub frmModel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The back screen needs its parent form set before the layout and colours below are
        ' applied to it.
        KpBackScreen1.frm = Me ' set parent form

        KpBackScreen1.ProgBar.Value = 0

        ' Sizes come from CompInfo, so with a ScreenHeight of 1080 the form is 968 tall and starts
        ' 22 down from the top.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0


        KpBackScreen1.lblTitle.Text = "Select Dollar Model"
        'Call call the Color Module Property 
        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen


        Dim MType As String
        Dim Edition As String
        Dim UserType As String

        ' A missing value comes back as Nothing and falls into the Access branch below; KP_Model
        ' receives the raw value, Nothing included.
        MType = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing)
        KP_Model = MType
        Dim rkey As RegistryKey = Registry.CurrentUser.CreateSubKey("CybeVia")
        ' Checking RadMsSQL at this point raises RadMsSQL_CheckedChanged, which checks
        ' RadEntrprise and hides Basic. The stored edition is read only after this, so a saved
        ' edition replaces that forced Enterprise choice.
        If MType = Nothing Or MType = "Acc_Model" Then
            RadAccess.Checked = True
            RadMsSQL.Checked = False

        Else
            RadMsSQL.Checked = True
            RadAccess.Checked = False
        End If


        ' An edition value that matches none of these strings leaves the edition buttons as the
        ' designer set them.
        Edition = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "Edition", Nothing)
        If Edition = "Standard_Edition" Then
            RadStandard.Checked = True
        End If
        If Edition = "Basic_Edition" Then
            RadBasic.Checked = True
        End If
        If Edition = "ERP_Edition" Then
            RadEntrprise.Checked = True
        End If

        UserType = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "UserType", Nothing)

        ' A missing UserType defaults to Single. Any value other than Single or Multi leaves
        ' Lic_UserType and both buttons untouched.
        If UserType = Nothing Or UserType = "Single" Then
            Lic_UserType = "Single"
            RadSingleUser.Checked = True
        ElseIf UserType = "Multi" Then
            Lic_UserType = "Multi"
            RadMultiUser.Checked = True
        End If

        If Edition = "Premium_Edition" Then
            RadPrem.Checked = True

        End If


        ' The NANO edition is limited to the Access model, so the SQL choice is hidden and
        ' cleared.
        If CurrentEdition = NANO_Edition Then
            RadMsSQL.Visible = False
            RadAccess.Checked = True
            RadMsSQL.Checked = False
        Else
            RadMsSQL.Visible = True

        End If

        ' Applies the same rule as RadBasic_CheckedChanged to the loaded state, because a Basic
        ' edition always pairs with the Access model.
        If RadBasic.Checked Then
            RadMsSQL.Visible = False
            RadAccess.Checked = True
            RadMsSQL.Checked = False

        Else
            RadMsSQL.Visible = True
        End If

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i As Integer
        Dim a1 As Integer
        Dim a2 As Integer

        ' YesNoClick is reset first, so the save counts as cancelled unless the dialog changes it.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save

        frmMsgYesNo.lblTitle.Text = "Save !"
        frmMsgYesNo.lblMsg.Text = "Save This Configuration ?"
        frmMsgYesNo.ShowDialog(Me)
        ' Disposing the default instance means the next use of frmMsgYesNo gets a fresh form.
        frmMsgYesNo.Dispose()

        ' A value of 0 or 27 means no confirmation, so the form stays open with Save enabled.
        If YesNoClick = 0 Or YesNoClick = 27 Then
            cmdSave.Enabled = True
        Else

            ' CreateSubKey opens the key for writing, or creates it, under HKCU\CybeVia, the same
            ' key Load reads with GetValue.
            Dim rkey As RegistryKey = Registry.CurrentUser.CreateSubKey("CybeVia")
            If RadAccess.Checked = True Then
                rkey.SetValue("StringModel", "Acc_Model")
            Else
                rkey.SetValue("StringModel", "SQL_Model")
            End If
            ' Edition is written only when Basic, Enterprise or Standard is checked; any other
            ' choice leaves the stored Edition unchanged.
            If RadBasic.Checked = True Then
                rkey.SetValue("Edition", "Basic_Edition")

            End If
            If RadEntrprise.Checked = True Then
                rkey.SetValue("Edition", "ERP_Edition")

            End If
            If RadStandard.Checked = True Then
                rkey.SetValue("Edition", "Standard_Edition")

            End If

            If RadSingleUser.Checked = True Then
                Lic_UserType = "Single"

            End If
            If RadMultiUser.Checked = True Then
                Lic_UserType = "Multi"

            End If
            ' If neither user-type button is checked, the Lic_UserType value from Load is written
            ' back unchanged.
            rkey.SetValue("UserType", Lic_UserType)


            ' Sets Lic_Demo true when the current Lic_Model belongs to one code set but a
            ' different edition is chosen, and false when they match. A code in none of the three
            ' sets leaves Lic_Demo as it was.
            If (Lic_Model = "BSP" Or Lic_Model = "BSS" Or Lic_Model = "BMP" Or Lic_Model = "BMS") And Not RadBasic.Checked Then
                Lic_Demo = True
            End If
            If (Lic_Model = "ESP" Or Lic_Model = "ESS" Or Lic_Model = "EMP" Or Lic_Model = "EMS" Or Lic_Model = "ECP" Or Lic_Model = "ECS") And Not RadEntrprise.Checked Then
                Lic_Demo = True
            End If
            If (Lic_Model = "SSP" Or Lic_Model = "SSS" Or Lic_Model = "SMP" Or Lic_Model = "RALBETO" Or Lic_Model = "SCP" Or Lic_Model = "SCS") And Not RadStandard.Checked Then
                Lic_Demo = True
            End If


            If (Lic_Model = "BSP" Or Lic_Model = "BSS" Or Lic_Model = "BMP" Or Lic_Model = "BMS") And RadBasic.Checked Then
                Lic_Demo = False

            End If
            If (Lic_Model = "ESP" Or Lic_Model = "ESS" Or Lic_Model = "EMP" Or Lic_Model = "EMS" Or Lic_Model = "ECP" Or Lic_Model = "ECS") And RadEntrprise.Checked Then
                Lic_Demo = False

            End If
            If (Lic_Model = "SSP" Or Lic_Model = "SSS" Or Lic_Model = "SMP" Or Lic_Model = "RALBETO" Or Lic_Model = "SCP" Or Lic_Model = "SCS") And RadStandard.Checked Then
                Lic_Demo = False

            End If

            'get File Numbers 
            Dim FileNO As String
            FileNO = ""
            Call LicFileInformation(FileNO)
            ' After LicFileInformation runs, a Lic_Hardware_Status of exactly "True" sets Lic_Demo
            ' false, and any other value sets it true. This replaces whatever the matching above
            ' produced.
            tempHardwareStatus = False
            If Lic_Hardware_Status = "True" Then
                tempHardwareStatus = True
                Lic_Demo = False
            Else
                Lic_Demo = True
            End If

            ' a2 is the rank of the current licence code set (2, 3 or 5) and a1 the rank of the
            ' chosen edition. Only a1 <= a2 keeps the licence. For example, with Lic_Model "SSP",
            ' a2 is 3: choosing Enterprise gives a1 = 5, which fails and means demo, while
            ' choosing Basic gives a1 = 2, which passes and turns Lic_Model into "BSP".
            If Lic_Demo = False Then
                If Lic_Model = "BSP" Or Lic_Model = "BSS" Or Lic_Model = "BMP" Or Lic_Model = "BMS" Then
                    a2 = 2
                End If
                If Lic_Model = "SSP" Or Lic_Model = "SSS" Or Lic_Model = "SMP" Or Lic_Model = "RALBETO" Or Lic_Model = "SCP" Or Lic_Model = "SCS" Then
                    a2 = 3
                End If

                If Lic_Model = "ESP" Or Lic_Model = "ESS" Or Lic_Model = "EMP" Or Lic_Model = "EMS" Or Lic_Model = "ECP" Or Lic_Model = "ECS" Then
                    a2 = 5
                End If
                If RadBasic.Checked = True Then
                    a1 = 2
                End If

                If RadStandard.Checked = True Then
                    a1 = 3
                End If
                If RadEntrprise.Checked = True Then
                    a1 = 5
                End If
                ' Each block rewrites Lic_Model only to another code of its own set, so a
                ' rewritten code never matches a later block. Each block also forces the stored
                ' UserType to the one its set implies.
                If Lic_Model = "BSP" Or Lic_Model = "ESP" Or Lic_Model = "SSP" Then
                    Lic_UserType = "Single"
                    rkey.SetValue("UserType", Lic_UserType)
                    ' The first four code sets require the Access model; with SQL checked the
                    ' licence drops to demo.
                    If RadAccess.Checked = True Then
                        If a1 <= a2 Then
                            If RadBasic.Checked Then
                                Lic_Model = "BSP"
                            End If
                            If RadStandard.Checked Then
                                Lic_Model = "SSP"
                            End If
                            If RadEntrprise.Checked Then
                                Lic_Model = "ESP"
                            End If
                        Else
                            tempHardwareStatus = False
                            Lic_Demo = True

                        End If
                    Else
                        tempHardwareStatus = False
                        Lic_Demo = True
                    End If
                End If

                If Lic_Model = "BSS" Or Lic_Model = "ESS" Or Lic_Model = "SSS" Then
                    Lic_UserType = "Single"
                    rkey.SetValue("UserType", Lic_UserType)
                    If RadAccess.Checked = True Then
                        If a1 <= a2 Then
                            If RadBasic.Checked Then
                                Lic_Model = "BSS"
                            End If
                            If RadStandard.Checked Then
                                Lic_Model = "SSS"
                            End If
                            If RadEntrprise.Checked Then
                                Lic_Model = "ESS"
                            End If
                        Else
                            tempHardwareStatus = False
                            Lic_Demo = True

                        End If
                    Else
                        tempHardwareStatus = False
                        Lic_Demo = True
                    End If
                End If


                If Lic_Model = "BMP" Or Lic_Model = "SMP" Or Lic_Model = "EMP" Then
                    Lic_UserType = "Multi"
                    rkey.SetValue("UserType", Lic_UserType)
                    If RadAccess.Checked = True Then
                        If a1 <= a2 Then
                            If RadBasic.Checked Then
                                Lic_Model = "BMP"
                            End If
                            If RadStandard.Checked Then
                                Lic_Model = "SMP"
                            End If
                            If RadEntrprise.Checked Then
                                Lic_Model = "EMP"
                            End If
                        Else
                            tempHardwareStatus = False
                            Lic_Demo = True
                        End If
                    Else
                        tempHardwareStatus = False
                        Lic_Demo = True
                    End If
                End If


                If Lic_Model = "BMS" Or Lic_Model = "RALBETO" Or Lic_Model = "EMS" Then
                    Lic_UserType = "Multi"
                    rkey.SetValue("UserType", Lic_UserType)
                    If RadAccess.Checked = True Then
                        If a1 <= a2 Then
                            If RadBasic.Checked Then
                                Lic_Model = "BMS"
                            End If
                            If RadStandard.Checked Then
                                Lic_Model = "RALBETO"
                            End If
                            If RadEntrprise.Checked Then
                                Lic_Model = "EMS"
                            End If
                        Else
                            tempHardwareStatus = False
                            Lic_Demo = True
                        End If
                    Else
                        tempHardwareStatus = False
                        Lic_Demo = True
                    End If

                End If


                ' These last two code sets require the SQL model (Access unchecked) and have no
                ' Basic mapping. With Basic checked, a passing rank test leaves Lic_Model
                ' unchanged.
                If Lic_Model = "SCP" Or Lic_Model = "ECP" Then
                    Lic_UserType = "Multi"
                    rkey.SetValue("UserType", Lic_UserType)
                    If RadAccess.Checked = False Then
                        If a1 <= a2 Then
                            If RadStandard.Checked Then
                                Lic_Model = "SCP"
                            End If
                            If RadEntrprise.Checked Then
                                Lic_Model = "ECP"
                            End If
                        Else
                            tempHardwareStatus = False
                            Lic_Demo = True

                        End If
                    Else
                        tempHardwareStatus = False
                        Lic_Demo = True

                    End If
                End If

                If Lic_Model = "SCS" Or Lic_Model = "ECS" Then
                    Lic_UserType = "Multi"
                    rkey.SetValue("UserType", Lic_UserType)
                    If RadAccess.Checked = False Then
                        If a1 <= a2 Then
                            If RadStandard.Checked Then
                                Lic_Model = "SCS"
                            End If
                            If RadEntrprise.Checked Then
                                Lic_Model = "ECS"
                            End If
                        Else
                            tempHardwareStatus = False
                            Lic_Demo = True

                        End If
                    Else
                        tempHardwareStatus = False
                        Lic_Demo = True

                    End If

                End If


            End If


            ' The bar steps through 2, 4, up to 100 in 50 iterations, and DoEvents lets it repaint
            ' at each step.
            KpBackScreen1.ProgBar.Visible = True
            For i = 1 To 50
                KpBackScreen1.ProgBar.Value = i * 2
                Application.DoEvents()
            Next
            KpBackScreen1.ProgBar.Visible = False


            ' The form closes only after a confirmed save; a cancelled save keeps it open.
            Me.Close()
        End If

    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Choosing Basic forces the Access model and hides the SQL option; leaving Basic shows it
    ''' again.
    ''' </summary>
    Private Sub RadBasic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadBasic.CheckedChanged
        If RadBasic.Checked = True Then
            RadMsSQL.Visible = False
            RadAccess.Checked = True
            RadMsSQL.Checked = False
        Else
            RadMsSQL.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' The SQL model hides Basic, forces Enterprise, and hides GroupBox4 along with the user-type
    ''' buttons. Switching back restores their visibility but not the edition that was checked
    ''' before.
    ''' </summary>
    Private Sub RadMsSQL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMsSQL.CheckedChanged
        If RadMsSQL.Checked = True Then
            RadBasic.Visible = False
            RadEntrprise.Checked = True
            GroupBox4.Visible = False
            RadSingleUser.Visible = False
            RadMultiUser.Visible = False
        Else
            RadBasic.Visible = True
            GroupBox4.Visible = True
            RadSingleUser.Visible = True
            RadMultiUser.Visible = True

        End If

    End Sub

    Private Sub GroupBox4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox4.Enter

    End Sub
End Class
