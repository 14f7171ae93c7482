' Edits the transport, e-way bill and e-invoice details of one voucher, keyed by FormID, and keeps
' them as one VchTransport row. The caller sets the public fields before showing the form. Load
' fills the controls from those fields and from the shared MasterStuctures.udtTransport, then lets
' any saved VchTransport row overwrite them. Text_Change handlers on the Y/N and list boxes show
' or hide the dependent fields through lblSetting and the dispatch handlers. Saving copies every
' control back into udtTransport, replaces the VchTransport row for FormID, sets
' CompInfo.YesNoClick to 1 and closes.
Imports ADODB
Public Class frmTransport
    ''' <summary>
    ''' Key of the voucher whose transport row is read on load and deleted and rewritten on save;
    ''' single quotes in it are doubled before it is put into the SQL text.
    ''' </summary>
    Public FormID As String
    ''' <summary>
    ''' Display text of the voucher date; Load puts it into all three date boxes, but the transport
    ''' date box is reformatted from VchDate later in Load.
    ''' </summary>
    Public tmpVchDate As String
    ''' <summary>
    ''' Starting value of the transport, e-way bill and acknowledgement dates, until a saved row
    ''' replaces them.
    ''' </summary>
    Public VchDate As Date
    ''' <summary>
    ''' When True, Load shows the e-invoice Y/N box and forces it to Y; when False it hides the box
    ''' and forces N, whatever udtTransport held.
    ''' </summary>
    Public EnableEInvoice As Boolean
    ''' <summary>
    ''' Compared with the configured e-way bill base amount: at or above it Load sets e-way required
    ''' to Y, below it the value from udtTransport stays. Example: base 50000 and net 50000 gives Y,
    ''' net 49999 keeps the earlier value.
    ''' </summary>
    Public VchNetAmt As Double
    Public EnableEWayBill As Boolean
    ''' <summary>
    ''' Picks the default sub type in Load: 2 or 3 gives Export, 1 gives Supply, and any other value
    ''' keeps the automatic entry.
    ''' </summary>
    Public STypes_TypeTrans As Integer
    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' udtTransport is shared beyond this form, so it is filled from the controls first and
        ' holds the edited values in memory as well as in the row written below.
        MasterStuctures.udtTransport.TransportName = txtTransport.TextBox1.Text
        ' lblUin holds the transporter's GSTIN, from the transport master or from the saved row, and
        ' is stored as TransportID.
        MasterStuctures.udtTransport.TransportID = lblUin.Text()
        ' Transport names are looked up in master group 70 throughout this form; the same lookup
        ' is repeated for the TransportCode column of the insert.
        MasterStuctures.udtTransport.TransportCode = GlobalConstant.C_MS.MasterName2Code(MasterStuctures.udtTransport.TransportName, 70, 0)
        MasterStuctures.udtTransport.GrNo = txtGRRRNo.TextBox1.Text
        MasterStuctures.udtTransport.Transportstation = txtStation.TextBox1.Text
        ' Dates are kept as dd-MMM-yyyy text, which names the month, so day and month cannot swap
        ' when the text is later put between # delimiters; the value comes from TextDateBefore,
        ' not from the shown text.
        MasterStuctures.udtTransport.Dated = Format(txtDateT.TextDateBefore, "dd-MMM-yyyy")
        MasterStuctures.udtTransport.Vechile = txtVechileNo.TextBox1.Text
        MasterStuctures.udtTransport.PinNo = txtPinNo.TextBox1.Text
        ' Y/N boxes become booleans through MasterYesNo2TrueFalse; Load turns them back with
        ' MasterTrueFalse2YesNo.
        MasterStuctures.udtTransport.EwayRequire = MasterYesNo2TrueFalse(txtEWayBill.TextBox1.Text)
        MasterStuctures.udtTransport.EwayInvRequire = MasterYesNo2TrueFalse(txtEInvReq.TextBox1.Text)
        MasterStuctures.udtTransport.GenEWayEInv = MasterYesNo2TrueFalse(txtGenEWayEInv.TextBox1.Text)
        ' Mode text maps to codes Road 1, Rail 2, Air 3, Ship 4, the same numbers Load maps back;
        ' text matching none of them leaves ModeTransport at its earlier value in udtTransport.
        If txtMode.TextBox1.Text = "Road" Then MasterStuctures.udtTransport.ModeTransport = "1"
        If txtMode.TextBox1.Text = "Rail" Then MasterStuctures.udtTransport.ModeTransport = "2"
        If txtMode.TextBox1.Text = "Air" Then MasterStuctures.udtTransport.ModeTransport = "3"
        If txtMode.TextBox1.Text = "Ship" Then MasterStuctures.udtTransport.ModeTransport = "4"

        ' Transaction types map to 1 to 4 and the automatic entry to 5; as with the mode,
        ' unmatched text keeps the earlier code.
        If txtTransationType.TextBox1.Text = "Regular" Then MasterStuctures.udtTransport.TransactionType = 1
        If txtTransationType.TextBox1.Text = "Bill To-Ship To" Then MasterStuctures.udtTransport.TransactionType = 2
        If txtTransationType.TextBox1.Text = "Bill From-Dispatch From" Then MasterStuctures.udtTransport.TransactionType = 3
        If txtTransationType.TextBox1.Text = "Combination of 2 and 3" Then MasterStuctures.udtTransport.TransactionType = 4
        If txtTransationType.TextBox1.Text = "<<-- Select Automatically -->>" Then MasterStuctures.udtTransport.TransactionType = 5

        ' Sub types map to 1 to 9 in list order, with 10 for the automatic entry; Load reverses
        ' this table, so the two must change together.
        If txtSubType.TextBox1.Text = "Supply" Then MasterStuctures.udtTransport.SubWayType = 1
        If txtSubType.TextBox1.Text = "Export" Then MasterStuctures.udtTransport.SubWayType = 2
        If txtSubType.TextBox1.Text = "Job Work" Then MasterStuctures.udtTransport.SubWayType = 3
        If txtSubType.TextBox1.Text = "SKD/CKD/Lots" Then MasterStuctures.udtTransport.SubWayType = 4
        If txtSubType.TextBox1.Text = "Recipient Not Known" Then MasterStuctures.udtTransport.SubWayType = 5
        If txtSubType.TextBox1.Text = "For Own Use" Then MasterStuctures.udtTransport.SubWayType = 6
        If txtSubType.TextBox1.Text = "Exhibition or Fairs" Then MasterStuctures.udtTransport.SubWayType = 7
        If txtSubType.TextBox1.Text = "Lines Sales" Then MasterStuctures.udtTransport.SubWayType = 8
        If txtSubType.TextBox1.Text = "Others" Then MasterStuctures.udtTransport.SubWayType = 9
        If txtSubType.TextBox1.Text = "<<-- Select Automatically -->>" Then MasterStuctures.udtTransport.SubWayType = 10

        ' The distance stays text here and becomes a number only when the insert is built.
        MasterStuctures.udtTransport.DisInKM = txtDisKM.TextBox1.Text
        MasterStuctures.udtTransport.DispatchReq = MasterYesNo2TrueFalse(txtDispatch.TextBox1.Text)

        ' T1 to T8 carry the dispatch-from name, four address lines, place, pincode and GSTIN in
        ' that order; Load reads them back into the same boxes.
        MasterStuctures.udtTransport.T1 = txtDispatchName.TextBox1.Text
        MasterStuctures.udtTransport.T2 = txtDispatchAdd1.TextBox1.Text
        MasterStuctures.udtTransport.T3 = txtDispatchAdd2.TextBox1.Text
        MasterStuctures.udtTransport.T4 = txtDispatchAdd3.TextBox1.Text
        MasterStuctures.udtTransport.T5 = txtDispatchAdd4.TextBox1.Text
        MasterStuctures.udtTransport.T6 = txtDispatchPlace.TextBox1.Text
        MasterStuctures.udtTransport.T7 = txtDispatchPincode.TextBox1.Text
        MasterStuctures.udtTransport.T8 = txtDispatchGSTIN.TextBox1.Text

        ' The state name becomes a master code through group 56; Load turns the code back with
        ' MasterCode2Name.
        MasterStuctures.udtTransport.DispatchState = GlobalConstant.C_MS.MasterName2Code(txtDispatchState.TextBox1.Text, 56, 0)
        MasterStuctures.udtTransport.EWayBillNo = txtEwayBillNo.TextBox1.Text
        MasterStuctures.udtTransport.EWayBillDate = Format(txtEWayBillDateT.TextDateBefore, "dd-MMM-yyyy")
        MasterStuctures.udtTransport.EInvAckNo = txtEInvAckNo.TextBox1.Text
        MasterStuctures.udtTransport.EInvAckDate = Format(txtEWayInvAckDateT.TextDateBefore, "dd-MMM-yyyy")
        MasterStuctures.udtTransport.EInvIRN = txtEInvIRN.TextBox1.Text

        ' Deleting the row for this FormID before the insert leaves one row for it after a
        ' successful save, so Load does not read earlier copies.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchTransport where  FormID = '" & Replace(FormID, "'", "''") & "'", 1)
        Dim intCount As Integer
        Dim strValue As String
        ' Each Galaxy pairs a column name with the text that goes into the values list: strings go
        ' through KP_StringValue, numbers and booleans are added as they are, and dates are
        ' wrapped in # delimiters.
        Dim clsColl As New List(Of Galaxy)
        clsColl.Add(New Galaxy("FormID ", KP_StringValue(FormID)))
        ' VchCode, VchType and VchNo are written as 0 and empty; the row is tied to its voucher
        ' only through FormID.
        clsColl.Add(New Galaxy("VchCode", 0))
        clsColl.Add(New Galaxy("VchType", 0))
        clsColl.Add(New Galaxy("VchNo", KP_StringValue("")))
        clsColl.Add(New Galaxy("Transport", KP_StringValue(MasterStuctures.udtTransport.TransportName)))
        clsColl.Add(New Galaxy("TransportCode", GlobalConstant.C_MS.MasterName2Code(MasterStuctures.udtTransport.TransportName, 70, 0)))
        clsColl.Add(New Galaxy("TransportID", KP_StringValue(lblUin.Text)))
        clsColl.Add(New Galaxy("GRNo", KP_StringValue(MasterStuctures.udtTransport.GrNo)))
        clsColl.Add(New Galaxy("Station", KP_StringValue(MasterStuctures.udtTransport.Transportstation)))
        clsColl.Add(New Galaxy("Dated", "#" & MasterStuctures.udtTransport.Dated & "#"))
        clsColl.Add(New Galaxy("Vechile", KP_StringValue(MasterStuctures.udtTransport.Vechile)))
        clsColl.Add(New Galaxy("PinNo", KP_StringValue(MasterStuctures.udtTransport.PinNo)))
        clsColl.Add(New Galaxy("EwayRequire", MasterStuctures.udtTransport.EwayRequire))
        clsColl.Add(New Galaxy("EwayInvRequire", MasterStuctures.udtTransport.EwayInvRequire))
        clsColl.Add(New Galaxy("GenEWayEInv", MasterStuctures.udtTransport.GenEWayEInv))

        clsColl.Add(New Galaxy("ModeTransport", KP_StringValue(MasterStuctures.udtTransport.ModeTransport)))
        ' Val reads the leading number of the text, so 120 and 120 km both store 120, and an empty
        ' or non-numeric box stores 0.
        clsColl.Add(New Galaxy("DisInKm", Val(MasterStuctures.udtTransport.DisInKM)))
        clsColl.Add(New Galaxy("SubWayType", MasterStuctures.udtTransport.SubWayType))
        clsColl.Add(New Galaxy("TransactionType", MasterStuctures.udtTransport.TransactionType))
        clsColl.Add(New Galaxy("DispatchReq", MasterStuctures.udtTransport.DispatchReq))
        clsColl.Add(New Galaxy("T1", KP_StringValue(MasterStuctures.udtTransport.T1)))
        clsColl.Add(New Galaxy("T2", KP_StringValue(MasterStuctures.udtTransport.T2)))
        clsColl.Add(New Galaxy("T3", KP_StringValue(MasterStuctures.udtTransport.T3)))
        clsColl.Add(New Galaxy("T4", KP_StringValue(MasterStuctures.udtTransport.T4)))
        clsColl.Add(New Galaxy("T5", KP_StringValue(MasterStuctures.udtTransport.T5)))
        clsColl.Add(New Galaxy("T6", KP_StringValue(MasterStuctures.udtTransport.T6)))
        clsColl.Add(New Galaxy("T7", KP_StringValue(MasterStuctures.udtTransport.T7)))
        clsColl.Add(New Galaxy("T8", KP_StringValue(MasterStuctures.udtTransport.T8)))
        clsColl.Add(New Galaxy("DispatchState", MasterStuctures.udtTransport.DispatchState))
        clsColl.Add(New Galaxy("EWayBillNo", KP_StringValue(MasterStuctures.udtTransport.EWayBillNo)))
        clsColl.Add(New Galaxy("EWayBillDate", "#" & Format(MasterStuctures.udtTransport.EWayBillDate, "dd-MMM-yyyy") & "#"))
        clsColl.Add(New Galaxy("EInvAckNo", KP_StringValue(MasterStuctures.udtTransport.EInvAckNo)))
        clsColl.Add(New Galaxy("EInvAckDate", "#" & Format(MasterStuctures.udtTransport.EInvAckDate, "dd-MMM-yyyy") & "#"))
        clsColl.Add(New Galaxy("EInvIRN", KP_StringValue(MasterStuctures.udtTransport.EInvIRN)))
        ' Two passes over the same list build the column list and the values list, so the nth
        ' column lines up with the nth value; a comma goes before every item but the first. With
        ' items a, b, c the text becomes Insert into VchTransport (a,b,c) values (va,vb,vc ).
        strValue = ""
        strValue = strValue & "Insert into  VchTransport ("
        For intCount = 0 To clsColl.Count - 1
            If intCount > 0 Then
                strValue = strValue & ","
            End If
            strValue = strValue & clsColl.Item(intCount).ColumnName
        Next
        strValue = strValue & ") values ("
        For intCount = 0 To clsColl.Count - 1
            If intCount > 0 Then
                strValue = strValue & ","
            End If
            strValue = strValue & clsColl.Item(intCount).ColumnValue
        Next
        strValue = strValue & " )"
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strValue, 1)
        ' Only this path sets YesNoClick to 1; closing with Escape or the close label leaves it
        ' unchanged.
        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub
    Private Sub frmTransport_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes without saving; Alt+S or F2 runs the same save as the button.
        If e.KeyCode = Keys.Escape Then Me.Close()
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub
    Private Sub frmTransport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Under Mono an empty auto-sized label has no width and its window stays unmapped; the
        ' z-order Mono sets when the dialog shows then breaks at lblUin and leaves every box before
        ' it under PictureBox1. One pixel keeps it mapped, so the boxes show.
        lblUin.MinimumSize = New Size(1, 1)
        ' Empty until a transport name or a saved row fills it; save would store the designer dashes.
        lblUin.Text = ""
        ' Each date box gets the configured display format before it receives a date.
        txtDateT.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        txtEWayBillDateT.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        txtEWayInvAckDateT.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        ' TextDateBefore holds the date that save formats, TextBox1 the text shown; both are set
        ' so they start in step.
        txtDateT.TextDateBefore = VchDate
        txtEWayBillDateT.TextDateBefore = VchDate
        txtEWayInvAckDateT.TextDateBefore = VchDate
        txtDateT.TextBox1.Text = tmpVchDate
        txtEWayBillDateT.TextBox1.Text = tmpVchDate
        txtEWayInvAckDateT.TextBox1.Text = tmpVchDate

        ' The mode list defaults to Road, which save stores as code 1.
        txtMode.ListBox1.Items.Add("Air")
        txtMode.ListBox1.Items.Add("Rail")
        txtMode.ListBox1.Items.Add("Road")
        txtMode.ListBox1.Items.Add("Ship")
        txtMode.TextBox1.Text = "Road"
        txtMode.ListBox1.Text = "Road"

        ' The transaction type defaults to Regular, code 1.
        txtTransationType.ListBox1.Items.Add("<<-- Select Automatically -->>")
        txtTransationType.ListBox1.Items.Add("Regular")
        txtTransationType.ListBox1.Items.Add("Bill To-Ship To")
        txtTransationType.ListBox1.Items.Add("Bill From-Dispatch From")
        txtTransationType.ListBox1.Items.Add("Combination of 2 and 3")
        txtTransationType.TextBox1.Text = "Regular"
        txtTransationType.ListBox1.Text = "Regular"

        ' The sub type starts on the automatic entry, and STypes_TypeTrans may replace it just
        ' below.
        txtSubType.ListBox1.Items.Add("<<-- Select Automatically -->>")
        txtSubType.ListBox1.Items.Add("Supply")
        txtSubType.ListBox1.Items.Add("Export")
        txtSubType.ListBox1.Items.Add("Job Work")
        txtSubType.ListBox1.Items.Add("SKD/CKD/Lots")
        txtSubType.ListBox1.Items.Add("Recipient Not Known")
        txtSubType.ListBox1.Items.Add("For Own Use")
        txtSubType.ListBox1.Items.Add("Exhibition or Fairs")
        txtSubType.ListBox1.Items.Add("Lines Sales")
        txtSubType.ListBox1.Items.Add("Others")
        txtSubType.TextBox1.Text = "<<-- Select Automatically -->>"
        txtSubType.ListBox1.Text = "<<-- Select Automatically -->>"

        ' Example: STypes_TypeTrans 3 shows Export (code 2), 1 shows Supply (code 1), and 0 keeps
        ' the automatic entry (code 10).
        If STypes_TypeTrans = 3 Or STypes_TypeTrans = 2 Then
            txtSubType.TextBox1.Text = "Export"
            txtSubType.ListBox1.Text = "Export"
        ElseIf STypes_TypeTrans = 1 Then
            txtSubType.TextBox1.Text = "Supply"
            txtSubType.ListBox1.Text = "Supply"
        End If

        ' Values kept in udtTransport by an earlier save fill the boxes next, ahead of the saved
        ' row read at the end.
        txtTransport.TextBox1.Text = MasterStuctures.udtTransport.TransportName
        txtGRRRNo.TextBox1.Text = MasterStuctures.udtTransport.GrNo
        ' The transport date is rebuilt as dd-MM-yyyy from VchDate, replacing the tmpVchDate text
        ' set above.
        txtDateT.TextBox1.Text = Format(txtDateT.TextDateBefore, "dd-MM-yyyy")
        txtVechileNo.TextBox1.Text = MasterStuctures.udtTransport.Vechile
        txtStation.TextBox1.Text = MasterStuctures.udtTransport.Transportstation


        txtPinNo.TextBox1.Text = MasterStuctures.udtTransport.PinNo
        txtEWayBill.TextBox1.Text = MasterTrueFalse2YesNo(MasterStuctures.udtTransport.EwayRequire)
        txtEInvReq.TextBox1.Text = MasterTrueFalse2YesNo(MasterStuctures.udtTransport.EwayInvRequire)
        txtGenEWayEInv.TextBox1.Text = MasterTrueFalse2YesNo(MasterStuctures.udtTransport.GenEWayEInv)
        txtDisKM.TextBox1.Text = MasterStuctures.udtTransport.DisInKM
        txtEwayBillNo.TextBox1.Text = MasterStuctures.udtTransport.EWayBillNo


        ' E-invoice availability overrides the value restored from udtTransport: enabled forces Y,
        ' disabled hides the box and forces N.
        If EnableEInvoice = True Then
            lblEInvReq.Enabled = True
            txtEInvReq.Visible = True
            txtEInvReq.TextBox1.Text = "Y"
        Else
            lblEInvReq.Enabled = False
            txtEInvReq.Visible = False
            txtEInvReq.TextBox1.Text = "N"
        End If
        If EnableEWayBill = True Then
            lblEWayReq.Enabled = True
            txtEWayBill.Visible = True
            ' Example: base 50000 and net 75000 sets Y; net 30000 keeps whatever udtTransport
            ' held.
            If VchNetAmt >= GlobalConstant.ConfGSTVij.udtGSTEWayBillDet.EWayBillBaseAmt Then
                txtEWayBill.TextBox1.Text = "Y"
            End If
        Else
            lblEWayReq.Enabled = False
            txtEWayBill.Visible = False
            txtEWayBill.TextBox1.Text = "N"
        End If
        ' The combined option shows only when both features are enabled. With both disabled the
        ' form shrinks to 194 pixels, putting the bottom label at 175 and the save button at 144
        ' so they stay inside it.
        If EnableEInvoice = True And EnableEWayBill = True Then
            lblEwayWithEinv.Enabled = True
            txtGenEWayEInv.Visible = True
        ElseIf EnableEInvoice = False And EnableEWayBill = False Then
            lblEwayWithEinv.Enabled = False
            txtGenEWayEInv.Visible = False
            Me.Height = 194
            lblBottom.Top = Me.Height - 19
            cmdSave.Top = Me.Height - 50
        Else
            lblEwayWithEinv.Enabled = False
            txtGenEWayEInv.Visible = False
        End If
        ' Both Y proposes generating them together; the saved row read below can still change it.
        If txtEInvReq.TextBox1.Text = "Y" And txtEWayBill.TextBox1.Text = "Y" Then
            txtGenEWayEInv.TextBox1.Text = "Y"
        End If

        Dim rsT As Recordset
        rsT = New Recordset

        ' A saved row for this voucher is read last, so its values override every default and flag
        ' applied above.
        rsT = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("select * from VchTransport  where  FormID = '" & Replace(FormID, "'", "''") & "'", 1)
        ' If several rows share the FormID, each pass overwrites the boxes and the last row read
        ' wins; with no row the values set above stay.
        While rsT.EOF = False
            txtTransport.TextBox1.Text = rsT.Fields("Transport").Value
            ' The GSTIN comes from the row after the name is set, so the stored value is the last
            ' one written to lblUin here.
            lblUin.Text = rsT.Fields("TransportID").Value
            txtGRRRNo.TextBox1.Text = rsT.Fields("GRNo").Value
            txtStation.TextBox1.Text = rsT.Fields("Station").Value
            txtDateT.TextBox1.Text = Format(rsT.Fields("Dated").Value, "dd-MM-yyyy")
            ' The date box gets both its shown text and its TextDateBefore value, since save
            ' formats from TextDateBefore.
            txtDateT.TextDateBefore = rsT.Fields("Dated").Value
            txtVechileNo.TextBox1.Text = rsT.Fields("Vechile").Value
            txtPinNo.TextBox1.Text = rsT.Fields("PinNo").Value
            txtEWayBill.TextBox1.Text = MasterTrueFalse2YesNo(rsT.Fields("EwayRequire").Value)
            txtEInvReq.TextBox1.Text = MasterTrueFalse2YesNo(rsT.Fields("EwayInvRequire").Value)
            txtGenEWayEInv.TextBox1.Text = MasterTrueFalse2YesNo(rsT.Fields("GenEWayEInv").Value)
            ' ModeTransport is saved as text, so Val turns it back into a number; a code outside 1
            ' to 4 leaves the mode as set above.
            If Val(rsT.Fields("ModeTransport").Value) = 1 Then txtMode.TextBox1.Text = "Road"
            If Val(rsT.Fields("ModeTransport").Value) = 2 Then txtMode.TextBox1.Text = "Rail"
            If Val(rsT.Fields("ModeTransport").Value) = 3 Then txtMode.TextBox1.Text = "Air"
            If Val(rsT.Fields("ModeTransport").Value) = 4 Then txtMode.TextBox1.Text = "Ship"
            ' Transaction and sub type codes outside their known ranges leave the list text as set
            ' above.
            If rsT.Fields("TransactionType").Value = 1 Then txtTransationType.TextBox1.Text = "Regular"
            If rsT.Fields("TransactionType").Value = 2 Then txtTransationType.TextBox1.Text = "Bill To-Ship To"
            If rsT.Fields("TransactionType").Value = 3 Then txtTransationType.TextBox1.Text = "Bill From-Dispatch From"
            If rsT.Fields("TransactionType").Value = 4 Then txtTransationType.TextBox1.Text = "Combination of 2 and 3"
            If rsT.Fields("TransactionType").Value = 5 Then txtTransationType.TextBox1.Text = "<<-- Select Automatically -->>"
            If rsT.Fields("SubWayType").Value = 1 Then txtSubType.TextBox1.Text = "Supply"
            If rsT.Fields("SubWayType").Value = 2 Then txtSubType.TextBox1.Text = "Export"
            If rsT.Fields("SubWayType").Value = 3 Then txtSubType.TextBox1.Text = "Job Work"
            If rsT.Fields("SubWayType").Value = 4 Then txtSubType.TextBox1.Text = "SKD/CKD/Lots"
            If rsT.Fields("SubWayType").Value = 5 Then txtSubType.TextBox1.Text = "Recipient Not Known"
            If rsT.Fields("SubWayType").Value = 6 Then txtSubType.TextBox1.Text = "For Own Use"
            If rsT.Fields("SubWayType").Value = 7 Then txtSubType.TextBox1.Text = "Exhibition or Fairs"
            If rsT.Fields("SubWayType").Value = 8 Then txtSubType.TextBox1.Text = "Lines Sales"
            If rsT.Fields("SubWayType").Value = 9 Then txtSubType.TextBox1.Text = "Others"
            If rsT.Fields("SubWayType").Value = 10 Then txtSubType.TextBox1.Text = "<<-- Select Automatically -->>"
            txtDisKM.TextBox1.Text = rsT.Fields("DisInKm").Value
            txtDispatch.TextBox1.Text = MasterTrueFalse2YesNo(rsT.Fields("DispatchReq").Value)

            txtDispatchName.TextBox1.Text = rsT.Fields("T1").Value
            txtDispatchAdd1.TextBox1.Text = rsT.Fields("T2").Value
            txtDispatchAdd2.TextBox1.Text = rsT.Fields("T3").Value
            txtDispatchAdd3.TextBox1.Text = rsT.Fields("T4").Value
            txtDispatchAdd4.TextBox1.Text = rsT.Fields("T5").Value
            txtDispatchPlace.TextBox1.Text = rsT.Fields("T6").Value
            txtDispatchPincode.TextBox1.Text = rsT.Fields("T7").Value
            txtDispatchGSTIN.TextBox1.Text = rsT.Fields("T8").Value

            ' The stored state code is turned back into the name the state box shows.
            txtDispatchState.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(rsT.Fields("DispatchState").Value)
            txtEwayBillNo.TextBox1.Text = rsT.Fields("EWayBillNo").Value
            txtEInvAckNo.TextBox1.Text = rsT.Fields("EInvAckNo").Value
            txtEInvIRN.TextBox1.Text = rsT.Fields("EInvIRN").Value
            ' Only the two GST dates are checked for DBNull; when null, their boxes keep the
            ' voucher date.
            If IsDBNull(rsT.Fields("EWayBillDate").Value) = False Then
                txtEWayBillDateT.TextBox1.Text = Format(rsT.Fields("EWayBillDate").Value, "dd-MM-yyyy")
                txtEWayBillDateT.TextDateBefore = rsT.Fields("EWayBillDate").Value
            End If
            If IsDBNull(rsT.Fields("EInvAckDate").Value) = False Then
                txtEWayInvAckDateT.TextBox1.Text = Format(rsT.Fields("EInvAckDate").Value, "dd-MM-yyyy")
                txtEWayInvAckDateT.TextDateBefore = rsT.Fields("EInvAckDate").Value
            End If
            rsT.MoveNext()
        End While
        rsT.Close()
    End Sub

    ''' <summary>
    ''' Looks the typed name up in transport master group 70. A code above zero fills lblUin with
    ''' that master's GSTIN; anything else clears it, so save stores an empty TransportID. The
    ''' caption is the same in both branches.
    ''' </summary>
    Private Sub txtTransport_Text_Change(sender As Object, e As EventArgs) Handles txtTransport.Text_Change
        Dim MasterCode As Long
        MasterCode = GlobalConstant.C_MS.MasterName2Code(txtTransport.TextBox1.Text, 70, 0)
        If MasterCode > 0 Then
            lblGSTTin.Text = "GSTIN / UIN : "
            lblUin.Text = C_MConfig.LoadTransportMaster(MasterCode).GSTTIN
        Else
            lblGSTTin.Text = "GSTIN / UIN : "
            lblUin.Text = ""
        End If
    End Sub

    Private Sub txtTransport_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTransport.Text_KeyDown
        ' F3, Alt+C or Ctrl+C opens the transport master in add mode, only for users with add
        ' rights.
        If e.KeyCode = Keys.F3 Or (e.Alt = True And e.KeyCode = Keys.C) Or (e.Control = True And e.KeyCode = Keys.C) Then
            If ConfUserControl.MasterDetails.Transport_Add = False Then Exit Sub
            frmF3Transport.Master_F3New = True
            ' Master_F3 is cleared first, so an empty value after the dialog means nothing was
            ' added.
            Master_F3 = ""
            frmF3Transport.lblTitle.Text = "Transport Master - Add"
            frmF3Transport.CreateF3MasterCode = 70
            frmF3Transport.ShowDialog(Me)
            frmF3Transport.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is reduced to the new name alone and selected, then the text is set, so the
            ' box shows exactly the added master.
            txtTransport.ListBox1.Items.Clear()
            txtTransport.ListBox1.Items.Add(Master_F3)
            txtTransport.ListBox1.SelectedIndex = 0
            txtTransport.TextBox1.Text = Master_F3
            ' Both shared result variables are reset so later dialogs start empty.
            Master_F3 = ""
            Master_AltM = ""
        End If
        ' Alt+M or Ctrl+M opens the current transport master for editing, only for users with
        ' modify rights.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Transport_Modify = False Then Exit Sub
            frmF3Transport.lblTitle.Text = "Transport Master - Modify"
            ' The GSTIN is cleared before the dialog. After a save Text_Change looks it up again,
            ' also when the name is unchanged; a cancelled dialog restores the previous text.
            Dim strGSTTin As String = lblGSTTin.Text
            Dim strUin As String = lblUin.Text
            lblGSTTin.Text = ""
            lblUin.Text = ""
            frmF3Transport.CreateF3MasterCode = 70
            frmF3Transport.ModMasterCode = CInt(GlobalConstant.C_MS.MasterName2Code(txtTransport.TextBox1.Text, 70, 0))
            frmF3Transport.ShowDialog(Me)
            frmF3Transport.Dispose()
            ' Master_AltM is empty when the dialog returns no name; the GSTIN labels then get back
            ' the values kept above.
            If Master_AltM = "" Then
                lblGSTTin.Text = strGSTTin
                lblUin.Text = strUin
                Exit Sub
            End If
            txtTransport.ListBox1.Items.Clear()
            txtTransport.ListBox1.Items.Add(Master_AltM)
            txtTransport.ListBox1.SelectedIndex = 0
            txtTransport.TextBox1.Text = Master_AltM
            txtTransport_Text_Change(sender, e)
            Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' Recomputes which e-way bill and e-invoice fields show from the two Y/N boxes. Both boxes'
    ''' Text_Change handlers call it, so the result depends only on their current texts, not on
    ''' which changed last.
    ''' </summary>
    Private Sub lblSetting()
        ' E-way Y shows the bill date, distance, mode, bill number and sub type.
        If txtEWayBill.TextBox1.Text = "Y" Then
            lblDistance.Enabled = True
            lblModeTrans.Enabled = True
            lblEWay.Enabled = True
            lblEWayDate.Enabled = True
            txtEWayBillDateT.Visible = True
            txtDisKM.Visible = True
            txtMode.Visible = True
            txtEwayBillNo.Visible = True
            txtSubType.Visible = True
            lblSubType.Enabled = True

        Else
            lblDistance.Enabled = False
            lblModeTrans.Enabled = False
            lblEWay.Enabled = False
            lblEWayDate.Enabled = False
            txtEWayBillDateT.Visible = False
            txtDisKM.Visible = False
            txtMode.Visible = False
            txtEwayBillNo.Visible = False
            txtSubType.Visible = False
            lblSubType.Enabled = False

        End If
        ' E-invoice Y shows the transaction type and the acknowledgement number, date and (below)
        ' IRN.
        If txtEInvReq.TextBox1.Text = "Y" Then
            lblTransType.Enabled = True
            txtTransationType.Visible = True
            lblEAckNo.Enabled = True
            lblAckDate.Visible = True
            txtEInvAckNo.Visible = True
            lblAckDate.Enabled = True
            txtEWayInvAckDateT.Visible = True
        Else
            lblTransType.Enabled = False
            txtTransationType.Visible = False
            lblEAckNo.Enabled = False
            lblAckDate.Visible = False
            txtEInvAckNo.Visible = False
            lblAckDate.Enabled = False
            txtEWayInvAckDateT.Visible = False
        End If
        ' This block runs after the e-invoice one and alone decides the transaction type: it shows
        ' when either box is Y. Example: e-way Y with e-invoice N hides it above but shows it
        ' here.
        If txtEWayBill.TextBox1.Text = "Y" Or txtEInvReq.TextBox1.Text = "Y" Then
            lblTransType.Enabled = True
            txtTransationType.Visible = True
        Else
            lblTransType.Enabled = False
            txtTransationType.Visible = False
        End If
        ' The IRN box follows lblEAckNo, which the e-invoice block just set, so it shows only with
        ' e-invoice Y.
        If lblEAckNo.Enabled = True Then
            lblEIrn.Enabled = True
            txtEInvIRN.Visible = True
        Else
            lblEIrn.Enabled = False
            txtEInvIRN.Visible = False
        End If
        ' The combined option is forced to N and hidden when either box is N, and shown only when
        ' both are Y. A text that is neither, such as empty, skips both blocks and leaves it as it
        ' was.
        If txtEWayBill.TextBox1.Text = "N" Or txtEInvReq.TextBox1.Text = "N" Then
            txtGenEWayEInv.TextBox1.Text = "N"
            txtGenEWayEInv.Visible = False
            lblEwayWithEinv.Enabled = False
        End If
        If txtEWayBill.TextBox1.Text = "Y" And txtEInvReq.TextBox1.Text = "Y" Then
            txtGenEWayEInv.Visible = True
            lblEwayWithEinv.Enabled = True
        End If

    End Sub


    Private Sub txtEWayBill_Text_Change(sender As Object, e As EventArgs) Handles txtEWayBill.Text_Change
        lblSetting()
    End Sub

    Private Sub txtGRRRNo_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGRRRNo.Text_KeyDown
        ' F4Id picks which list frmF4List shows (1 here, 2 for vehicle, 3 for station, 4 for pin);
        ' the box then takes whatever Master_AltM holds after the dialog.
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 1
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtGRRRNo.TextBox1.Text = Master_AltM
        End If
    End Sub

    Private Sub txtVechileNo_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVechileNo.Text_KeyDown
        ' Same pattern as the GR box, using list 2.
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 2
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtVechileNo.TextBox1.Text = Master_AltM
        End If
    End Sub

    Private Sub txtStation_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStation.Text_KeyDown
        ' Same pattern, using list 3.
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 3
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtStation.TextBox1.Text = Master_AltM
        End If
    End Sub

    Private Sub txtPinNo_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPinNo.Text_KeyDown
        ' Same pattern, using list 4.
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = 4
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtPinNo.TextBox1.Text = Master_AltM
        End If
    End Sub

    Private Sub txtEWayBill_Load(sender As Object, e As EventArgs) Handles txtEWayBill.Load
    End Sub

    Private Sub txtDispatch_Load(sender As Object, e As EventArgs) Handles txtDispatch.Load
    End Sub

    Private Sub txtDispatch_Text_Change(sender As Object, e As EventArgs) Handles txtDispatch.Text_Change
        ' Dispatch Y shows the dispatch-from name, address lines, place, pincode, state and GSTIN;
        ' any other text hides them. Save reads these boxes whether shown or not.
        If txtDispatch.TextBox1.Text = "Y" Then
            lblDisName.Enabled = True
            txtDispatchName.Visible = True
            lblAdd1.Enabled = True
            txtDispatchAdd1.Visible = True
            lblAdd2.Enabled = True
            txtDispatchAdd2.Visible = True
            lblAdd3.Enabled = True
            txtDispatchAdd3.Visible = True
            lblAdd4.Enabled = True
            txtDispatchAdd4.Visible = True
            lblPlace.Enabled = True
            txtDispatchPlace.Visible = True
            lblPincode.Enabled = True
            txtDispatchPincode.Visible = True
            lblState.Enabled = True
            txtDispatchState.Visible = True
            lblDesGST.Enabled = True
            txtDispatchGSTIN.Enabled = True
            lblDesGST.Enabled = True
            txtDispatchGSTIN.Visible = True
        Else
            lblDisName.Enabled = False
            txtDispatchName.Visible = False
            lblAdd1.Enabled = False
            txtDispatchAdd1.Visible = False
            lblAdd2.Enabled = False
            txtDispatchAdd2.Visible = False
            lblAdd3.Enabled = False
            txtDispatchAdd3.Visible = False
            lblAdd4.Enabled = False
            txtDispatchAdd4.Visible = False
            lblPlace.Enabled = False
            txtDispatchPlace.Visible = False
            lblPincode.Enabled = False
            txtDispatchPincode.Visible = False
            lblState.Enabled = False
            txtDispatchState.Visible = False
            lblDesGST.Enabled = False
            txtDispatchGSTIN.Visible = False
        End If
    End Sub

    Private Sub txtEInvReq_Load(sender As Object, e As EventArgs) Handles txtEInvReq.Load
    End Sub

    Private Sub txtEInvReq_Text_Change(sender As Object, e As EventArgs) Handles txtEInvReq.Text_Change
        lblSetting()
    End Sub

    Private Sub txtTransationType_Load(sender As Object, e As EventArgs) Handles txtTransationType.Load
    End Sub

    Private Sub txtTransationType_Text_Change(sender As Object, e As EventArgs) Handles txtTransationType.Text_Change
        ' Only Bill From-Dispatch From and Combination of 2 and 3 offer a dispatch address; for
        ' any other type the dispatch box is set to N before it is hidden, so save stores N for
        ' it.
        If txtTransationType.TextBox1.Text = "Bill From-Dispatch From" Or txtTransationType.TextBox1.Text = "Combination of 2 and 3" Then
            lblDispatch.Enabled = True
            txtDispatch.Visible = True
        Else
            txtDispatch.TextBox1.Text = "N"
            lblDispatch.Enabled = False
            txtDispatch.Visible = False
        End If
    End Sub
    Private Sub txtTransationType_Text_Validate(sender As Object, e As EventArgs) Handles txtTransationType.Text_Validate
        ' Does the same show and hide on validation but leaves the dispatch box's text as it is,
        ' so a Y entered earlier is kept.
        If txtTransationType.TextBox1.Text = "Bill From-Dispatch From" Or txtTransationType.TextBox1.Text = "Combination of 2 and 3" Then
            lblDispatch.Enabled = True
            txtDispatch.Visible = True
        Else
            lblDispatch.Enabled = False
            txtDispatch.Visible = False
        End If
    End Sub
    Private Sub txtSubType_Load(sender As Object, e As EventArgs) Handles txtSubType.Load
    End Sub
End Class
