''' <summary>
''' Dialog that creates a print format record or renames an existing one, stored under master type
''' 105 when PrintingTypeInvAccount is 1 and 106 otherwise. The caller sets SeriesTag,
''' ModMasterCode, PrintingTypeInvAccount and Master_F3New before the form loads, because these
''' fields choose the path. On load, a positive ModMasterCode pulls the stored name and alias into
''' the form. On Save, a blank or duplicate name stops with a message. An edit then renames the row
''' with a direct SQL UPDATE, while a new record is built from tag-specific presets plus shared
''' defaults and passed to SaveAllMaster.
''' </summary>
Public Class frmPrintFormat
    ''' <summary>
    ''' A value of 1 selects master type 105 for both the duplicate lookup and the save; any other
    ''' value, including the default 0, selects 106.
    ''' </summary>
    Public PrintingTypeInvAccount As Integer
    ''' <summary>
    ''' When True at the end of a new-record save, the saved name is returned through Master_F3 and
    ''' this flag is reset to False.
    ''' </summary>
    Public Master_F3New As Boolean

    ''' <summary>
    ''' Zero means create and a positive value means edit the record with this code; the same value
    ''' is excluded from the duplicate check so an edited record may keep its own name.
    ''' </summary>
    Public ModMasterCode As Long = 0

    ''' <summary>
    ''' Chooses the preset block on a new save, becomes the record's AliasName and prefixes the
    ''' duplicate lookup key; in edit mode the load handler replaces it with the stored alias.
    ''' </summary>
    Public SeriesTag As String
    Public MasterType As Long


    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()


    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmdSave_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' A blank or taken name reruns the Validated handler only to show its message and refocus,
        ' then stops. If refreshTest is True, a blank name shows no message but the save still
        ' stops.
        If Len(Trim(txtSeriesName.TextBox1.Text)) = 0 OrElse FormatNameExists() Then
            txtSeriesName_Validated(sender, e)
            Exit Sub
        End If
       
        ' Edit path: only Name changes in the database, every other column keeps its stored value,
        ' and the new name goes back to the caller through Master_AltM.
        If ModMasterCode > 0 Then
            ''update
            Dim aString() As String
            Dim Successfull As Boolean
            ' Single quotes are doubled so the name stays inside the SQL string literal. The row
            ' is matched by code and master type 105 or 106.
            aString = New String() {"UPDATE Master1 SET  Name = '", Replace(Me.txtSeriesName.TextBox1.Text, "'", "''"), "'   where code = ", ModMasterCode, " and mastertype in (105, 106)"}
            C_EQ.RunSqlQueryExecute(String.Concat(aString), False, False, "")

            ' Master_AltM gets the name as typed, not the quote-doubled form used in the SQL.
            Master_AltM = Me.txtSeriesName.TextBox1.Text
            Me.Close()

            Exit Sub

        End If

        ' Both buttons stay disabled while the new record is built and saved, and are enabled
        ' again just before the final close.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False


        Dim newMaster As udtMasterVchSeries

        ' ModMasterCode is 0 here because any positive code returned above, so the new record is
        ' passed to SaveAllMaster with Code 0.
        newMaster.MasterCode = ModMasterCode
        newMaster.Name = Me.txtSeriesName.TextBox1.Text

        ' The name was copied into newMaster first, so clearing the box does not lose it; later
        ' steps read newMaster.Name.
        Me.txtSeriesName.TextBox1.Text = ""

        Me.txtSeriesName.Focus()

        Dim NewMAs As MasterDetails
        ' Assigning Nothing resets every field of this structure to its default, so any field no
        ' step below sets goes to SaveAllMaster as 0 or Nothing.
        NewMAs = Nothing

        NewMAs.Code = newMaster.MasterCode
        NewMAs.AliasName = SeriesTag
        NewMAs.Name = newMaster.Name


        ' The tag tests are exact, case-sensitive string matches and at most one block applies.
        ' For example "SALE" sets PrintName "SALE", V1 9 and DefGrp 29, while an unknown tag
        ' leaves these fields at their defaults.
        If SeriesTag = "PURC" Then
            NewMAs.PrintName = "PURCHASE"
            NewMAs.V1 = 2
            NewMAs.V2 = 13
            NewMAs.DefGrp = 24
            NewMAs.T100 = "Purchase"
        End If

        If SeriesTag = "SRET" Then
            NewMAs.PrintName = "SALE_RETURN"
            NewMAs.V1 = 3
            NewMAs.V2 = 14
            NewMAs.DefGrp = 31
            NewMAs.T100 = "Sales Return"
        End If


        If SeriesTag = "MREC" Then
            NewMAs.PrintName = "MATERIAL_RECEIPT"
            NewMAs.V1 = 4
            NewMAs.V2 = 11
            NewMAs.DefGrp = 40
            NewMAs.T100 = "Material Received from Party"
        End If

        If SeriesTag = "STRA" Then
            NewMAs.PrintName = "STOCK_TRANSFER"
            NewMAs.V1 = 5
            NewMAs.V2 = 22
            NewMAs.DefGrp = 46
            NewMAs.T100 = "Stock Transfer"
        End If


        If SeriesTag = "PROD" Then
            NewMAs.PrintName = "PRODUCTION"
            NewMAs.V1 = 6
            NewMAs.V2 = 24
            NewMAs.DefGrp = 49
            NewMAs.T100 = "Production Voucher"
        End If


        If SeriesTag = "UNAS" Then
            NewMAs.PrintName = "UNASSEMBLE"
            NewMAs.V1 = 7
            NewMAs.V2 = 25
            NewMAs.DefGrp = 51
            NewMAs.T100 = "Un-Assemble Voucher"
        End If

        If SeriesTag = "STJR" Then
            NewMAs.PrintName = "STOCK_JOURNAL"
            NewMAs.V1 = 8
            NewMAs.V2 = 23
            NewMAs.DefGrp = 50
            NewMAs.T100 = "Stock Journal"
        End If


        If SeriesTag = "SALE" Then
            NewMAs.PrintName = "SALE"
            NewMAs.V1 = 9
            NewMAs.V2 = 12
            NewMAs.DefGrp = 29
            NewMAs.T100 = "Sales"
        End If

        If SeriesTag = "PRET" Then
            NewMAs.PrintName = "PURCHASE_RETURN"
            NewMAs.V1 = 10
            NewMAs.V2 = 15
            NewMAs.DefGrp = 25
            NewMAs.T100 = "Purchase Return"
        End If

        If SeriesTag = "MISS" Then
            NewMAs.PrintName = "MATERIAL_ISSUE"
            NewMAs.V1 = 11
            NewMAs.V2 = 10
            NewMAs.DefGrp = 43
            NewMAs.T100 = "Material Issue to Party"
        End If

        If SeriesTag = "SORD" Then
            NewMAs.PrintName = "SALE_ORDER"
            NewMAs.V1 = 12
            NewMAs.V2 = 8
            NewMAs.DefGrp = 28
            NewMAs.T100 = "Sales Orders"
        End If


        If SeriesTag = "PORD" Then
            NewMAs.PrintName = "PURCHASE_ORDER"
            NewMAs.V1 = 13
            NewMAs.V2 = 9
            NewMAs.DefGrp = 23
            NewMAs.T100 = "Purchase Orders"
        End If



        If SeriesTag = "RECE" Then
            NewMAs.PrintName = "RECEIPT"
            NewMAs.V1 = 14
            NewMAs.V2 = 17
            NewMAs.DefGrp = 32
            NewMAs.T100 = "Receipt"
        End If


        If SeriesTag = "CONT" Then
            NewMAs.PrintName = "CONTRA"
            NewMAs.V1 = 15
            NewMAs.V2 = 19
            NewMAs.DefGrp = 36
            NewMAs.T100 = "Contra"
        End If

        If SeriesTag = "JOUR" Then
            NewMAs.PrintName = "JOURNAL"
            NewMAs.V1 = 16
            NewMAs.V2 = 18
            NewMAs.DefGrp = 34
            NewMAs.T100 = "Journal"
        End If


        If SeriesTag = "DNOTE" Then
            NewMAs.PrintName = "DR_NOTE"
            NewMAs.V1 = 17
            NewMAs.V2 = 20
            NewMAs.DefGrp = 37
            NewMAs.T100 = "Debit Note (W/o Qty.)"
        End If

        If SeriesTag = "CNOTE" Then
            NewMAs.PrintName = "CR_NOTE"
            NewMAs.V1 = 18
            NewMAs.V2 = 21
            NewMAs.DefGrp = 38
            NewMAs.T100 = "Credit Note (W/o Qty.)"
        End If

        If SeriesTag = "PAYM" Then
            NewMAs.PrintName = "PAYMENT"
            NewMAs.V1 = 19
            NewMAs.V2 = 16
            NewMAs.DefGrp = 33
            NewMAs.T100 = "Payment"
        End If

        If SeriesTag = "SQUOT" Then
            NewMAs.PrintName = "SALE_QUOTATION"
            NewMAs.V1 = 26
            NewMAs.V2 = 6
            NewMAs.DefGrp = 26
            NewMAs.T100 = "Sales Quotations"
        End If

        If SeriesTag = "PQUOT" Then
            NewMAs.PrintName = "PURCHASE_QUOTATION"
            NewMAs.V1 = 27
            NewMAs.V2 = 7
            NewMAs.DefGrp = 22
            NewMAs.T100 = "Purchase Quotations"
        End If

        If SeriesTag = "GateIN" Then
            NewMAs.PrintName = "Gate_Pass_IN"
            NewMAs.V1 = 28
            NewMAs.V2 = 1
            NewMAs.DefGrp = 39
            NewMAs.T100 = "Gate Pass IN"
        End If

        If SeriesTag = "GateOUT" Then
            NewMAs.PrintName = "Gate_Pass_Out"
            NewMAs.V1 = 29
            NewMAs.V2 = 2
            NewMAs.DefGrp = 44
            NewMAs.T100 = "Gate Pass Out"
        End If

        If SeriesTag = "WorkOrd" Then
            NewMAs.PrintName = "Work_Order"
            NewMAs.V1 = 30
            NewMAs.V2 = 3
            NewMAs.DefGrp = 48
            NewMAs.T100 = "Work Order"
        End If

        If SeriesTag = "Indent" Then
            NewMAs.PrintName = "Indent"
            NewMAs.V1 = 31
            NewMAs.V2 = 4
            NewMAs.DefGrp = 45
            NewMAs.T100 = "Indent"
        End If

        If SeriesTag = "PURREQ" Then
            NewMAs.PrintName = "Purchase_Requisition"
            NewMAs.V1 = 32
            NewMAs.V2 = 5
            NewMAs.DefGrp = 21
            NewMAs.T100 = "Purchase Requisition"
        End If


        'Quality check
        If SeriesTag = "QCIN" Then
            NewMAs.PrintName = "QCMaterial_In"
            NewMAs.V1 = 33
            NewMAs.V2 = 26
            NewMAs.DefGrp = 41
            NewMAs.T100 = "Quality Check Material In"
        End If


        If SeriesTag = "QCOUT" Then
            NewMAs.PrintName = "QCMaterial_Out"
            NewMAs.V1 = 34
            NewMAs.V2 = 27
            NewMAs.DefGrp = 42
            NewMAs.T100 = "Quality Check Material Out"
        End If

        If SeriesTag = "PACK" Then
            NewMAs.PrintName = "Packing_List"
            NewMAs.V1 = 35
            NewMAs.V2 = 28
            NewMAs.DefGrp = 30
            NewMAs.T100 = "Packing List"
        End If

        If SeriesTag = "PSTK" Then
            NewMAs.PrintName = "PStk_Taking"
            NewMAs.V1 = 36
            NewMAs.V2 = 29
            NewMAs.DefGrp = 47
            NewMAs.T100 = "Pysical Stock Verification"
        End If


        If SeriesTag = "OPSO" Then
            NewMAs.PrintName = "OpenSalesOrder"
            NewMAs.V1 = 37
            NewMAs.V2 = 29
            NewMAs.DefGrp = 27
            NewMAs.T100 = "Open Sales Order"
        End If

        If SeriesTag = "OPPO" Then
            NewMAs.PrintName = "OpenPurchaseOrder"
            NewMAs.V1 = 38
            NewMAs.V2 = 29
            NewMAs.DefGrp = 35
            NewMAs.T100 = "Open Purchase Order"
        End If

        '40– ICI – Internal Challan Issue
        '41– ICR – Internal Challan Receipt

        If SeriesTag = "ICI" Then
            NewMAs.PrintName = "Internal_Challan_Issue"
            NewMAs.V1 = 40
            NewMAs.V2 = 22
            NewMAs.DefGrp = 46
            NewMAs.T100 = "Internal_Challan_Issue"
        End If
        If SeriesTag = "ICR" Then
            NewMAs.PrintName = "Internal_Challan_Receipt"
            NewMAs.V1 = 41
            NewMAs.V2 = 22
            NewMAs.DefGrp = 46
            NewMAs.T100 = "Internal_Challan_Receipt"
        End If

        ' These shared defaults are applied to every tag after the preset blocks, so they win over
        ' any value a block set for the same field.
        NewMAs.ParentGrp = 0
        NewMAs.V2 = 20
        NewMAs.V3 = 37
        NewMAs.V4 = 8
        NewMAs.V5 = 0
        NewMAs.V6 = 1
        NewMAs.V7 = 1
        NewMAs.V8 = 0
        NewMAs.V44 = 1
        NewMAs.V45 = 1
        ' Captions for up to five printed copies, in order from original to extra.
        NewMAs.T1 = "Original Copy"
        NewMAs.T2 = "Duplicate Copy"
        NewMAs.T3 = "Triplicate Copy"
        NewMAs.T4 = "Quadruplicate"
        NewMAs.T5 = "Extra Copy"
        NewMAs.V9 = 1

        NewMAs.B1 = 1
        NewMAs.B2 = 1
        NewMAs.B6 = 1
        NewMAs.B8 = 1
        NewMAs.B17 = 1

        ' The master type is chosen the same way as in FormatNameExists, so the duplicate check
        ' searches the same type the record is saved under.
        If PrintingTypeInvAccount = 1 Then
            SaveAllMaster(NewMAs, 105)
        Else
            SaveAllMaster(NewMAs, 106)

        End If


        If ModMasterCode > 0 Then
            Master_AltM = NewMAs.Name
            Me.Close()

            Exit Sub
        End If
        ' The name is handed back only when the caller asked for it, and the flag is cleared after
        ' use.
        If Master_F3New = True Then
            Master_F3 = NewMAs.Name
            Master_F3New = False
            Me.Close()

            Exit Sub
        End If

        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        Me.Close()

        Exit Sub
    End Sub

    ''' <summary>
    ''' Escape closes without saving. In WinForms a form-level KeyDown fires while a child control
    ''' has focus only when KeyPreview is on.
    ''' </summary>
    Private Sub frmVchSeries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub

    Private Sub cmdQuit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtSeriesName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSeriesName.Load

    End Sub

    Private Sub txtSeriesName_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSeriesName.Validated
        ' Checking Blank Data process
        If Len(Trim(txtSeriesName.TextBox1.Text)) = 0 And refreshTest = False Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Format Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            ' frmMsgOk is used through its default instance; disposing it after each dialog makes
            ' the next reference create a fresh instance.
            frmMsgOk.Dispose()
            Me.txtSeriesName.Focus()
        End If
        If FormatNameExists() Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Format Name Already Exists."


            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.txtSeriesName.Focus()
        End If

    End Sub

    ' Looks under the master type Save uses: 105 when PrintingTypeInvAccount is 1, else 106.
    Private Function FormatNameExists() As Boolean
        ' The lookup key is SeriesTag, a hyphen, then the typed name: tag "SALE" with name "A4"
        ' looks up "SALE-A4". The name is not trimmed, so "A4 " is a different key.
        Dim found As Long = CLng(C_MS.MasterSeriesIDName2Code(SeriesTag & "-" & txtSeriesName.TextBox1.Text, IIf(PrintingTypeInvAccount = 1, 105, 106)))
        ' Found 0 gives False. Found 57 while editing code 57 gives False, but found 57 while
        ' creating (ModMasterCode 0) gives True.
        Return found > 0 And ModMasterCode <> found
    End Function

    Private Sub frmVchSeries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Edit mode loads the stored record, shows its name and replaces SeriesTag with the stored
        ' alias, so later duplicate lookups use that alias. In create mode nothing changes and the
        ' caller's SeriesTag stays in use.
        If ModMasterCode > 0 Then
            'update
            Dim newMaster As udtMasterVchSeries
            newMaster = LoadVchSeries(ModMasterCode)
            Me.txtSeriesName.TextBox1.Text = newMaster.Name
            SeriesTag = newMaster.AliasName


        Else

        End If
    End Sub

End Class
