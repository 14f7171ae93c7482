' Builds and lays out a quality-check entry grid with a hidden code column, up to five
' configurable parameter columns, received quantities in main, alternate and sub units, and
' accepted, short and rejected quantities, and handles the two ways of closing the form. The Load
' handler creates the columns and applies the QC-type and unit settings. It then loads the
' parameter configuration for the item group and calls GridColumnSetting, which applies the stored
' layout and sizes the grid and the form, before Modify_vch runs. The form-level fields
' ItemGrpCode, ConfigParam, ConfigNoOfParaDefine and tmpParaSetting carry state between these
' steps, and CompInfo.YesNoClick is the flag shared with the confirmation dialog.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports GALRAZO

Partial Public Class frmVchQC_Parameter
    Inherits System.Windows.Forms.Form

    Private Sub frmVchQC_Parameter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tmpItemGrpMaster As New MasterStuctures.udtMasterItemGrp

        ' Every GrdTag_ index used below must be less than tmpGrdIndex, or Columns(...) throws
        ' ArgumentOutOfRangeException.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex

        KpGridW1.Grid.Columns(GrdTag_BCN).Name = "BCN"
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"

        KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = "Main Unit"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Recd. Qty. (MU)"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Recd. Qty. (AU)"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Recd. Qty. (SU)"

        KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = "Main Unit"
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Name = "Alt Unit"
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Name = "Sub Unit"

        KpGridW1.Grid.Columns(GrdTag_ConFAU).Name = "ConFAU"
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Name = "ConFSU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Name = "ConFTypeAU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Name = "ConFTypeSU"

        ' Nothing later in this file shows these helper columns again, so the values they hold
        ' stay off screen.
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainUnitCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltUnitCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubUnitCode).Visible = False


        ' The code and parameter columns start hidden. The loop further down shows only the
        ' configured parameters, and GridColumnSetting hides those again after folding their
        ' widths into the row header.
        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param1_Code).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2_Code).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3_Code).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4_Code).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5_Code).Visible = False

        KpGridW1.Grid.Columns(GrdTag_MainAccepted).Name = "Accepted Qty. (MU)"
        KpGridW1.Grid.Columns(GrdTag_AltAccepted).Name = "Accepted Qty. (AU)"
        KpGridW1.Grid.Columns(GrdTag_SubAccepted).Name = "Accepted Qty. (SU)"

        KpGridW1.Grid.Columns(GrdTag_MainShort).Name = "Short Qty. (MU)"
        KpGridW1.Grid.Columns(GrdTag_AltShort).Name = "Short Qty. (AU)"
        KpGridW1.Grid.Columns(GrdTag_SubShort).Name = "Short Qty. (SU)"

        KpGridW1.Grid.Columns(GrdTag_MainRejected).Name = "Rejected Qty. (MU)"
        KpGridW1.Grid.Columns(GrdTag_AltRejected).Name = "Rejected Qty. (AU)"
        KpGridW1.Grid.Columns(GrdTag_SubRejected).Name = "Rejected Qty. (SU)"

        KpGridW1.Grid.Columns(GrdTag_MainUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_BCN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Grid.Columns(GrdTag_MainAccepted).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltAccepted).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubAccepted).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MainShort).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltShort).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubShort).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MainRejected).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltRejected).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubRejected).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_BCN).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Width = 75
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Width = 75
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Width = 75
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 75
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 75
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 75
        KpGridW1.Grid.Columns(GrdTag_MainAccepted).Width = 75
        KpGridW1.Grid.Columns(GrdTag_AltAccepted).Width = 75
        KpGridW1.Grid.Columns(GrdTag_SubAccepted).Width = 75
        KpGridW1.Grid.Columns(GrdTag_MainShort).Width = 75
        KpGridW1.Grid.Columns(GrdTag_AltShort).Width = 75
        KpGridW1.Grid.Columns(GrdTag_SubShort).Width = 75
        KpGridW1.Grid.Columns(GrdTag_MainRejected).Width = 75
        KpGridW1.Grid.Columns(GrdTag_AltRejected).Width = 75
        KpGridW1.Grid.Columns(GrdTag_SubRejected).Width = 75


        If GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.QCType = 0 Then
            KpGridW1.Grid.Columns(GrdTag_MainShort).Visible = True
            KpGridW1.Grid.Columns(GrdTag_AltShort).Visible = True
            KpGridW1.Grid.Columns(GrdTag_SubShort).Visible = True
            KpGridW1.Grid.Columns(GrdTag_MainRejected).Visible = True
            KpGridW1.Grid.Columns(GrdTag_AltRejected).Visible = True
            KpGridW1.Grid.Columns(GrdTag_SubRejected).Visible = True
        End If

        ' QCType 0 shows both short and rejected columns, 1 shows only short, and 2 shows only
        ' rejected. Any other value leaves these columns visible, which is their state when the
        ' column count creates them.
        If GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.QCType = 0 Then
            KpGridW1.Grid.Columns(GrdTag_MainShort).Visible = True
            KpGridW1.Grid.Columns(GrdTag_AltShort).Visible = True
            KpGridW1.Grid.Columns(GrdTag_SubShort).Visible = True
            KpGridW1.Grid.Columns(GrdTag_MainRejected).Visible = True
            KpGridW1.Grid.Columns(GrdTag_AltRejected).Visible = True
            KpGridW1.Grid.Columns(GrdTag_SubRejected).Visible = True
        ElseIf GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.QCType = 1 Then
            KpGridW1.Grid.Columns(GrdTag_MainShort).Visible = True
            KpGridW1.Grid.Columns(GrdTag_AltShort).Visible = True
            KpGridW1.Grid.Columns(GrdTag_SubShort).Visible = True
            KpGridW1.Grid.Columns(GrdTag_MainRejected).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AltRejected).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubRejected).Visible = False
        ElseIf GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.QCType = 2 Then
            KpGridW1.Grid.Columns(GrdTag_MainShort).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AltShort).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubShort).Visible = False
            KpGridW1.Grid.Columns(GrdTag_MainRejected).Visible = True
            KpGridW1.Grid.Columns(GrdTag_AltRejected).Visible = True
            KpGridW1.Grid.Columns(GrdTag_SubRejected).Visible = True
        End If

        ' These unit checks run after the QC-type block, so switching alternate or sub units off
        ' hides those columns even when the QC type just made them visible.
        If GlobalConstant.ConfInventoryVij.AltUnit = 0 Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AltShort).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AltRejected).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AltAccepted).Visible = False

        End If
        If GlobalConstant.ConfInventoryVij.SubUnit = 0 Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubShort).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubRejected).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubAccepted).Visible = False
        End If
        ' Unit columns are hidden whatever the configuration says, and this comes after the checks
        ' above, so nothing in Load shows them again.
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = False
        KpGridW1.Grid.ColumnHeadersHeight = 46
        Dim ColWidthSum As Long

        ColWidthSum = 0
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(i).Visible = True Then
                ColWidthSum = ColWidthSum + KpGridW1.Grid.Columns(i).Width
            End If
        Next i
        ColWidthSum = ColWidthSum + 85
        ' The grid has a fixed 100 rows, and each header is labelled with its index plus one, so
        ' row 0 reads "1" and row 99 reads "100".
        KpGridW1.Grid.RowCount = 100
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next


        ' When the item group's ParameterConfigType is 0, the parameter configuration is looked up
        ' with -1 instead of the group code. The change stays in the ItemGrpCode field, so the
        ' predefine box below and later reads of the field also see -1.
        tmpItemGrpMaster = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        If tmpItemGrpMaster.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        End If
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        ' The parameter count is kept in a field so that GridColumnSetting can loop over the same
        ' number of parameter columns.
        ConfigNoOfParaDefine = ConfigParam.SrNo

        'Parameter Predifine
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode


        ' The loop relies on the five parameter columns having consecutive indexes starting at
        ' GrdTag_Param1. With SrNo = 3, Param1 to Param3 become visible and take their configured
        ' captions, and tmpParaSetting(0) to (2) are filled. Each setting is the maximum length
        ' and the predefine value joined by "@@@@@", so a maximum of 20 and a predefine of 1 gives
        ' "20@@@@@1".
        For i = 0 To ConfigParam.SrNo - 1
            KpGridW1.Grid.Columns(GrdTag_Param1 + i).Visible = True
            If i = 0 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption1
                tmpParaSetting(i) = CStr(ConfigParam.ParaMaxChr1) + "@@@@@" + CStr(ConfigParam.Predefine1)
            End If
            If i = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption2
                tmpParaSetting(i) = CStr(ConfigParam.ParaMaxChr2) + "@@@@@" + CStr(ConfigParam.Predefine2)
            End If
            If i = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption3
                tmpParaSetting(i) = CStr(ConfigParam.ParaMaxChr3) + "@@@@@" + CStr(ConfigParam.Predefine3)
            End If
            If i = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption4
                tmpParaSetting(i) = CStr(ConfigParam.ParaMaxChr4) + "@@@@@" + CStr(ConfigParam.Predefine4)
            End If
            If i = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption5
                tmpParaSetting(i) = CStr(ConfigParam.ParaMaxChr5) + "@@@@@" + CStr(ConfigParam.Predefine5)
            End If
        Next


        ' This call must come after the loop above, because GridColumnSetting sums the widths of
        ' the parameter columns that are visible at this point to size the row header.
        Call GridColumnSetting()
        ' Setting 46 again here overrides any header height that GridColumnSetting read from
        ' Grid_Header_Height_In.
        KpGridW1.Grid.ColumnHeadersHeight = 46
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        ' By this point the grid has its final columns, widths and 100 numbered rows.
        Call Modify_vch()

        ' This centres the form horizontally using the form width set by GridColumnSetting. For
        ' example, a screen 1366 wide and a form 735 wide gives a left of 315.5, which is assigned
        ' to the integer Left.
        Me.Left = (CompInfo.ScreenWidth - Me.Width) / 2
        ' This keeps the close label 2 pixels inside the form's right edge, using the width that
        ' GridColumnSetting has just set.
        lblClose.Left = Me.Width - (lblClose.Width + 2)
        lblItem.Width = Me.Width
        lblOpnStk.Width = Me.Width

    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        ' Closing through the label skips confirmation. Clearing the shared flag first stops a 1
        ' left by an earlier dialog from being seen later.
        CompInfo.YesNoClick = 0
        Me.Close()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' The flag is cleared before the dialog opens, so only an answer given in this dialog can
        ' make it 1 and close the form.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        ' ShowDialog is modal, so the flag is checked only after the user has answered.
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 1 Then
            CompInfo.YesNoClick = 0
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads the stored layout rows for this grid and applies widths, font and header height. It
    ''' then sets the grid width to the visible column widths plus 85, makes the form 50 wider than
    ''' the grid, and swaps the visible parameter columns for a row header of the same total width.
    ''' </summary>
    Private Sub GridColumnSetting()
        Const DefaultfontSize As Single = 9
        Const DefaultfontType = "BOLD"
        Dim r_Col As New ADODB.Recordset
        Dim fontsize As Single = DefaultfontSize
        Dim MainGridWidth As Double
        Dim fonttype As String = DefaultfontType
        Dim ICode_StartColumn As Integer
        Dim ParaHeaderWidth As Integer
        Dim COLWIDTH As Double
        ' Each row's tagname selects the setting, and its width field holds the value, even when
        ' that value is a font style, font size or header height.
        r_Col = GlobalConstant.C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_In'", 1)

        ' The Finally block closes the recordset even when applying a row throws. With no Catch,
        ' the exception still reaches the Load handler.
        Try
        Do While Not r_Col.EOF
            If r_Col.Fields("tagname").Value = "Grid_Width_In" Then
                ' Whatever Grid_Width_In sets here is replaced later in this method by the
                ' computed width.
                KpGridW1.Width = Val(r_Col.Fields("width").Value)
            ElseIf r_Col.Fields("tagname").Value = "Grid_Font_Type" Then 'Bold=0 , Regular=1
                ' The width field is used as a flag here: 0 means bold and any other value means
                ' regular.
                If r_Col.Fields("Width").Value = 0 Then
                    fonttype = "BOLD"
                Else
                    fonttype = "REGULAR"
                End If
            ElseIf r_Col.Fields("tagname").Value = "Grid_Font_Size" Then
                ' A stored size of 0, or text that Val reads as 0, keeps the current size: the
                ' Font constructor rejects it.
                If Val(r_Col.Fields("Width").Value) > 0 Then fontsize = Val(r_Col.Fields("Width").Value)
            ElseIf r_Col.Fields("tagname").Value = "Grid_Header_Height_In" Then
                ' This height lasts only until Load sets the header height back to 46 after this
                ' method returns.
                KpGridW1.Grid.ColumnHeadersHeight = Val(r_Col.Fields("Width").Value)
            ElseIf r_Col.Fields("tagname").Value = "GrdTag_P_In_Param1" Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Width = Val(r_Col.Fields("width").Value)
            ElseIf r_Col.Fields("tagname").Value = "GrdTag_P_In_Param2" Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Width = Val(r_Col.Fields("width").Value)
            ElseIf r_Col.Fields("tagname").Value = "GrdTag_P_In_Param3" Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Width = Val(r_Col.Fields("width").Value)
            ElseIf r_Col.Fields("tagname").Value = "GrdTag_P_In_Param4" Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Width = Val(r_Col.Fields("width").Value)
            ElseIf r_Col.Fields("tagname").Value = "GrdTag_P_In_Param5" Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Width = Val(r_Col.Fields("width").Value)
            ElseIf r_Col.Fields("tagname").Value = "GrdTag_P_In_MainQty" Then
                KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(r_Col.Fields("width").Value)
            ElseIf r_Col.Fields("tagname").Value = "GrdTag_P_In_AltQty" Then
                KpGridW1.Grid.Columns(GrdTag_AltQty).Width = Val(r_Col.Fields("width").Value)
            ElseIf r_Col.Fields("tagname").Value = "GrdTag_P_In_SubQty" Then
                KpGridW1.Grid.Columns(GrdTag_SubQty).Width = Val(r_Col.Fields("width").Value)
            ElseIf r_Col.Fields("tagname").Value = "GrdTag_P_In_BCN" Then
                KpGridW1.Grid.Columns(GrdTag_BCN).Width = Val(r_Col.Fields("width").Value)
            End If
            r_Col.MoveNext()
        Loop
        Finally
            ' The state is checked first because ADODB raises an error when Close is called on a
            ' recordset that is already closed.
            If r_Col.State = ADODB.ObjectStateEnum.adStateOpen Then r_Col.Close()
        End Try

        ' fonttype can only be "BOLD" or "REGULAR", since it starts as "BOLD" and is only ever
        ' assigned one of those two values, so exactly one branch runs.
        If fonttype = "BOLD" Then
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", fontsize, System.Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", fontsize, System.Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", fontsize, System.Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", fontsize, System.Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", fontsize, System.Drawing.FontStyle.Bold)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", fontsize, System.Drawing.FontStyle.Bold)

        ElseIf fonttype = "REGULAR" Then
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", fontsize, System.Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", fontsize, System.Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", fontsize, System.Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", fontsize, System.Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", fontsize, System.Drawing.FontStyle.Regular)
            KpGridW1.Grid.Font = New System.Drawing.Font("Tahoma", fontsize, System.Drawing.FontStyle.Regular)
        End If
        ' parameter column count
        ParaHeaderWidth = 0
        ICode_StartColumn = 0

        For i = 0 To ConfigNoOfParaDefine - 1
            If KpGridW1.Grid.Columns(GrdTag_Param1 + i).Visible = False Then
                If ICode_StartColumn = 0 Then
                    ICode_StartColumn = i

                End If
                ParaHeaderWidth = ParaHeaderWidth + KpGridW1.Grid.Columns(GrdTag_Param1 + i).Width
            End If
        Next
        '--------------------------------

        COLWIDTH = 0
        MainGridWidth = 0

        ' COLWIDTH is the combined width of the parameter columns that the Load loop made visible.
        ' For example, two 150-wide parameters give 300, and that 300 becomes the row header width
        ' once the columns are hidden.
        If KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True Then
            COLWIDTH = COLWIDTH + KpGridW1.Grid.Columns(GrdTag_Param1).Width
        End If
        If KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True Then
            COLWIDTH = COLWIDTH + KpGridW1.Grid.Columns(GrdTag_Param2).Width
        End If
        If KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True Then
            COLWIDTH = COLWIDTH + KpGridW1.Grid.Columns(GrdTag_Param3).Width
        End If
        If KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True Then
            COLWIDTH = COLWIDTH + KpGridW1.Grid.Columns(GrdTag_Param4).Width
        End If
        If KpGridW1.Grid.Columns(GrdTag_Param5).Visible = True Then
            COLWIDTH = COLWIDTH + KpGridW1.Grid.Columns(GrdTag_Param5).Width
        End If


        MainGridWidth = 0
        ' This sum is taken while the parameter columns are still visible. With two 150-wide
        ' parameters and the main quantity, accepted, short and rejected columns at 75 each,
        ' alternate and sub units off, the sum is 600. Adding 85 makes the grid 685 wide and the
        ' form 735 wide. After the swap below, the row header (300) plus the remaining columns
        ' (300) still fill that same 600.
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(i).Visible = True Then
                MainGridWidth = MainGridWidth + KpGridW1.Grid.Columns(i).Width
            End If
        Next i
        MainGridWidth = MainGridWidth + 85
        KpGridW1.Width = MainGridWidth
        Me.Width = KpGridW1.Width + 50

        ' With no parameters configured COLWIDTH is 0. DataGridView rejects row header widths
        ' under 4 with ArgumentOutOfRangeException, so the current width is kept in that case.
        If COLWIDTH > 0 Then
            KpGridW1.Grid.RowHeadersWidth = COLWIDTH
        End If
        'set the parameter column visivility False

        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False


        ' The close label is placed again because Me.Width changed above. The Load handler places
        ' it once more after centring the form.
        lblClose.Left = Me.Width - (lblClose.Width + 2)

    End Sub
End Class
