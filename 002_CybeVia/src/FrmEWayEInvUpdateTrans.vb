' Edits the transport and e-way bill / e-invoice details that VchTransport stores for one voucher.
' On load it reads the row for Vchcode into the boxes, taking the voucher date from tran1, and
' hides the e-invoice fields when EwayEinvType is 1. Save (button, Alt+S or F2) writes every box
' back in one UPDATE and closes. The caller must set Vchcode and EwayEinvType before the form
' loads, since Load reads both. Changing the transport name refills the GSTIN label from the
' transport master, and the F3, Alt+M and F4 dialogs hand back their choice through the shared
' Master_F3 and Master_AltM values.
Imports ADODB
Public Class FrmEWayEInvUpdateTrans
    ''' <summary>
    ''' Only the value 1 is tested: it hides the acknowledgement number, acknowledgement date and
    ''' IRN fields.
    ''' </summary>
    Public EwayEinvType As Integer
    ''' <summary>
    ''' Key of the voucher, placed unquoted as a number in the WHERE of both the load query and the
    ''' save update.
    ''' </summary>
    Public Vchcode As Long

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
    Private Sub FrmEWayEInvUpdateTrans_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            ' The keyboard shortcuts obey a disabled Save button, so they cannot save when the
            ' button could not.
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        Else

        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Builds the UPDATE by concatenation; every text value has its single quotes doubled, so
        ' O'Neil is written as 'O''Neil'.
        Dim strQry As String = "Update  VchTransport set  "
        strQry = strQry & " Transport = '" & Replace(txtTransport.TextBox1.Text, "'", "''") & "'"
        ' The code is looked up from the typed name in master group 70 on each save, so a name
        ' typed by hand still maps if it matches a master entry.
        strQry = strQry & ",TransportCode = " & C_MS.MasterName2Code(txtTransport.TextBox1.Text, 70, 0) & " "
        strQry = strQry & ",TransportID = '" & Replace(lblUin.Text, "'", "''") & "'"
        strQry = strQry & ",GRNo = '" & Replace(txtGRRRNo.TextBox1.Text, "'", "''") & "'"
        strQry = strQry & ",Station = '" & Replace(txtStation.TextBox1.Text, "'", "''") & "'"
        ' KP_DateQry returns the whole SQL date literal, so no quotes are added around it here.
        strQry = strQry & ",Dated = " & KP_DateQry(txtDateT.TextBox1.Text, 0) & " "
        strQry = strQry & ",Vechile = '" & Replace(txtVechileNo.TextBox1.Text, "'", "''") & "'"
        strQry = strQry & ",PinNo = '" & Replace(txtPinNo.TextBox1.Text, "'", "''") & "'"
        ' Road=1, Rail=2, Air=3, Ship=4, the same mapping Load reverses; text matching none of
        ' these leaves ModeTransport out of the SET, keeping its stored value.
        If txtMode.TextBox1.Text = "Road" Then strQry = strQry & ",ModeTransport = 1"
        If txtMode.TextBox1.Text = "Rail" Then strQry = strQry & ",ModeTransport = 2"
        If txtMode.TextBox1.Text = "Air" Then strQry = strQry & ",ModeTransport = 3"
        If txtMode.TextBox1.Text = "Ship" Then strQry = strQry & ",ModeTransport = 4"

        ' Val reads only the leading number, so "12.5km" gives 12.5 and non-numeric text gives 0.
        strQry = strQry & ",DisInKm = " & Val(txtDisKM.TextBox1.Text) & ""
        strQry = strQry & ",EWayBillNo = '" & Replace(txtEwayBillNo.TextBox1.Text, "'", "''") & "'"
        strQry = strQry & ",EInvAckNo ='" & Replace(txtEInvAckNo.TextBox1.Text, "'", "''") & "'"
        strQry = strQry & ",EInvIRN ='" & Replace(txtEInvIRN.TextBox1.Text, "'", "''") & "'"
        strQry = strQry & ",EWayBillDate =" & KP_DateQry(txtEWayBillDateT.TextBox1.Text, 0) & " "
        strQry = strQry & ",EInvAckDate = " & KP_DateQry(txtEWayInvAckDateT.TextBox1.Text, 0) & " "

        strQry = strQry & " where Vchcode = " & Vchcode & ""
        ' The form closes straight after the statement runs.
        C_EQ.RunSqlQueryExecute(strQry, 1, 0, "")
        Me.Close()
    End Sub

    Private Sub FrmEWayEInvUpdateTrans_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rs As Recordset
        ' An empty GSTIN left this label zero-wide, which under Mono put the back picture over the
        ' boxes and their captions; a fixed width up to the boxes' right edge keeps them shown.
        lblUin.AutoSize = False : lblUin.Width = 136
        ' The mode list holds four fixed values; Road is the default, so a row with no known
        ' ModeTransport shows Road and a save then writes 1.
        txtMode.ListBox1.Items.Add("Air")
        txtMode.ListBox1.Items.Add("Rail")
        txtMode.ListBox1.Items.Add("Road")
        txtMode.ListBox1.Items.Add("Ship")
        txtMode.TextBox1.Text = "Road"
        txtMode.ListBox1.Text = "Road"

        ' Cleared first so the caption stays empty when no row matches Vchcode.
        Label1.Text = ""
        ' The voucher date comes from tran1 through a subquery on the same Vchcode, as
        ' VchTransport does not select one.
        Dim strSql As String = "select vchcode,vchtype,vchno,(select dated from tran1 where vchcode=" & Vchcode & ") as vchdate"
        strSql = strSql & " ,Transport,TransportCode,TransportID,GRNo,Station,Dated,Vechile,PinNo,EwayRequire,EwayInvRequire"
        strSql = strSql & " ,GenEWayEInv,DisInKm,ModeTransport,EWayBillNo,EWayBillDate,EInvAckNo,EInvAckDate,EInvIRN"
        strSql = strSql & " from VchTransport where Vchcode = " & Vchcode & " "
        rs = New Recordset
        rs = C_EQ.RunSqlQueryReturn(strSql, 1)
        ' With several matching rows the last one's values remain in the boxes; with none the
        ' defaults set above stay.
        Do Until rs.EOF
            Label1.Text = "VchType : " & C_MS.Vchtype2LongName(rs.Fields("vchtype").Value) & "  ; Date : " & Format(rs.Fields("vchdate").Value, "dd-MM-yyyy") & " ; VchNo : " & Trim(rs.Fields("vchno").Value) & ""
            txtTransport.TextBox1.Text = rs.Fields("Transport").Value
            lblUin.Text = rs.Fields("TransportID").Value
            txtGRRRNo.TextBox1.Text = rs.Fields("GRNo").Value
            txtStation.TextBox1.Text = rs.Fields("Station").Value
            txtDateT.TextBox1.Text = Format(rs.Fields("Dated").Value, "dd-MM-yyyy")
            txtDateT.TextDateBefore = rs.Fields("Dated").Value
            txtVechileNo.TextBox1.Text = rs.Fields("Vechile").Value
            txtPinNo.TextBox1.Text = rs.Fields("PinNo").Value

            ' Reverses the save mapping; other values leave the Road default in place.
            If Val(rs.Fields("ModeTransport").Value) = 1 Then txtMode.TextBox1.Text = "Road"
            If Val(rs.Fields("ModeTransport").Value) = 2 Then txtMode.TextBox1.Text = "Rail"
            If Val(rs.Fields("ModeTransport").Value) = 3 Then txtMode.TextBox1.Text = "Air"
            If Val(rs.Fields("ModeTransport").Value) = 4 Then txtMode.TextBox1.Text = "Ship"

            txtDisKM.TextBox1.Text = rs.Fields("DisInKm").Value
            txtEwayBillNo.TextBox1.Text = rs.Fields("EWayBillNo").Value
            txtEInvAckNo.TextBox1.Text = rs.Fields("EInvAckNo").Value
            txtEInvIRN.TextBox1.Text = rs.Fields("EInvIRN").Value

            ' Only these two dates are checked for DBNull; a null leaves the box as it was, and
            ' Save then writes that box back through KP_DateQry.
            If Not IsDBNull(rs.Fields("EWayBillDate").Value) Then
                txtEWayBillDateT.TextBox1.Text = Format(rs.Fields("EWayBillDate").Value, "dd-MM-yyyy")
                txtEWayBillDateT.TextDateBefore = rs.Fields("EWayBillDate").Value
            End If

            If Not IsDBNull(rs.Fields("EInvAckDate").Value) Then
                txtEWayInvAckDateT.TextBox1.Text = Format(rs.Fields("EInvAckDate").Value, "dd-MM-yyyy")
                txtEWayInvAckDateT.TextDateBefore = rs.Fields("EInvAckDate").Value
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        ' The hidden e-invoice boxes are still included in the save with whatever they hold.
        If EwayEinvType = 1 Then
            lblEAckNo.Visible = False
            txtEInvAckNo.Visible = False
            lblAckDate.Visible = False
            txtEWayInvAckDateT.Visible = False
            lblEIrn.Visible = False
            txtEInvIRN.Visible = False
        End If
    End Sub

    Private Sub txtTransport_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTransport.Text_Change
        ' Runs on every text change; a code above 0 means the name exists in master group 70,
        ' whose GSTIN then fills the label, otherwise the label is emptied.
        Dim lngRecordCode As Long = C_MS.MasterName2Code(txtTransport.TextBox1.Text, 70, 0)
        If lngRecordCode > 0 Then
            lblGSTTin.Text = "GSTIN / UIN : "
            lblUin.Text = C_MConfig.LoadTransportMaster(lngRecordCode).GSTTIN
        Else
            lblGSTTin.Text = "GSTIN / UIN : "
            lblUin.Text = ""
        End If
    End Sub

    Private Sub txtTransport_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTransport.Text_KeyDown
        ' And binds tighter than Or, so this reads F3, or Alt+C, or Ctrl+C.
        If (e.KeyCode = Keys.F3) Or (e.Alt And e.KeyCode = Keys.C Or e.Control And e.KeyCode = Keys.C) Then
            ' The add dialog opens only when the user's rights allow adding transports.
            If ConfUserControl.MasterDetails.Transport_Add = False Then Exit Sub
            frmF3Transport.Master_F3New = True
            ' Cleared before the dialog, so an empty value afterwards means nothing was added.
            Master_F3 = ""
            frmF3Transport.lblTitle.Text = "Transport Master - Add"
            frmF3Transport.CreateF3MasterCode = 70
            frmF3Transport.ShowDialog(Me)
            frmF3Transport.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The new name becomes the only list entry and the text, which raises Text_Change and
            ' so refills the GSTIN label.
            txtTransport.ListBox1.Items.Clear()
            txtTransport.ListBox1.Items.Add(Master_F3)
            txtTransport.ListBox1.SelectedIndex = 0
            txtTransport.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Transport_Modify = False Then Exit Sub
            frmF3Transport.lblTitle.Text = "Transport Master - Modify"
            ' After a save the labels are refilled from the master, also when the name is unchanged
            ' (setting the same text raises no text change). A cancelled dialog restores their
            ' previous text.
            Dim strGSTTin As String = lblGSTTin.Text
            Dim strUin As String = lblUin.Text
            lblGSTTin.Text = ""
            lblUin.Text = ""
            frmF3Transport.CreateF3MasterCode = 70
            ' Passes the code of the transport now shown, so the dialog opens that entry for
            ' editing.
            frmF3Transport.ModMasterCode = C_MS.MasterName2Code(txtTransport.TextBox1.Text, 70, 0)
            frmF3Transport.ShowDialog(Me)
            frmF3Transport.Dispose()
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

    Private Sub txtGRRRNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGRRRNo.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            ' F4Id chooses which list the dialog shows (1 to 4 across these handlers); the pick is
            ' read back from Master_AltM.
            frmF4List.F4Id = 1
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtGRRRNo.TextBox1.Text = Master_AltM
        End If
    End Sub

    Private Sub txtVechileNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVechileNo.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            ' Same dialog as the GR number lookup, here with list 2 for the vehicle box.
            frmF4List.F4Id = 2
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtVechileNo.TextBox1.Text = Master_AltM
        End If
    End Sub

    Private Sub txtStation_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStation.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            ' List 3 fills the station box the same way.
            frmF4List.F4Id = 3
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtStation.TextBox1.Text = Master_AltM
        End If
    End Sub

    Private Sub txtPinNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPinNo.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            ' List 4 fills the pin box the same way.
            frmF4List.F4Id = 4
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            txtPinNo.TextBox1.Text = Master_AltM
        End If
    End Sub
End Class
