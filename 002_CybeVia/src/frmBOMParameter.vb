''' <summary>
''' Lets the user set up to five descriptive parameters for one item's bill-of-materials line and
''' hands them back through shared module variables (Bom_SelectedParameter and Bom_Param1 to
''' Bom_Param5). On load it looks up the item and its group and reads the parameter configuration.
''' It then shows a caption and one input for each configured slot: either a predefined-value picker
''' or a free-text box. Save reads the same configuration again, builds a readable summary plus one
''' stored value per slot, and closes the form. In each predefined picker, F3 or Alt+C opens
''' frmParameterPreDefine, which returns its choice through the shared Master_F3 variable.
''' </summary>
Public Class frmBOMParameter
    Private confMisc As MasterStuctures.udtConfigMisc
    Private ConfInv As MasterStuctures.udtConfigInventory
    Private ItmGrp As MasterStuctures.udtMasterItemGrp
    Private Itm As GALRAZO.NewMasterService.udtMasterItem
    Private ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    ''' <summary>
    ''' The caller must set this before the form loads, because the load handler derives ItemCode
    ''' from it and shows it as the heading.
    ''' </summary>
    Public ItemName As String
    Private ItemCode As Long
    ''' <summary>
    ''' This holds the item's parameter group code, or -1 when the group's ParameterConfigType is 0.
    ''' The same value is used to load the configuration, to fill the pickers' lists and to turn
    ''' names into codes on save.
    ''' </summary>
    Private ItemGrpCode As Long

    Private tmpParaSetting(5) As String

    ''' <summary>
    ''' Rebuilds every Bom_ output from the visible inputs and closes the form. The caller reads the
    ''' globals after the dialog returns. For example, with SrNo = 2, slot 1 predefined showing
    ''' "Red" and slot 2 open with "XL", the result is Bom_SelectedParameter = "Red - XL",
    ''' Bom_Param1 = "@#@#@#" followed by Red's code, and Bom_Param2 = "XL".
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' All six outputs are reset first, so slots beyond SrNo come back empty rather than
        ' keeping values from an earlier call.
        Bom_SelectedParameter = ""
        Bom_Param1 = ""
        Bom_Param2 = ""
        Bom_Param3 = ""
        Bom_Param4 = ""
        Bom_Param5 = ""

        ' Item Grp Code Load
        ItemGrpCode = C_MS.MasterCode2ParGrpCode(ItemCode)
        ItmGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)

        ' A group whose ParameterConfigType is 0 uses the configuration stored under -1 instead of
        ' its own. Load applies the same rule, so both handlers read the same slot layout.
        If ItmGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        Else

        End If

        Dim TmpParameter(5) As String

        ' Load Config Info
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' Only indexes 0 to 4 match a branch. If SrNo is 0, nothing is added; if SrNo is above 5,
        ' the extra passes do nothing. A slot whose Predefine flag is neither 0 nor 1 adds nothing
        ' to either output.
        For i = 0 To ConfigParam.SrNo - 1

            If i = 0 Then
                If ConfigParam.Predefine1 = 1 Then
                    Bom_SelectedParameter = Bom_SelectedParameter & txtPara5Predine1.TextBox1.Text
                    ' A predefined slot stores the "@#@#@#" marker followed by the code looked up
                    ' from the chosen name, for parameter number 1 in the current group. An open
                    ' slot stores its typed text as is.
                    Bom_Param1 = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine1.TextBox1.Text, 1, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine1 = 0 Then
                    Bom_SelectedParameter = Bom_SelectedParameter & txtPara5Open1.TextBox1.Text
                    Bom_Param1 = txtPara5Open1.TextBox1.Text
                End If
            End If

            If i = 1 Then
                If ConfigParam.Predefine2 = 1 Then
                    ' From the second slot on, each value is joined to the summary with " - ". The
                    ' first slot adds no separator.
                    Bom_SelectedParameter = Bom_SelectedParameter & " - " & txtPara5Predine2.TextBox1.Text
                    Bom_Param2 = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine2.TextBox1.Text, 2, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine2 = 0 Then
                    Bom_SelectedParameter = Bom_SelectedParameter & " - " & txtPara5Open2.TextBox1.Text
                    Bom_Param2 = txtPara5Open2.TextBox1.Text
                End If
            End If
            If i = 2 Then
                If ConfigParam.Predefine3 = 1 Then
                    Bom_SelectedParameter = Bom_SelectedParameter & " - " & txtPara5Predine3.TextBox1.Text
                    Bom_Param3 = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine3.TextBox1.Text, 3, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine3 = 0 Then
                    Bom_SelectedParameter = Bom_SelectedParameter & " - " & txtPara5Open3.TextBox1.Text
                    Bom_Param3 = txtPara5Open3.TextBox1.Text
                End If
            End If
            If i = 3 Then
                If ConfigParam.Predefine4 = 1 Then
                    Bom_SelectedParameter = Bom_SelectedParameter & " - " & txtPara5Predine4.TextBox1.Text
                    Bom_Param4 = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine4.TextBox1.Text, 4, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine4 = 0 Then
                    Bom_SelectedParameter = Bom_SelectedParameter & " - " & txtPara5Open4.TextBox1.Text
                    Bom_Param4 = txtPara5Open4.TextBox1.Text
                End If
            End If
            If i = 4 Then
                If ConfigParam.Predefine5 = 1 Then
                    Bom_SelectedParameter = Bom_SelectedParameter & " - " & txtPara5Predine5.TextBox1.Text
                    Bom_Param5 = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine5.TextBox1.Text, 5, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine5 = 0 Then
                    Bom_SelectedParameter = Bom_SelectedParameter & " - " & txtPara5Open5.TextBox1.Text
                    Bom_Param5 = txtPara5Open5.TextBox1.Text
                End If
            End If


        Next

        ' Closing the form is the only signal that the outputs are ready. No value is returned to
        ' the caller.
        Me.Close()



    End Sub

    ''' <summary>
    ''' Escape closes the form without saving. Alt+S and F2 run the same save as the button, but
    ''' only while the Save button is enabled.
    ''' </summary>
    Private Sub frmBOMParameter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then
                Exit Sub
            Else
                Call cmdSave_Click(sender, e)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clicking this label closes the form without saving, just like Escape.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every slot control is hidden first. Only the slots within the configured count are then
    ''' shown, each with its caption and one input chosen by its Predefine flag. Existing Bom_Param
    ''' values are loaded into the inputs, so reopening the form shows the last saved selection.
    ''' </summary>
    Private Sub frmBOMParameter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The item code is looked up from ItemName with the arguments 6 and 0. Its parameter group
        ' is then looked up from that code.
        Me.ItemCode = C_MS.MasterName2Code(Me.ItemName, 6, 0)

        Label1.Text = Me.ItemName

        lblPar5App1.Visible = False
        lblPar5App2.Visible = False
        lblPar5App3.Visible = False
        lblPar5App4.Visible = False
        lblPar5App5.Visible = False
        txtPara5Predine1.Visible = False
        txtPara5Predine2.Visible = False
        txtPara5Predine3.Visible = False
        txtPara5Predine4.Visible = False
        txtPara5Predine5.Visible = False
        txtPara5Open1.Visible = False
        txtPara5Open2.Visible = False
        txtPara5Open3.Visible = False
        txtPara5Open4.Visible = False
        txtPara5Open5.Visible = False

        Itm = C_NMS.LoadItemMaster(Me.ItemCode, "", False, 0, 9, DateTime.MinValue, 0)


        ' Item Grp Code Load
        ItemGrpCode = C_MS.MasterCode2ParGrpCode(ItemCode)
        ItmGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)

        If ItmGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        Else

        End If

        ' Load Config Info
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' Each predefined picker is tied to the resolved group code, or to -1, so its list offers
        ' values for that group's parameters.
        txtPara5Predine1.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine2.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine3.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine4.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine5.ListParameterGrpCode_CodeAllocate = ItemGrpCode

        For i = 0 To ConfigParam.SrNo - 1

            If i = 0 Then
                lblPar5App1.Visible = True
                lblPar5App1.Text = ConfigParam.ParaCaption1

                If ConfigParam.Predefine1 = 1 Then
                    txtPara5Predine1.Visible = True
                    ' A predefined slot shows the name looked up from the stored Bom_Param value.
                    ' An open slot shows the stored text and limits its length to that slot's
                    ' ParaMaxChr setting.
                    txtPara5Predine1.TextBox1.Text = C_MS.MasterParameterCode2Name(Bom_Param1)
                End If

                If ConfigParam.Predefine1 = 0 Then
                    txtPara5Open1.Visible = True
                    txtPara5Open1.TextBox1.Text = Bom_Param1
                    txtPara5Open1.TextMaxLength = ConfigParam.ParaMaxChr1
                End If

            End If
            If i = 1 Then
                lblPar5App2.Visible = True
                lblPar5App2.Text = ConfigParam.ParaCaption2
                If ConfigParam.Predefine2 = 1 Then
                    txtPara5Predine2.Visible = True
                    txtPara5Predine2.TextBox1.Text = C_MS.MasterParameterCode2Name(Bom_Param2)
                End If

                If ConfigParam.Predefine2 = 0 Then
                    txtPara5Open2.Visible = True
                    txtPara5Open2.TextBox1.Text = Bom_Param2
                    txtPara5Open2.TextMaxLength = ConfigParam.ParaMaxChr2
                End If
            End If
            If i = 2 Then
                lblPar5App3.Visible = True
                lblPar5App3.Text = ConfigParam.ParaCaption3

                If ConfigParam.Predefine3 = 1 Then
                    txtPara5Predine3.Visible = True
                    txtPara5Predine3.TextBox1.Text = C_MS.MasterParameterCode2Name(Bom_Param3)
                End If

                If ConfigParam.Predefine3 = 0 Then
                    txtPara5Open3.Visible = True
                    txtPara5Open3.TextBox1.Text = Bom_Param3
                    txtPara5Open3.TextMaxLength = ConfigParam.ParaMaxChr3
                End If
            End If
            If i = 3 Then
                lblPar5App4.Visible = True
                lblPar5App4.Text = ConfigParam.ParaCaption4

                If ConfigParam.Predefine4 = 1 Then
                    txtPara5Predine4.Visible = True
                    txtPara5Predine4.TextBox1.Text = C_MS.MasterParameterCode2Name(Bom_Param4)
                End If

                If ConfigParam.Predefine4 = 0 Then
                    txtPara5Open4.Visible = True
                    txtPara5Open4.TextBox1.Text = Bom_Param4
                    txtPara5Open4.TextMaxLength = ConfigParam.ParaMaxChr4
                End If
            End If
            If i = 4 Then
                lblPar5App5.Visible = True
                lblPar5App5.Text = ConfigParam.ParaCaption5

                If ConfigParam.Predefine5 = 1 Then
                    txtPara5Predine5.Visible = True
                    txtPara5Predine5.TextBox1.Text = C_MS.MasterParameterCode2Name(Bom_Param5)

                End If
                If ConfigParam.Predefine5 = 0 Then
                    txtPara5Open5.Visible = True
                    txtPara5Open5.TextBox1.Text = Bom_Param5
                    txtPara5Open5.TextMaxLength = ConfigParam.ParaMaxChr5
                End If
            End If



        Next
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub txtPara5Predine1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Predine1.Load

    End Sub

    ''' <summary>
    ''' F3 or Alt+C opens the lookup dialog for slot 1. Reloading the configuration gives the
    ''' current maximum width for this slot. The dialog is also told the group code and the slot
    ''' number.
    ''' </summary>
    Private Sub txtPara5Predine1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine1.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 1
            ' The dialog is modal, so Master_F3 is only read after it closes. It is disposed right
            ' after; the default form instance is created again the next time it is used.
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            ' An empty Master_F3 means nothing was chosen, so the picker keeps its current value.
            If Master_F3 = "" Then Exit Sub

            ' The chosen name becomes the picker's only list entry, and it is selected. This keeps
            ' the list and the text box in step for the name-to-code lookup on save.
            txtPara5Predine1.ListBox1.Items.Clear()
            txtPara5Predine1.ListBox1.Items.Add(Master_F3)
            txtPara5Predine1.ListBox1.SelectedIndex = 0
            txtPara5Predine1.TextBox1.Text = Master_F3
            ' Both shared lookup results are cleared, so a later lookup from this form or another
            ' one does not pick up this choice.
            Master_F3 = ""
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Does the same as the slot 1 handler for slot 2: it uses ParaMaxChr2 and slot number 2.
    ''' </summary>
    Private Sub txtPara5Predine2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine2.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 2
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            If Master_F3 = "" Then Exit Sub

            txtPara5Predine2.ListBox1.Items.Clear()
            txtPara5Predine2.ListBox1.Items.Add(Master_F3)
            txtPara5Predine2.ListBox1.SelectedIndex = 0
            txtPara5Predine2.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Does the same as the slot 1 handler for slot 3: it uses ParaMaxChr3 and slot number 3.
    ''' </summary>
    Private Sub txtPara5Predine31_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine3.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 3
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            If Master_F3 = "" Then Exit Sub

            txtPara5Predine3.ListBox1.Items.Clear()
            txtPara5Predine3.ListBox1.Items.Add(Master_F3)
            txtPara5Predine3.ListBox1.SelectedIndex = 0
            txtPara5Predine3.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Does the same as the slot 1 handler for slot 4: it uses ParaMaxChr4 and slot number 4.
    ''' </summary>
    Private Sub txtPara5Predine4_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine4.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 4
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            If Master_F3 = "" Then Exit Sub

            txtPara5Predine4.ListBox1.Items.Clear()
            txtPara5Predine4.ListBox1.Items.Add(Master_F3)
            txtPara5Predine4.ListBox1.SelectedIndex = 0
            txtPara5Predine4.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Does the same as the slot 1 handler for slot 5: it uses ParaMaxChr5 and slot number 5.
    ''' </summary>
    Private Sub txtPara5Predine5_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine5.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            If Master_F3 = "" Then Exit Sub

            txtPara5Predine5.ListBox1.Items.Clear()
            txtPara5Predine5.ListBox1.Items.Add(Master_F3)
            txtPara5Predine5.ListBox1.SelectedIndex = 0
            txtPara5Predine5.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
    End Sub

End Class
