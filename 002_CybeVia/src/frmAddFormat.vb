''' <summary>
''' A dialog that names a voucher format series and stores it as a master record of type 205. When
''' ModMasterCode is positive the form edits an existing series: Load fills the name box and
''' SeriesTag from the stored record, and Save only renames that row with an UPDATE. Otherwise Save
''' builds a MasterDetails record whose print name, voucher type, default group and caption follow
''' SeriesTag, adds fixed print and flag settings, and passes it to SaveAllMaster. The Save click
''' and the box's Validated event both check the name through FormatNameExists, so a blank or
''' duplicate name stops Save before any write. Results leave the form through Master_AltM or
''' Master_F3.
''' </summary>
Public Class frmAddFormat
    ''' <summary>
    ''' When True, a successful insert copies the new name into Master_F3 and resets this flag to
    ''' False.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' A positive value puts the form in edit mode: Load reads this series, Save runs the UPDATE
    ''' branch, and FormatNameExists ignores a match on this code. Zero means a new series.
    ''' </summary>
    Public ModMasterCode As Long = 0
    ''' <summary>
    ''' Selects which block below fills the voucher settings, and forms the prefix of the uniqueness
    ''' lookup key. In edit mode Load replaces it with the stored alias.
    ''' </summary>
    Public SeriesTag As String
    Public MasterType As Long
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmdSave_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Trim makes a name of only spaces count as blank. OrElse skips the lookup when the name
        ' is blank. On failure the Validated handler is called directly to show the matching
        ' message, then Save stops without writing.
        If Len(Trim(txtFormatName.TextBox1.Text)) = 0 OrElse FormatNameExists() Then
            txtFormatName_Validated(sender, e)
            Exit Sub
        End If
        
        If ModMasterCode > 0 Then

            Dim strsql As String
            ' Single quotes are doubled so a name such as Men's becomes Men''s inside the SQL
            ' literal. Only Name changes; the alias and voucher settings of the row stay as they
            ' were. The mastertype filter keeps the update to series records.
            strsql = "UPDATE Master1 SET  Name = '" + Replace(txtFormatName.TextBox1.Text, "'", "''") + "'   where code = " & ModMasterCode & " and mastertype  = 205"
            C_EQ.RunSqlQueryExecute(strsql, 1, 0, "")
            ' Master_AltM is not a member of this form, so the new name stays there after the form
            ' closes.
            Master_AltM = txtFormatName.TextBox1.Text
            Me.Close()
            Exit Sub
        Else
            ' Save and Quit stay disabled while the new record is built and saved, and are turned
            ' back on just before the final Close.
            With Me
                .cmdSave.Enabled = False
                .cmdQuit.Enabled = False
            End With
        End If
        Dim udtVchSeries As udtMasterVchSeries
        ' ModMasterCode is always 0 here, because any positive value took the UPDATE branch and
        ' exited, so the record goes to SaveAllMaster with Code 0.
        udtVchSeries.MasterCode = ModMasterCode
        udtVchSeries.Name = txtFormatName.TextBox1.Text

        ' The name was copied into udtVchSeries first, so clearing the box does not lose it; later
        ' steps read only the copy.
        Me.txtFormatName.TextBox1.Text = ""
        Me.txtFormatName.Focus()
        Dim udtMasterDetails1 As MasterDetails
        '-------Voucher Series------
        udtMasterDetails1.Code = udtVchSeries.MasterCode
        ' Storing the tag as AliasName is what lets Load restore SeriesTag when this series is
        ' edited later.
        udtMasterDetails1.AliasName = SeriesTag
        udtMasterDetails1.Name = udtVchSeries.Name 'Max Len : 30

        ' The tags are distinct, so at most one of these blocks runs. For example "SALE" gives V1
        ' 9, DefGrp 29 and caption "Sales". A tag matching none leaves PrintName, V1, DefGrp and
        ' T100 at whatever the new MasterDetails holds.
        If SeriesTag = "PURC" Then
            udtMasterDetails1.PrintName = "PURCHASE" 'Max 30
            udtMasterDetails1.V1 = 2 'Voucher Type
            udtMasterDetails1.V2 = 13
            udtMasterDetails1.DefGrp = 24
            udtMasterDetails1.T100 = "Purchase" 'GUI
        End If
        If SeriesTag = "SRET" Then
            udtMasterDetails1.PrintName = "SALE_RETURN" 'Max 30
            udtMasterDetails1.V1 = 3 'Voucher Type
            udtMasterDetails1.V2 = 14
            udtMasterDetails1.DefGrp = 31
            udtMasterDetails1.T100 = "Sales Return" 'GUI
        End If
        If SeriesTag = "MREC" Then
            udtMasterDetails1.PrintName = "MATERIAL_RECEIPT" 'Max 30
            udtMasterDetails1.V1 = 4 'Voucher Type
            udtMasterDetails1.V2 = 11
            udtMasterDetails1.DefGrp = 40
            udtMasterDetails1.T100 = "Material Received from Party" 'GUI
        End If
        If SeriesTag = "STRA" Then
            udtMasterDetails1.PrintName = "STOCK_TRANSFER" 'Max 30
            udtMasterDetails1.V1 = 5 'Voucher Type
            udtMasterDetails1.V2 = 22
            udtMasterDetails1.DefGrp = 46
            udtMasterDetails1.T100 = "Stock Transfer" 'GUI
        End If
        If SeriesTag = "PROD" Then
            udtMasterDetails1.PrintName = "PRODUCTION" 'Max 30
            udtMasterDetails1.V1 = 6 'Voucher Type
            udtMasterDetails1.V2 = 24
            udtMasterDetails1.DefGrp = 49
            udtMasterDetails1.T100 = "Production Voucher" 'GUI
        End If
        If SeriesTag = "UNAS" Then
            udtMasterDetails1.PrintName = "UNASSEMBLE" 'Max 30
            udtMasterDetails1.V1 = 7 'Voucher Type
            udtMasterDetails1.V2 = 25
            udtMasterDetails1.DefGrp = 51
            udtMasterDetails1.T100 = "Un-Assemble Voucher" 'GUI
        End If
        If SeriesTag = "STJR" Then
            udtMasterDetails1.PrintName = "STOCK_JOURNAL" 'Max 30
            udtMasterDetails1.V1 = 8 'Voucher Type
            udtMasterDetails1.V2 = 23
            udtMasterDetails1.DefGrp = 50
            udtMasterDetails1.T100 = "Stock Journal" 'GUI
        End If
        If SeriesTag = "SALE" Then
            udtMasterDetails1.PrintName = "SALE" 'Max 30
            udtMasterDetails1.V1 = 9 'Voucher Type
            udtMasterDetails1.V2 = 12
            udtMasterDetails1.DefGrp = 29
            udtMasterDetails1.T100 = "Sales" 'GUI
        End If
        If SeriesTag = "PRET" Then
            udtMasterDetails1.PrintName = "PURCHASE_RETURN" 'Max 30
            udtMasterDetails1.V1 = 10 'Voucher Type
            udtMasterDetails1.V2 = 15
            udtMasterDetails1.DefGrp = 25
            udtMasterDetails1.T100 = "Purchase Return" 'GUI
        End If
        If SeriesTag = "MISS" Then
            udtMasterDetails1.PrintName = "MATERIAL_ISSUE" 'Max 30
            udtMasterDetails1.V1 = 11 'Voucher Type
            udtMasterDetails1.V2 = 10
            udtMasterDetails1.DefGrp = 43
            udtMasterDetails1.T100 = "Material Issue to Party" 'GUI
        End If
        If SeriesTag = "SORD" Then
            udtMasterDetails1.PrintName = "SALE_ORDER" 'Max 30
            udtMasterDetails1.V1 = 12 'Voucher Type
            udtMasterDetails1.V2 = 8
            udtMasterDetails1.DefGrp = 28
            udtMasterDetails1.T100 = "Sales Orders" 'GUI
        End If
        If SeriesTag = "PORD" Then
            udtMasterDetails1.PrintName = "PURCHASE_ORDER" 'Max 30
            udtMasterDetails1.V1 = 13 'Voucher Type
            udtMasterDetails1.V2 = 9
            udtMasterDetails1.DefGrp = 23
            udtMasterDetails1.T100 = "Purchase Orders" 'GUI
        End If
        If SeriesTag = "RECE" Then
            udtMasterDetails1.PrintName = "RECEIPT" 'Max 30
            udtMasterDetails1.V1 = 14 'Voucher Type
            udtMasterDetails1.V2 = 17
            udtMasterDetails1.DefGrp = 32
            udtMasterDetails1.T100 = "Receipt" 'GUI
        End If
        If SeriesTag = "CONT" Then
            udtMasterDetails1.PrintName = "CONTRA" 'Max 30
            udtMasterDetails1.V1 = 15 'Voucher Type
            udtMasterDetails1.V2 = 19
            udtMasterDetails1.DefGrp = 36
            udtMasterDetails1.T100 = "Contra" 'GUI
        End If
        If SeriesTag = "JOUR" Then
            udtMasterDetails1.PrintName = "JOURNAL" 'Max 30
            udtMasterDetails1.V1 = 16 'Voucher Type
            udtMasterDetails1.V2 = 18
            udtMasterDetails1.DefGrp = 34
            udtMasterDetails1.T100 = "Journal" 'GUI
        End If
        If SeriesTag = "DNOTE" Then
            udtMasterDetails1.PrintName = "DR_NOTE" 'Max 30
            udtMasterDetails1.V1 = 17 'Voucher Type
            udtMasterDetails1.V2 = 20
            udtMasterDetails1.DefGrp = 37
            udtMasterDetails1.T100 = "Debit Note (W/o Qty.)" 'GUI
        End If
        If SeriesTag = "CNOTE" Then
            udtMasterDetails1.PrintName = "CR_NOTE" 'Max 30
            udtMasterDetails1.V1 = 18 'Voucher Type
            udtMasterDetails1.V2 = 21
            udtMasterDetails1.DefGrp = 38
            udtMasterDetails1.T100 = "Credit Note (W/o Qty.)" 'GUI
        End If
        If SeriesTag = "PAYM" Then
            udtMasterDetails1.PrintName = "PAYMENT" 'Max 30
            udtMasterDetails1.V1 = 19 'Voucher Type
            udtMasterDetails1.V2 = 16
            udtMasterDetails1.DefGrp = 33
            udtMasterDetails1.T100 = "Payment" 'GUI
        End If
        If SeriesTag = "SQUOT" Then
            udtMasterDetails1.PrintName = "SALE_QUOTATION" 'Max 30
            udtMasterDetails1.V1 = 26 'Voucher Type
            udtMasterDetails1.V2 = 6
            udtMasterDetails1.DefGrp = 26
            udtMasterDetails1.T100 = "Sales Quotations" 'GUI
        End If
        If SeriesTag = "PQUOT" Then
            udtMasterDetails1.PrintName = "PURCHASE_QUOTATION" 'Max 30
            udtMasterDetails1.V1 = 27 'Voucher Type
            udtMasterDetails1.V2 = 7
            udtMasterDetails1.DefGrp = 22
            udtMasterDetails1.T100 = "Purchase Quotations" 'GUI
        End If
        If SeriesTag = "GateIN" Then
            udtMasterDetails1.PrintName = "Gate_Pass_IN" 'Max 30
            udtMasterDetails1.V1 = 28 'Voucher Type
            udtMasterDetails1.V2 = 1
            udtMasterDetails1.DefGrp = 39
            udtMasterDetails1.T100 = "Gate Pass IN" 'GUI
        End If
        If SeriesTag = "GateOUT" Then
            udtMasterDetails1.PrintName = "Gate_Pass_Out" 'Max 30
            udtMasterDetails1.V1 = 29 'Voucher Type
            udtMasterDetails1.V2 = 2
            udtMasterDetails1.DefGrp = 44
            udtMasterDetails1.T100 = "Gate Pass Out" 'GUI
        End If
        If SeriesTag = "WorkOrd" Then
            udtMasterDetails1.PrintName = "Work_Order" 'Max 30
            udtMasterDetails1.V1 = 30 'Voucher Type
            udtMasterDetails1.V2 = 3
            udtMasterDetails1.DefGrp = 48
            udtMasterDetails1.T100 = "Work Order" 'GUI
        End If
        If SeriesTag = "Indent" Then
            udtMasterDetails1.PrintName = "Indent" 'Max 30
            udtMasterDetails1.V1 = 31 'Voucher Type
            udtMasterDetails1.V2 = 4
            udtMasterDetails1.DefGrp = 45
            udtMasterDetails1.T100 = "Indent" 'GUI
        End If
        If SeriesTag = "PURREQ" Then
            udtMasterDetails1.PrintName = "Purchase_Requisition" 'Max 30
            udtMasterDetails1.V1 = 32 'Voucher Type
            udtMasterDetails1.V2 = 5
            udtMasterDetails1.DefGrp = 21
            udtMasterDetails1.T100 = "Purchase Requisition" 'GUI
        End If
        If SeriesTag = "QCIN" Then
            udtMasterDetails1.PrintName = "QCMaterial_In" 'Max 30
            udtMasterDetails1.V1 = 33 'Voucher Type
            udtMasterDetails1.V2 = 26
            udtMasterDetails1.DefGrp = 41
            udtMasterDetails1.T100 = "Quality Check Material In" 'GUI
        End If
        If SeriesTag = "QCOUT" Then
            udtMasterDetails1.PrintName = "QCMaterial_Out" 'Max 30
            udtMasterDetails1.V1 = 34 'Voucher Type
            udtMasterDetails1.V2 = 27
            udtMasterDetails1.DefGrp = 42
            udtMasterDetails1.T100 = "Quality Check Material Out" 'GUI
        End If
        If SeriesTag = "PACK" Then
            udtMasterDetails1.PrintName = "Packing_List" 'Max 30
            udtMasterDetails1.V1 = 35 'Voucher Type
            udtMasterDetails1.V2 = 28
            udtMasterDetails1.DefGrp = 30
            udtMasterDetails1.T100 = "Packing List" 'GUI
        End If
        If SeriesTag = "PSTK" Then
            udtMasterDetails1.PrintName = "PStk_Verification" 'Max 30
            udtMasterDetails1.V1 = 36 'Voucher Type
            udtMasterDetails1.V2 = 29
            udtMasterDetails1.DefGrp = 47
            udtMasterDetails1.T100 = "Pysical Stock Verification" 'GUI
        End If
        If SeriesTag = "OPSO" Then
            udtMasterDetails1.PrintName = "OpenSalesOrder" 'Max 30
            udtMasterDetails1.V1 = 37 'Voucher Type
            udtMasterDetails1.V2 = 29
            udtMasterDetails1.DefGrp = 27
            udtMasterDetails1.T100 = "Open Sales Order" 'GUI
        End If
        If SeriesTag = "OPPO" Then
            udtMasterDetails1.PrintName = "OpenPurchaseOrder" 'Max 30
            udtMasterDetails1.V1 = 38 'Voucher Type
            udtMasterDetails1.V2 = 29
            udtMasterDetails1.DefGrp = 35
            udtMasterDetails1.T100 = "Open Purchase Order" 'GUI
        End If

        udtMasterDetails1.ParentGrp = 0
        ' Set after the tag blocks, so every saved record carries 20 here regardless of the V2
        ' chosen above.
        udtMasterDetails1.V2 = 20 'INVOICE NO
        udtMasterDetails1.V3 = 37 'INVOICE Date
        udtMasterDetails1.V4 = 8 'Due Days
        udtMasterDetails1.V5 = 0
        udtMasterDetails1.V6 = 1
        udtMasterDetails1.V7 = 1
        udtMasterDetails1.V8 = 0
        'Prn Voucher Details
        udtMasterDetails1.V44 = 1 'Code Header Details
        udtMasterDetails1.V45 = 1 'Serial Info Details
        ' T1 to T5 are the captions printed on successive copies, from the first to a fifth extra
        ' copy.
        udtMasterDetails1.T1 = "Original Copy" 'Prn VoucherNo
        udtMasterDetails1.T2 = "Duplicate Copy" 'Prn VoucherNo
        udtMasterDetails1.T3 = "Triplicate Copy" 'Prn VoucherNo
        udtMasterDetails1.T4 = "Quadruplicate" 'Prn VoucherNo
        udtMasterDetails1.T5 = "Extra Copy" 'Prn VoucherNo
        'Narration Details
        udtMasterDetails1.V9 = 1
        '--------------
        udtMasterDetails1.B1 = True  'Active
        ' These four flags and B17 are the same for every tag.
        udtMasterDetails1.B2 = True  'Default
        udtMasterDetails1.B6 = True  'Used in Barcode
        udtMasterDetails1.B8 = True  'Group Key
        udtMasterDetails1.B17 = True  'Specific Series 
        ' 205 is the same master type used by the UPDATE and by FormatNameExists; all three must
        ' agree, or a saved name would not be found by later duplicate checks.
        Call SaveAllMaster(udtMasterDetails1, 205, CurrentUser)
        If ModMasterCode > 0 Then
            Master_AltM = udtMasterDetails1.Name
            Me.Close()
        End If
        If Me.Master_F3New Then
            ' Resetting the flag stops a later save through the same form instance from
            ' overwriting Master_F3 again.
            Master_F3 = udtMasterDetails1.Name
            Me.Master_F3New = False
            Me.Close()
        End If
        With Me
            .cmdSave.Enabled = True
            .cmdQuit.Enabled = True
        End With
        Me.Close()

    End Sub

    ''' <summary>
    ''' Escape closes the form from here only when the form sees the key, which in WinForms means
    ''' KeyPreview is on or no child control has focus.
    ''' </summary>
    Private Sub frmAddFormat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()

        End If
    End Sub

    Private Sub frmAddFormat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ModMasterCode > 0 Then
            Dim chkVchSeries As udtMasterVchSeries
            ' LoadVchSeries supplies both the name shown in the box and the alias that drives the
            ' tag blocks and the lookup key.
            chkVchSeries = LoadVchSeries(ModMasterCode)
            With Me
                .txtFormatName.TextBox1.Text = chkVchSeries.Name
                ' A tag set by the caller before showing the form is overridden by the stored
                ' alias in edit mode.
                SeriesTag = chkVchSeries.AliasName
            End With
        Else

        End If
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub txtFormatName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFormatName.Load

    End Sub

    Private Sub txtFormatName_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFormatName.Validated
        ' When refreshTest is True the blank warning is suppressed, though the duplicate check
        ' below still runs.
        If Len(Trim(txtFormatName.TextBox1.Text)) = 0 And refreshTest = False Then
            ' YesNoClick is reset before the message dialog so a stale answer from an earlier
            ' dialog is not read later.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Format Name is Blank. "
            ' The message form is shown modally over this form, then disposed, and focus returns
            ' to the name box so the user can correct it.
            Call frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtFormatName.Focus()

        End If
        ' Names are unique per series. The lookup key is SeriesTag, a dash, then the name, e.g.
        ' "SALE-Retail", under master type 205. A match on the record being edited is allowed, so
        ' saving an unchanged name passes.
        If FormatNameExists() Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Format Name Already Exists."
            Call frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.txtFormatName.Focus()
            Exit Sub

        End If
    End Sub

    ' Looks for the name under master type 205, the type Save uses.
    Private Function FormatNameExists() As Boolean
        ' CLng turns the lookup result into a code; a positive value means a series with this tag
        ' and name already exists.
        Dim found As Long = CLng(C_MS.MasterSeriesIDName2Code(SeriesTag + "-" + txtFormatName.TextBox1.Text, 205))
        ' And evaluates both sides. Editing code 57 with a lookup of 57 gives False, so an
        ' unchanged name saves; a lookup of 63 gives True. For a new series ModMasterCode is 0, so
        ' any positive lookup gives True and a lookup of 0 gives False.
        Return found > 0 And ModMasterCode <> found
    End Function
End Class
