''' <summary>
''' Lets the user edit up to five pending parameter values for one item, named by the public
''' ItemName, which the caller sets before the form loads. Load resolves the item to its parameter
''' group and reads that group's parameter configuration. For each configured slot it shows a
''' caption and either a predefined-list input or a free-text input, prefilled from the shared
''' Bom_Param1 to Bom_Param5 variables. Pressing F3 on a predefined input opens a picker, whose
''' choice comes back through the shared Master_F3. Save repeats the group lookup and writes each
''' configured slot back to its Bom_Param variable before closing, while Escape or Label4 closes
''' without writing anything.
''' </summary>
Public Class FrmOpenPendingParameter
    Dim confMisc As MasterStuctures.udtConfigMisc
    Dim ConfInv As MasterStuctures.udtConfigInventory
    Dim ItmGrp As MasterStuctures.udtMasterItemGrp
    Dim Itm As GALRAZO.NewMasterService.udtMasterItem
    Public ItemName As String
    ''' <summary>
    ''' Set once in Load from ItemName and reused by the save handler, so saving depends on Load
    ''' having run first.
    ''' </summary>
    Dim ItemCode As Long
    ''' <summary>
    ''' Holds the item's parameter group, or -1 when that group's ParameterConfigType is 0; the same
    ''' value is passed to the predefined inputs, the picker and the name-to-code conversion.
    ''' </summary>
    Dim ItemGrpCode As Long
    Dim tmpParaSetting(5) As String
    ''' <summary>
    ''' Per-group slot layout: SrNo is the number of active slots, and each slot has its own
    ''' caption, Predefine flag and maximum character width.
    ''' </summary>
    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting


    ''' <summary>
    ''' Escape closes without saving, and Alt+S or F2 runs the same path as the Save button.
    ''' </summary>
    Private Sub FrmOpenPendingParameter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Another way to close without saving; the Bom_Param variables keep whatever they held before
    ''' the form opened.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Repeats the group resolution from Load so that predefined names are converted back to
        ' codes against the same group whose lists the user picked from.
        ItemGrpCode = C_MS.MasterCode2ParGrpCode(ItemCode)
        ItmGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        If ItmGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        Else

        End If
        Dim ParaSetting(5) As String
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' Only the first SrNo slots are written, and slots past SrNo keep their earlier values.
        ' For example, with SrNo = 3, Predefine1 = Yes, Predefine2 = No and Predefine3 = Yes,
        ' Bom_Param1 and Bom_Param3 get encoded codes, Bom_Param2 gets raw text, and Bom_Param4
        ' and Bom_Param5 are untouched. A slot whose flag is neither Yes nor No is also left
        ' untouched.
        For i As Integer = 0 To ConfigParam.SrNo - 1
            If i = 0 Then
                If ConfigParam.Predefine1 = CybeVia.PredefineStatus.Yes Then
                    ' A predefined value is stored as the "@#@#@#" marker followed by the code
                    ' looked up from the displayed name, slot number and group. The marker
                    ' distinguishes it from free text.
                    Bom_Param1 = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine1.TextBox1.Text, 1, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine1 = CybeVia.PredefineStatus.No Then
                    ' A free-text value is stored exactly as typed, with no marker.
                    Bom_Param1 = txtPara5Open1.TextBox1.Text
                End If
            End If
            If i = 1 Then
                If ConfigParam.Predefine2 = CybeVia.PredefineStatus.Yes Then
                    Bom_Param2 = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine2.TextBox1.Text, 2, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine2 = CybeVia.PredefineStatus.No Then
                    Bom_Param2 = txtPara5Open2.TextBox1.Text
                End If
            End If
            If i = 2 Then
                If ConfigParam.Predefine3 = CybeVia.PredefineStatus.Yes Then
                    Bom_Param3 = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine3.TextBox1.Text, 3, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine3 = CybeVia.PredefineStatus.No Then
                    Bom_Param3 = txtPara5Open3.TextBox1.Text
                End If
            End If
            If i = 3 Then
                If ConfigParam.Predefine4 = CybeVia.PredefineStatus.Yes Then
                    Bom_Param4 = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine4.TextBox1.Text, 4, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine4 = CybeVia.PredefineStatus.No Then
                    Bom_Param4 = txtPara5Open4.TextBox1.Text
                End If
            End If
            If i = 4 Then
                If ConfigParam.Predefine5 = CybeVia.PredefineStatus.Yes Then
                    Bom_Param5 = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine5.TextBox1.Text, 5, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine5 = CybeVia.PredefineStatus.No Then
                    Bom_Param5 = txtPara5Open5.TextBox1.Text
                End If
            End If
        Next i
        ' Closing here is the only exit that commits edits; the caller reads the results from the
        ' Bom_Param variables.
        Me.Close()
    End Sub

    Private Sub FrmOpenPendingParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Resolves the item code from the caption text, so ItemName must be assigned before the
        ' form is shown.
        Me.ItemCode = C_MS.MasterName2Code(ItemName, 6, 0)
        Label1.Text = ItemName
        ' Every slot control starts hidden, and the loop below reveals only the configured ones,
        ' so unused slots stay invisible.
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
        Itm = C_NMS.LoadItemMaster((ItemCode), "", False, 0, 9, Date.MinValue, 0)

        ItemGrpCode = C_MS.MasterCode2ParGrpCode(ItemCode)
        ItmGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        ' A ParameterConfigType of 0 makes both the configuration and the predefined lists load
        ' for group -1 instead of the item's own group.
        If ItmGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        Else

        End If
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' The predefined inputs are bound to the same resolved group code, so their lists match
        ' the configuration just loaded.
        txtPara5Predine1.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine2.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine3.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine4.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine5.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        If ItmGrp.ParameterConfigType = 1 Then

        End If

        ' Each slot shows its caption and exactly one input chosen by its Predefine flag. With
        ' SrNo = 0 nothing is shown, and values above 5 add no further slots because only i from 0
        ' to 4 is matched.
        For i As Integer = 0 To ConfigParam.SrNo - 1
            If i = 0 Then
                lblPar5App1.Visible = True
                lblPar5App1.Text = ConfigParam.ParaCaption1
                If ConfigParam.Predefine1 = CybeVia.PredefineStatus.Yes Then
                    txtPara5Predine1.Visible = True
                    ' Predefined slots hold a stored code in Bom_Param1, which is turned back into
                    ' a display name for the list input.
                    txtPara5Predine1.TextBox1.Text = C_MS.MasterParameterCode2Name(Bom_Param1)
                End If
                If ConfigParam.Predefine1 = CybeVia.PredefineStatus.No Then
                    txtPara5Open1.Visible = True
                    ' Open slots display the stored text unchanged, mirroring how save writes it.
                    txtPara5Open1.TextBox1.Text = Bom_Param1
                End If
            End If
            If i = 1 Then
                lblPar5App2.Visible = True
                lblPar5App2.Text = ConfigParam.ParaCaption2
                If ConfigParam.Predefine2 = CybeVia.PredefineStatus.Yes Then
                    txtPara5Predine2.Visible = True
                    txtPara5Predine2.TextBox1.Text = C_MS.MasterParameterCode2Name(Bom_Param2)
                End If
                If ConfigParam.Predefine2 = CybeVia.PredefineStatus.No Then
                    txtPara5Open2.Visible = True
                    txtPara5Open2.TextBox1.Text = Bom_Param2
                End If
            End If
            If i = 2 Then
                lblPar5App3.Visible = True
                lblPar5App3.Text = ConfigParam.ParaCaption3
                If ConfigParam.Predefine3 = CybeVia.PredefineStatus.Yes Then
                    txtPara5Predine3.Visible = True
                    txtPara5Predine3.TextBox1.Text = C_MS.MasterParameterCode2Name(Bom_Param3)
                End If
                If ConfigParam.Predefine3 = CybeVia.PredefineStatus.No Then
                    txtPara5Open3.Visible = True
                    txtPara5Open3.TextBox1.Text = Bom_Param3
                End If
            End If
            If i = 3 Then
                lblPar5App4.Visible = True
                lblPar5App4.Text = ConfigParam.ParaCaption4
                If ConfigParam.Predefine4 = CybeVia.PredefineStatus.Yes Then
                    txtPara5Predine4.Visible = True
                    txtPara5Predine4.TextBox1.Text = C_MS.MasterParameterCode2Name(Bom_Param4)
                End If
                If ConfigParam.Predefine4 = CybeVia.PredefineStatus.No Then
                    txtPara5Open4.Visible = True
                    txtPara5Open4.TextBox1.Text = Bom_Param4
                End If
            End If
            If i = 4 Then
                lblPar5App5.Visible = True
                lblPar5App5.Text = ConfigParam.ParaCaption5
                If ConfigParam.Predefine5 = CybeVia.PredefineStatus.Yes Then
                    txtPara5Predine5.Visible = True
                    txtPara5Predine5.TextBox1.Text = C_MS.MasterParameterCode2Name(Bom_Param5)
                End If
                If ConfigParam.Predefine5 = CybeVia.PredefineStatus.No Then
                    txtPara5Open5.Visible = True
                    txtPara5Open5.TextBox1.Text = Bom_Param5
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' F3 opens the predefined-value picker, limited to this slot's maximum width and to the item's
    ''' group. The picker is modal and is disposed right after it returns, and its result comes back
    ''' through the shared Master_F3.
    ''' </summary>
    Private Sub txtPara5Predine1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine1.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' An empty Master_F3 means nothing was chosen, so the input keeps its current value.
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is replaced with the single chosen entry and that entry is selected, so the
            ' input shows exactly the picked value.
            txtPara5Predine1.ListBox1.Items.Clear()
            txtPara5Predine1.ListBox1.Items.Add(Master_F3)
            txtPara5Predine1.ListBox1.SelectedIndex = 0
            txtPara5Predine1.TextBox1.Text = Master_F3
            ' Both shared picker results are cleared so that a later F3 on any slot does not reuse
            ' this choice.
            Master_F3 = ""
            Master_AltM = ""

        End If
    End Sub

    ''' <summary>
    ''' Same picker flow as slot 1, using slot 2's maximum width.
    ''' </summary>
    Private Sub txtPara5Predine2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine2.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtPara5Predine2.ListBox1.Items.Clear()
            txtPara5Predine2.ListBox1.Items.Add(Master_F3)
            txtPara5Predine2.ListBox1.SelectedIndex = 0
            txtPara5Predine2.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same picker flow as slot 1, using slot 3's maximum width and attached to txtPara5Predine3.
    ''' </summary>
    Private Sub txtPara5Predine31_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine3.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtPara5Predine3.ListBox1.Items.Clear()
            txtPara5Predine3.ListBox1.Items.Add(Master_F3)
            txtPara5Predine3.ListBox1.SelectedIndex = 0
            txtPara5Predine3.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same picker flow as slot 1, using slot 4's maximum width.
    ''' </summary>
    Private Sub txtPara5Predine4_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine4.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtPara5Predine4.ListBox1.Items.Clear()
            txtPara5Predine4.ListBox1.Items.Add(Master_F3)
            txtPara5Predine4.ListBox1.SelectedIndex = 0
            txtPara5Predine4.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same picker flow as slot 1, using slot 5's maximum width.
    ''' </summary>
    Private Sub txtPara5Predine5_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine5.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtPara5Predine5.ListBox1.Items.Clear()
            txtPara5Predine5.ListBox1.Items.Add(Master_F3)
            txtPara5Predine5.ListBox1.SelectedIndex = 0
            txtPara5Predine5.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
    End Sub
End Class
