' Sets up a parameter-configuration form that shows one to five parameter rows and fills them from
' the ParameterConfig row whose ItemGrpCode is -1. On Load, each row gets its entry-type choices,
' and the row count in ParamNo decides which rows are shown. The stored captions, maximum lengths,
' entry types and predefined names go into the controls, and the same values are copied into
' ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet. The HSN and image radio buttons
' are then shown or cleared from that shared state and from the text of txtEnableHSN and
' txtEnableImage, so the visibility steps must run after the recordset loop.
Imports ADODB

Partial Public Class frmParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole initial view in one fixed order: defaults, row visibility, database values,
    ''' then the HSN and image options. The later visibility steps read txtEntryTypeN text that the
    ''' loop may have changed, so moving them above the query would base them on the "Open" defaults
    ''' instead.
    ''' </summary>
    Private Sub frmParameter_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Every entry-type control gets the same two choices with "Open" preselected. These are
        ' the only two texts the later visibility checks compare against, so a renamed item would
        ' silently stop any predefined control or HSN button from appearing.
        txtEntryType1.ListBox1.Items.Add("Open")
        txtEntryType1.ListBox1.Items.Add("Predefined")
        txtEntryType1.ListBox1.SelectedIndex = 0
        txtEntryType1.TextBox1.Text = "Open"

        txtEntryType2.ListBox1.Items.Add("Open")
        txtEntryType2.ListBox1.Items.Add("Predefined")
        txtEntryType2.ListBox1.SelectedIndex = 0
        txtEntryType2.TextBox1.Text = "Open"

        txtEntryType3.ListBox1.Items.Add("Open")
        txtEntryType3.ListBox1.Items.Add("Predefined")
        txtEntryType3.ListBox1.SelectedIndex = 0
        txtEntryType3.TextBox1.Text = "Open"


        txtEntryType4.ListBox1.Items.Add("Open")
        txtEntryType4.ListBox1.Items.Add("Predefined")
        txtEntryType4.ListBox1.SelectedIndex = 0
        txtEntryType4.TextBox1.Text = "Open"

        txtEntryType5.ListBox1.Items.Add("Open")
        txtEntryType5.ListBox1.Items.Add("Predefined")
        txtEntryType5.ListBox1.SelectedIndex = 0
        txtEntryType5.TextBox1.Text = "Open"


        ' Every predefined control is given -1, the same value the query below uses for
        ' ItemGrpCode.
        txtPredefine1.ListParameterGrpCode_CodeAllocate = -1
        txtPredefine2.ListParameterGrpCode_CodeAllocate = -1
        txtPredefine3.ListParameterGrpCode_CodeAllocate = -1
        txtPredefine4.ListParameterGrpCode_CodeAllocate = -1
        txtPredefine5.ListParameterGrpCode_CodeAllocate = -1


        ' All predefined controls start hidden. The row branches below only hide them again for
        ' unused rows and never show them; showing happens after the database values are known.
        txtPredefine1.Visible = False
        txtPredefine2.Visible = False
        txtPredefine3.Visible = False
        txtPredefine4.Visible = False
        txtPredefine5.Visible = False

        ' ParamNo is the number of parameter rows in use. Rows 1 to ParamNo get enabled labels and
        ' visible name, length and entry-type controls, and the remaining rows are disabled and
        ' hidden. For example, ParamNo = 2 shows rows 1 and 2 and hides rows 3 to 5.
        If ParamNo = 1 Then

            Label6.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True


            Label7.Enabled = False
            txtParameter2.Visible = False
            txtMaxChar2.Visible = False
            txtEntryType2.Visible = False
            txtPredefine2.Visible = False


            Label8.Enabled = False
            txtParameter3.Visible = False
            txtMaxChar3.Visible = False
            txtEntryType3.Visible = False
            txtPredefine3.Visible = False


            Label9.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            txtPredefine4.Visible = False


            Label10.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False
            txtPredefine5.Visible = False

        ElseIf ParamNo = 2 Then

            Label6.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True

            Label7.Enabled = True
            txtParameter2.Visible = True
            txtMaxChar2.Visible = True
            txtEntryType2.Visible = True


            Label8.Enabled = False
            txtParameter3.Visible = False
            txtMaxChar3.Visible = False
            txtEntryType3.Visible = False
            txtPredefine3.Visible = False


            Label9.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            txtPredefine4.Visible = False


            Label10.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False
            txtPredefine5.Visible = False

        ElseIf ParamNo = 3 Then

            Label6.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True

            Label7.Enabled = True
            txtParameter2.Visible = True
            txtMaxChar2.Visible = True
            txtEntryType2.Visible = True

            Label8.Enabled = True
            txtParameter3.Visible = True
            txtMaxChar3.Visible = True
            txtEntryType3.Visible = True


            Label9.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            txtPredefine4.Visible = False


            Label10.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False
            txtPredefine5.Visible = False

        ElseIf ParamNo = 4 Then

            Label6.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True

            Label7.Enabled = True
            txtParameter2.Visible = True
            txtMaxChar2.Visible = True
            txtEntryType2.Visible = True

            Label8.Enabled = True
            txtParameter3.Visible = True
            txtMaxChar3.Visible = True
            txtEntryType3.Visible = True

            Label9.Enabled = True
            txtParameter4.Visible = True
            txtMaxChar4.Visible = True
            txtEntryType4.Visible = True

            Label10.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False
            txtPredefine5.Visible = False

        ElseIf ParamNo = 5 Then
            ' With all five rows in use, nothing is hidden here, and the predefined controls keep
            ' the hidden state set above.
            Label6.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True

            Label7.Enabled = True
            txtParameter2.Visible = True
            txtMaxChar2.Visible = True
            txtEntryType2.Visible = True

            Label8.Enabled = True
            txtParameter3.Visible = True
            txtMaxChar3.Visible = True
            txtEntryType3.Visible = True

            Label9.Enabled = True
            txtParameter4.Visible = True
            txtMaxChar4.Visible = True
            txtEntryType4.Visible = True

            Label10.Enabled = True
            txtParameter5.Visible = True
            txtMaxChar5.Visible = True
            txtEntryType5.Visible = True

        Else
            ' Any ParamNo outside 1 to 5, including 0, hides every row. Such a value also keeps
            ' every predefined control and HSN button hidden further down, because no branch there
            ' matches it.
            Label6.Enabled = False
            txtParameter1.Visible = False
            txtMaxChar1.Visible = False
            txtEntryType1.Visible = False
            txtPredefine1.Visible = False

            Label7.Enabled = False
            txtParameter2.Visible = False
            txtMaxChar2.Visible = False
            txtEntryType2.Visible = False
            txtPredefine2.Visible = False

            Label8.Enabled = False
            txtParameter3.Visible = False
            txtMaxChar3.Visible = False
            txtEntryType3.Visible = False
            txtPredefine3.Visible = False

            Label9.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            txtPredefine4.Visible = False

            Label10.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False
            txtPredefine5.Visible = False
        End If

        txtParameter1.Focus()



        ' The recordset assigned here is replaced by the object that RunSqlQueryReturn returns on
        ' the next statement.
        Dim rs2 As Recordset
        rs2 = New ADODB.Recordset
        rs2.CursorLocation = CursorLocationEnum.adUseClient
        Dim sqlstr As String
        ' Reads the configuration stored under ItemGrpCode -1. P1 to P5 hold captions, v1 to v5
        ' maximum lengths, v6 to v10 entry-type codes, v11 to v15 predefined codes, B1 to B5 HSN
        ' flags and B6 to B10 image flags.
        rs2 = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT * FROM ParameterConfig where ItemGrpCode = -1", 1)
        sqlstr = ""


        ' Each row overwrites the same controls and settings, so with several matching rows the
        ' last one read wins. With no rows, the controls keep the "Open" defaults and the shared
        ' settings keep whatever they held before.
        While rs2.EOF = False
            txtParameter1.TextBox1.Text = rs2.Fields("P1").Value
            txtParameter2.TextBox1.Text = rs2.Fields("P2").Value
            txtParameter3.TextBox1.Text = rs2.Fields("P3").Value
            txtParameter4.TextBox1.Text = rs2.Fields("P4").Value
            txtParameter5.TextBox1.Text = rs2.Fields("P5").Value

            txtMaxChar1.TextBox1.Text = rs2.Fields("v1").Value
            txtMaxChar2.TextBox1.Text = rs2.Fields("v2").Value
            txtMaxChar3.TextBox1.Text = rs2.Fields("v3").Value
            txtMaxChar4.TextBox1.Text = rs2.Fields("v4").Value
            txtMaxChar5.TextBox1.Text = rs2.Fields("v5").Value

            ' Entry-type codes map 0 to "Open" and 1 to "Predefined", one column per row (v6 for
            ' row 1 up to v10 for row 5). Any other code leaves the text as it already was, which
            ' is "Open" from the defaults unless an earlier row changed it.
            If rs2.Fields("v6").Value = 0 Then
                txtEntryType1.TextBox1.Text = "Open"
            End If

            If rs2.Fields("v7").Value = 0 Then
                txtEntryType2.TextBox1.Text = "Open"
            End If

            If rs2.Fields("v8").Value = 0 Then
                txtEntryType3.TextBox1.Text = "Open"
            End If

            If rs2.Fields("v9").Value = 0 Then
                txtEntryType4.TextBox1.Text = "Open"
            End If

            If rs2.Fields("v10").Value = 0 Then
                txtEntryType5.TextBox1.Text = "Open"
            End If

            ' The 1 checks run after the 0 checks. Since a code cannot be both, the order does not
            ' change the result; each column is tested twice.
            If rs2.Fields("v6").Value = 1 Then
                txtEntryType1.TextBox1.Text = "Predefined"
            End If

            If rs2.Fields("v7").Value = 1 Then
                txtEntryType2.TextBox1.Text = "Predefined"
            End If

            If rs2.Fields("v8").Value = 1 Then
                txtEntryType3.TextBox1.Text = "Predefined"
            End If

            If rs2.Fields("v9").Value = 1 Then
                txtEntryType4.TextBox1.Text = "Predefined"
            End If

            If rs2.Fields("v10").Value = 1 Then
                txtEntryType5.TextBox1.Text = "Predefined"
            End If

            ' Predefined codes in v11 to v15 are turned into display names through
            ' C_MS.MasterCode2ParaName. Every row's name is filled in even when that row is "Open"
            ' or hidden; only visibility decides whether it is shown.
            txtPredefine1.TextBox1.Text = C_MS.MasterCode2ParaName(rs2.Fields("v11").Value)
            txtPredefine2.TextBox1.Text = C_MS.MasterCode2ParaName(rs2.Fields("v12").Value)
            txtPredefine3.TextBox1.Text = C_MS.MasterCode2ParaName(rs2.Fields("v13").Value)
            txtPredefine4.TextBox1.Text = C_MS.MasterCode2ParaName(rs2.Fields("v14").Value)
            txtPredefine5.TextBox1.Text = C_MS.MasterCode2ParaName(rs2.Fields("v15").Value)


            ' The same captions, lengths and entry-type codes are copied into the shared settings,
            ' so other code reading ConfInventoryVij sees what this form displays. Predefine1 to
            ' Predefine5 receive the raw 0/1 codes, not the "Open"/"Predefined" text.
            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1 = rs2.Fields("P1").Value
            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2 = rs2.Fields("P2").Value
            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3 = rs2.Fields("P3").Value
            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4 = rs2.Fields("P4").Value
            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5 = rs2.Fields("P5").Value

            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr1 = rs2.Fields("v1").Value
            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr2 = rs2.Fields("v2").Value
            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr3 = rs2.Fields("v3").Value
            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr4 = rs2.Fields("v4").Value
            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr5 = rs2.Fields("v5").Value

            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = rs2.Fields("v6").Value
            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = rs2.Fields("v7").Value
            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = rs2.Fields("v8").Value
            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = rs2.Fields("v9").Value
            ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = rs2.Fields("v10").Value

            ' Only the B columns are checked for DBNull. A null B value leaves the matching
            ' EnableHSNP or EnableImage setting as it was before this form loaded, rather than
            ' resetting it to False.
            If Not IsDBNull(rs2.Fields("B1").Value) Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP1 = rs2.Fields("B1").Value
            If Not IsDBNull(rs2.Fields("B2").Value) Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP2 = rs2.Fields("B2").Value
            If Not IsDBNull(rs2.Fields("B3").Value) Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP3 = rs2.Fields("B3").Value
            If Not IsDBNull(rs2.Fields("B4").Value) Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP4 = rs2.Fields("B4").Value
            If Not IsDBNull(rs2.Fields("B5").Value) Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP5 = rs2.Fields("B5").Value

            If Not IsDBNull(rs2.Fields("B6").Value) Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage1 = rs2.Fields("B6").Value
            If Not IsDBNull(rs2.Fields("B7").Value) Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage2 = rs2.Fields("B7").Value
            If Not IsDBNull(rs2.Fields("B8").Value) Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage3 = rs2.Fields("B8").Value
            If Not IsDBNull(rs2.Fields("B9").Value) Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage4 = rs2.Fields("B9").Value
            If Not IsDBNull(rs2.Fields("B10").Value) Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage5 = rs2.Fields("B10").Value
            rs2.MoveNext()
        End While


        ' The two overall switches come from the shared settings, not from this row, and are shown
        ' as text through MasterTrueFalse2YesNo. The checks below compare this text with "N" and
        ' "Y".
        txtEnableHSN.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode)
        txtEnableImage.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvParameterDet.EnableParamterImage)
        txtImagePath.TextBox1.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath
        ' When barcode images are maintained, the per-parameter image option is disabled, hidden
        ' and forced to "N". That makes the image block at the end clear every image radio button
        ' and keep the path and Button2 hidden, whatever EnableParamterImage says.
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            Label23.Enabled = False
            txtEnableImage.Visible = False
            txtEnableImage.TextBox1.Text = "N"
        End If

        ' Predefined controls are hidden again so that only rows now marked "Predefined" reappear.
        ' The earlier hiding happened before the entry types were read from the database.
        txtPredefine1.Visible = False
        txtPredefine2.Visible = False
        txtPredefine3.Visible = False
        txtPredefine4.Visible = False
        txtPredefine5.Visible = False


        ' A predefined control is shown only if its row is within ParamNo and its entry type is
        ' "Predefined". For example, with ParamNo = 3, v6 = 1, v7 = 0 and v8 = 1, txtPredefine1
        ' and txtPredefine3 become visible. If v10 = 1 with ParamNo = 3, txtPredefine5 stays
        ' hidden.
        If ParamNo = 1 Then
            If txtEntryType1.TextBox1.Text = "Predefined" Then
                txtPredefine1.Visible = True
            End If

        ElseIf ParamNo = 2 Then
            If txtEntryType1.TextBox1.Text = "Predefined" Then
                txtPredefine1.Visible = True
            End If
            If txtEntryType2.TextBox1.Text = "Predefined" Then
                txtPredefine2.Visible = True
            End If
        ElseIf ParamNo = 3 Then

            If txtEntryType1.TextBox1.Text = "Predefined" Then
                txtPredefine1.Visible = True
            End If
            If txtEntryType2.TextBox1.Text = "Predefined" Then
                txtPredefine2.Visible = True
            End If
            If txtEntryType3.TextBox1.Text = "Predefined" Then
                txtPredefine3.Visible = True
            End If
        ElseIf ParamNo = 4 Then

            If txtEntryType1.TextBox1.Text = "Predefined" Then
                txtPredefine1.Visible = True
            End If
            If txtEntryType2.TextBox1.Text = "Predefined" Then
                txtPredefine2.Visible = True
            End If
            If txtEntryType3.TextBox1.Text = "Predefined" Then
                txtPredefine3.Visible = True
            End If
            If txtEntryType4.TextBox1.Text = "Predefined" Then
                txtPredefine4.Visible = True
            End If

        ElseIf ParamNo = 5 Then
            If txtEntryType1.TextBox1.Text = "Predefined" Then
                txtPredefine1.Visible = True
            End If
            If txtEntryType2.TextBox1.Text = "Predefined" Then
                txtPredefine2.Visible = True
            End If
            If txtEntryType3.TextBox1.Text = "Predefined" Then
                txtPredefine3.Visible = True
            End If
            If txtEntryType4.TextBox1.Text = "Predefined" Then
                txtPredefine4.Visible = True
            End If
            If txtEntryType5.TextBox1.Text = "Predefined" Then
                txtPredefine5.Visible = True
            End If
        End If

        ' Radio buttons are checked straight from the shared flags, which may be values from B1 to
        ' B10 or values kept from before the load. Their visibility is decided separately below.
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP1 = True Then
            RBP1.Checked = True
        End If

        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP2 = True Then
            RBP2.Checked = True
        End If

        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP3 = True Then
            RBP3.Checked = True
        End If

        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP4 = True Then
            RBP4.Checked = True
        End If

        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableHSNP5 = True Then
            RBP5.Checked = True
        End If


        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage1 = True Then
            RBImage1.Checked = True
        End If

        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage2 = True Then
            RBImage2.Checked = True
        End If

        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage3 = True Then
            RBImage3.Checked = True
        End If

        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage4 = True Then
            RBImage4.Checked = True
        End If

        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.EnableImage5 = True Then
            RBImage5.Checked = True
        End If

        ' HSN buttons start hidden and are shown only for rows that are both in use and
        ' "Predefined", matching the predefined-control rule above.
        RBP1.Visible = False
        RBP2.Visible = False
        RBP3.Visible = False
        RBP4.Visible = False
        RBP5.Visible = False


        ' Only the exact text "N" clears the HSN buttons. Any other text, including "Y", takes the
        ' Else branch and leaves their checked state as set from the shared flags.
        If txtEnableHSN.TextBox1.Text = "N" Then

            RBP1.Checked = False
            RBP2.Checked = False
            RBP3.Checked = False
            RBP4.Checked = False
            RBP5.Checked = False

        Else

            ' Same row rule as the predefined controls. For example, with ParamNo = 2 and only row
            ' 2 "Predefined", only RBP2 is shown, while RBP1 stays hidden even if its flag checked
            ' it.
            If ParamNo = 1 Then
                If txtEntryType1.TextBox1.Text = "Predefined" Then
                    RBP1.Visible = True
                End If

            ElseIf ParamNo = 2 Then
                If txtEntryType1.TextBox1.Text = "Predefined" Then
                    RBP1.Visible = True
                End If
                If txtEntryType2.TextBox1.Text = "Predefined" Then
                    RBP2.Visible = True
                End If
            ElseIf ParamNo = 3 Then

                If txtEntryType1.TextBox1.Text = "Predefined" Then
                    RBP1.Visible = True
                End If
                If txtEntryType2.TextBox1.Text = "Predefined" Then
                    RBP2.Visible = True
                End If
                If txtEntryType3.TextBox1.Text = "Predefined" Then
                    RBP3.Visible = True
                End If

            ElseIf ParamNo = 4 Then

                If txtEntryType1.TextBox1.Text = "Predefined" Then
                    RBP1.Visible = True
                End If
                If txtEntryType2.TextBox1.Text = "Predefined" Then
                    RBP2.Visible = True
                End If
                If txtEntryType3.TextBox1.Text = "Predefined" Then
                    RBP3.Visible = True
                End If
                If txtEntryType4.TextBox1.Text = "Predefined" Then
                    RBP4.Visible = True
                End If

            ElseIf ParamNo = 5 Then
                If txtEntryType1.TextBox1.Text = "Predefined" Then
                    RBP1.Visible = True
                End If
                If txtEntryType2.TextBox1.Text = "Predefined" Then
                    RBP2.Visible = True
                End If
                If txtEntryType3.TextBox1.Text = "Predefined" Then
                    RBP3.Visible = True
                End If
                If txtEntryType4.TextBox1.Text = "Predefined" Then
                    RBP4.Visible = True
                End If
                If txtEntryType5.TextBox1.Text = "Predefined" Then
                    RBP5.Visible = True
                End If

            End If

        End If

        ' The image path, Button2 and the image buttons start hidden and are revealed only when
        ' txtEnableImage reads "Y".
        txtImagePath.Visible = False
        Button2.Visible = False
        RBImage1.Visible = False
        RBImage2.Visible = False
        RBImage3.Visible = False
        RBImage4.Visible = False
        RBImage5.Visible = False
        ' With "N", every image button is cleared, so a flag loaded from B6 to B10 does not
        ' survive on screen. Text that is neither "N" nor "Y" leaves all of them hidden but keeps
        ' their checked state.
        If txtEnableImage.TextBox1.Text = "N" Then
            RBImage1.Checked = False
            RBImage2.Checked = False
            RBImage3.Checked = False
            RBImage4.Checked = False
            RBImage5.Checked = False
        End If
        ' With "Y", the path field and Button2 are shown regardless of ParamNo. A ParamNo outside
        ' 1 to 5 therefore shows them with no image buttons at all.
        If txtEnableImage.TextBox1.Text = "Y" Then
            txtImagePath.Visible = True
            Button2.Visible = True

            ' Unlike the HSN buttons, image buttons depend only on the row count and not on the
            ' entry type. For example, ParamNo = 4 shows RBImage1 to RBImage4 even if every row is
            ' "Open".
            If ParamNo = 1 Then
                RBImage1.Visible = True
            ElseIf ParamNo = 2 Then
                RBImage1.Visible = True
                RBImage2.Visible = True
            ElseIf ParamNo = 3 Then
                RBImage1.Visible = True
                RBImage2.Visible = True
                RBImage3.Visible = True
            ElseIf ParamNo = 4 Then
                RBImage1.Visible = True
                RBImage2.Visible = True
                RBImage3.Visible = True
                RBImage4.Visible = True
            ElseIf ParamNo = 5 Then
                RBImage1.Visible = True
                RBImage2.Visible = True
                RBImage3.Visible = True
                RBImage4.Visible = True
                RBImage5.Visible = True
            End If
        End If


    End Sub


End Class
