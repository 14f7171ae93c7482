' Builds follow-up inventory vouchers from a saved QC voucher, one for each quantity category
' (shortage, rejected, rework, accepted) whose configured action asks for one. Each routine reads
' an action code from VchSer.udtConfigVchQCDet. It runs a one-row probe against VchQCItems for the
' current ModVchCode to see whether any item line has a positive quantity in that category's
' column. If so, it fills a new frmInventryVch with source flags, locations, narrations, series
' and titles, and shows it modally. Action codes 1 and 4 lead to a stock transfer, and 2 and 3
' lead to a delivery note.
Imports ADODB
Imports GALRAZO
Imports System.Math
Imports System.Threading

Partial Public Class frmVchQC
    Inherits System.Windows.Forms.Form

#Region "Function Add New QC ShortageVoucher To Stock Transfer"
    ''' <summary>
    ''' Creates the shortage stock transfer when ActionForShorted is 1 or 4. The two blocks test the
    ''' same field against different values, so at most one of them runs per call.
    ''' </summary>
    Private Sub QC_To_Stock_Transfer_Short()
        Dim i As Integer
        ' Action 1 sends the goods from the location configured in MCForShorted, not from the
        ' locations shown on this form.
        If (VchSer.udtConfigVchQCDet.ActionForShorted = 1) Then
            Dim Rs As New ADODB.Recordset
            ' TOP 1 with the v11 > 0 filter returns at most one row, so any count above zero means
            ' at least one item line of this QC voucher has a positive v11 value. When no line
            ' qualifies, no voucher form is opened.
            Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 v11 from VchQCItems where v11 > 0 and vchcode = " & ModVchCode, 1)
            i = 0
            If Rs.RecordCount > 0 Then
                ' The status label is made visible and repainted at once with Refresh, because the
                ' modal dialog opened below would otherwise cover the form before it ever painted.
                lblCreateStatus.Visible = True
                lblCreateStatus.Text = "Creating Shortage Voucher. Please Wait."
                lblCreateStatus.Refresh()
                ' The short sleep and DoEvents give the message loop a turn, so the label text is
                ' drawn before the new form is built.
                Thread.Sleep(1)
                Application.DoEvents()
                ' These flags tell the voucher form it is being opened from a QC voucher for
                ' shortage quantities. The VchCode property links it back to ModVchCode so it can
                ' draw its lines from this QC voucher.
                Dim frmVoucher As New frmInventryVch
                frmVoucher.StkTransFromQCVch = True
                frmVoucher.StkTransFromQCVch_Short = True
                frmVoucher.StkTransFromQCVch_VchCode = ModVchCode
                ' With action 1, the source location comes only from configuration, and no target
                ' location is set here.
                frmVoucher.StkTransFromQCVch_MCCode = VchSer.udtConfigVchQCDet.MCForShorted
                frmVoucher.StkTransFromQCVch_Narration1 = txtNarration1.TextBox1.Text
                frmVoucher.StkTransFromQCVch_Narration2 = txtNarration2.TextBox1.Text
                ' The series code is turned into its display name once and then used for both the
                ' series caption and tmpSeriesName.
                Dim mSeriesName1 As String = C_MS.MasterCode2Name(VchSer.udtConfigVchQCDet.SeriesForShorted)
                frmVoucher.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & mSeriesName1
                frmVoucher.tmpSeriesName = mSeriesName1
                frmVoucher.KpBackScreen1.lblTitle.Text = "Add Stock Transfer Voucher"
                ' Voucher type 5 is set together with the stock transfer title above, so the title
                ' and type stay in step.
                frmVoucher.InventryVchtype = 5
                ' The shared SelectVchSeriesCode is assigned before ShowDialog, so it already
                ' holds the shortage series while the voucher form runs.
                SelectVchSeriesCode = VchSer.udtConfigVchQCDet.SeriesForShorted
                frmVoucher.tmpSeriescode = VchSer.udtConfigVchQCDet.SeriesForShorted
                ' ShowDialog blocks until the user closes the voucher form, so the status label
                ' stays visible for the whole edit.
                frmVoucher.ShowDialog(Me)
                ' A form shown with ShowDialog is hidden rather than disposed when it closes, so
                ' it must be disposed here to release its resources.
                frmVoucher.Dispose()
                lblCreateStatus.Visible = False
            End If
        End If
        ' Action 4 is the same shortage stock transfer, but it takes both ends of the transfer
        ' from labels on this form rather than from configuration.
        If (VchSer.udtConfigVchQCDet.ActionForShorted = 4) Then
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 v11 from VchQCItems where v11 > 0 and vchcode = " & ModVchCode, 1)
            i = 0
            If Rs.RecordCount > 0 Then
                lblCreateStatus.Visible = True
                lblCreateStatus.Text = "Creating Shortage Voucher. Please Wait."
                lblCreateStatus.Refresh()
                Thread.Sleep(1)
                Application.DoEvents()
                Dim frmVoucher As New frmInventryVch
                frmVoucher.StkTransFromQCVch = True
                frmVoucher.StkTransFromQCVch_Short = True
                frmVoucher.StkTransFromQCVch_VchCode = ModVchCode
                ' The source location is found by looking up the text of lblLocation2 with
                ' MasterName2Code. If the label holds a name the lookup cannot resolve, the
                ' resulting code depends on that lookup.
                frmVoucher.StkTransFromQCVch_MCCode = C_MS.MasterName2Code(lblLocation2.Text, 11, 0)
                ' The target is resolved from the party label with the same lookup arguments as
                ' the source location. Only the action 4 branches set a target code.
                frmVoucher.StkTransFromQCVch_TargetMCCode = C_MS.MasterName2Code(lblParty2.Text, 11, 0)
                frmVoucher.StkTransFromQCVch_Narration1 = txtNarration1.TextBox1.Text
                frmVoucher.StkTransFromQCVch_Narration2 = txtNarration2.TextBox1.Text
                Dim mSeriesName1 As String = C_MS.MasterCode2Name(VchSer.udtConfigVchQCDet.SeriesForShorted)
                frmVoucher.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & mSeriesName1
                frmVoucher.tmpSeriesName = mSeriesName1
                frmVoucher.KpBackScreen1.lblTitle.Text = "Add Stock Transfer Voucher"
                frmVoucher.InventryVchtype = 5
                SelectVchSeriesCode = VchSer.udtConfigVchQCDet.SeriesForShorted
                frmVoucher.tmpSeriescode = VchSer.udtConfigVchQCDet.SeriesForShorted
                frmVoucher.ShowDialog(Me)
                frmVoucher.Dispose()
                lblCreateStatus.Visible = False
            End If
        End If
    End Sub
#End Region
#Region "Function Add New QC ShortageVoucher To DeliveryNote"
    ''' <summary>
    ''' Creates the shortage delivery note when ActionForShorted is 2 or 3. The two branches differ
    ''' in the Mode string they pass and in whether the status label is shown.
    ''' </summary>
    Private Sub QC_To_Delivery_Note_Short()
        Dim i As Integer
        ' Action 2 opens the delivery note in "Challan Reversal" mode.
        If (VchSer.udtConfigVchQCDet.ActionForShorted = 2) Then
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 v11 from VchQCItems where v11 > 0 and vchcode = " & ModVchCode, 1)
            i = 0
            If Rs.RecordCount > 0 Then
                lblCreateStatus.Visible = True
                lblCreateStatus.Text = "Creating Shortage Voucher. Please Wait."
                lblCreateStatus.Refresh()
                Thread.Sleep(1)
                Application.DoEvents()
                Dim frmVoucher As New frmInventryVch
                ' The Mode text is assigned first, together with the other DeliveryNoteFromQCVch
                ' properties, so that all of them are set before the form is shown.
                frmVoucher.DeliveryNoteFromQCVch_Mode = "Challan Reversal"
                frmVoucher.DeliveryNoteFromQCVch = True
                frmVoucher.DeliveryNoteFromQCVch_Short = True
                frmVoucher.DeliveryNoteFromQCVch_VchCode = ModVchCode
                frmVoucher.DeliveryNoteFromQCVch_MCCode = VchSer.udtConfigVchQCDet.MCForShorted
                ' The party is passed as the display text of lblParty2, not as a code. The stock
                ' transfer branches instead convert it with MasterName2Code.
                frmVoucher.DeliveryNoteFromQCVch_PartyName = lblParty2.Text
                frmVoucher.DeliveryNoteFromQCVch_Narration1 = txtNarration1.TextBox1.Text
                frmVoucher.DeliveryNoteFromQCVch_Narration2 = txtNarration2.TextBox1.Text
                Dim mSeriesName2 As String = C_MS.MasterCode2Name(VchSer.udtConfigVchQCDet.SeriesForShorted)
                frmVoucher.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & mSeriesName2
                frmVoucher.tmpSeriesName = mSeriesName2
                frmVoucher.KpBackScreen1.lblTitle.Text = "Add Delivery Note"
                ' Voucher type 11 goes with the "Add Delivery Note" title, just as type 5 goes
                ' with stock transfers.
                frmVoucher.InventryVchtype = 11
                SelectVchSeriesCode = VchSer.udtConfigVchQCDet.SeriesForShorted
                frmVoucher.tmpSeriescode = VchSer.udtConfigVchQCDet.SeriesForShorted
                frmVoucher.ShowDialog(Me)
                frmVoucher.Dispose()
                lblCreateStatus.Visible = False
            End If
        End If
        ' Action 3 builds the same shortage delivery note in "Purchase Return Challan" mode.
        If (VchSer.udtConfigVchQCDet.ActionForShorted = 3) Then
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 v11 from VchQCItems where v11 > 0 and vchcode = " & ModVchCode, 1)
            i = 0
            If Rs.RecordCount > 0 Then
                ' This branch does not show or hide lblCreateStatus, so the form opens without the
                ' "Please Wait" message.
                Dim frmVoucher As New frmInventryVch
                frmVoucher.DeliveryNoteFromQCVch_Mode = "Purchase Return Challan"
                frmVoucher.DeliveryNoteFromQCVch = True
                frmVoucher.DeliveryNoteFromQCVch_Short = True
                frmVoucher.DeliveryNoteFromQCVch_VchCode = ModVchCode
                frmVoucher.DeliveryNoteFromQCVch_MCCode = VchSer.udtConfigVchQCDet.MCForShorted
                frmVoucher.DeliveryNoteFromQCVch_PartyName = lblParty2.Text
                frmVoucher.DeliveryNoteFromQCVch_Narration1 = txtNarration1.TextBox1.Text
                frmVoucher.DeliveryNoteFromQCVch_Narration2 = txtNarration2.TextBox1.Text
                Dim mSeriesName2 As String = C_MS.MasterCode2Name(VchSer.udtConfigVchQCDet.SeriesForShorted)
                frmVoucher.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & mSeriesName2
                frmVoucher.tmpSeriesName = mSeriesName2
                frmVoucher.KpBackScreen1.lblTitle.Text = "Add Delivery Note"
                frmVoucher.InventryVchtype = 11
                SelectVchSeriesCode = VchSer.udtConfigVchQCDet.SeriesForShorted
                frmVoucher.tmpSeriescode = VchSer.udtConfigVchQCDet.SeriesForShorted
                frmVoucher.ShowDialog(Me)
                frmVoucher.Dispose()
            End If
        End If
    End Sub
#End Region
#Region "Function Add New QC Reject/ReWork Voucher To Stock Transfer"
    ''' <summary>
    ''' Handles three separate settings in a fixed order: rejected (v14), then rework (v20), then
    ''' accepted material (v17). Each setting is tested on its own, so a single call can open up to
    ''' three voucher forms one after another. Each form must be closed before the next probe runs.
    ''' </summary>
    Private Sub QC_To_Stock_Transfer_Reject()
        Dim i As Integer
        ' Action 1 for rejected quantities: a stock transfer from the location configured in
        ' MCForRejected.
        If (VchSer.udtConfigVchQCDet.ActionForRejected = 1) Then
            Dim Rs As New ADODB.Recordset
            ' This probe is the same as the shortage one, but it filters on v14, the column this
            ' routine links to rejected quantities.
            Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 v14 from VchQCItems where v14 > 0 and vchcode = " & ModVchCode, 1)
            i = 0
            If Rs.RecordCount > 0 Then
                lblCreateStatus.Visible = True
                lblCreateStatus.Text = "Creating Rejection Voucher. Please Wait."
                lblCreateStatus.Refresh()
                Thread.Sleep(1)
                Application.DoEvents()
                Dim frmVoucher As New frmInventryVch
                frmVoucher.StkTransFromQCVch = True
                frmVoucher.StkTransFromQCVch_Rejected = True
                frmVoucher.StkTransFromQCVch_VchCode = ModVchCode
                ' The source location comes from configuration, and the StkTransFromQCVch_Rejected
                ' flag marks which QC quantity the voucher form should use.
                frmVoucher.StkTransFromQCVch_MCCode = VchSer.udtConfigVchQCDet.MCForRejected
                Dim mSeriesName1 As String = C_MS.MasterCode2Name(VchSer.udtConfigVchQCDet.SeriesForRejected)
                frmVoucher.StkTransFromQCVch_Narration1 = txtNarration1.TextBox1.Text
                frmVoucher.StkTransFromQCVch_Narration2 = txtNarration2.TextBox1.Text
                frmVoucher.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & mSeriesName1
                frmVoucher.tmpSeriesName = mSeriesName1
                frmVoucher.KpBackScreen1.lblTitle.Text = "Add Stock Transfer Voucher"
                frmVoucher.InventryVchtype = 5
                SelectVchSeriesCode = VchSer.udtConfigVchQCDet.SeriesForRejected
                frmVoucher.tmpSeriescode = VchSer.udtConfigVchQCDet.SeriesForRejected
                frmVoucher.ShowDialog(Me)
                frmVoucher.Dispose()
                lblCreateStatus.Visible = False
            End If
        End If
        ' Action 4 for rejected quantities takes its source from the location label and its target
        ' from the party label, as in the shortage case.
        If (VchSer.udtConfigVchQCDet.ActionForRejected = 4) Then
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 v14 from VchQCItems where v14 > 0 and vchcode = " & ModVchCode, 1)
            i = 0
            If Rs.RecordCount > 0 Then
                lblCreateStatus.Visible = True
                lblCreateStatus.Text = "Creating Rejection Voucher. Please Wait."
                lblCreateStatus.Refresh()
                Thread.Sleep(1)
                Application.DoEvents()
                Dim frmVoucher As New frmInventryVch
                frmVoucher.StkTransFromQCVch = True
                frmVoucher.StkTransFromQCVch_Rejected = True
                frmVoucher.StkTransFromQCVch_VchCode = ModVchCode
                ' The location and party names are converted with identical MasterName2Code
                ' arguments, so both must be names that lookup recognises.
                frmVoucher.StkTransFromQCVch_MCCode = C_MS.MasterName2Code(lblLocation2.Text, 11, 0)
                frmVoucher.StkTransFromQCVch_TargetMCCode = C_MS.MasterName2Code(lblParty2.Text, 11, 0)
                Dim mSeriesName1 As String = C_MS.MasterCode2Name(VchSer.udtConfigVchQCDet.SeriesForRejected)
                frmVoucher.StkTransFromQCVch_Narration1 = txtNarration1.TextBox1.Text
                frmVoucher.StkTransFromQCVch_Narration2 = txtNarration2.TextBox1.Text
                frmVoucher.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & mSeriesName1
                frmVoucher.tmpSeriesName = mSeriesName1
                frmVoucher.KpBackScreen1.lblTitle.Text = "Add Stock Transfer Voucher"
                frmVoucher.InventryVchtype = 5
                SelectVchSeriesCode = VchSer.udtConfigVchQCDet.SeriesForRejected
                frmVoucher.tmpSeriescode = VchSer.udtConfigVchQCDet.SeriesForRejected
                frmVoucher.ShowDialog(Me)
                frmVoucher.Dispose()
                lblCreateStatus.Visible = False
            End If
        End If
        ' The rework section is controlled by its own setting, ActionForReWork, and checks for
        ' positive v20 values.
        If (VchSer.udtConfigVchQCDet.ActionForReWork = 1) Then
            Dim Rs As New ADODB.Recordset
            ' Any item line with v20 above zero is enough to open a rework voucher.
            Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 v20 from VchQCItems where v20 > 0 and vchcode = " & ModVchCode, 1)
            i = 0
            If Rs.RecordCount > 0 Then
                lblCreateStatus.Visible = True
                lblCreateStatus.Text = "Creating ReWork Voucher. Please Wait."
                lblCreateStatus.Refresh()
                Thread.Sleep(1)
                Application.DoEvents()
                Dim frmVoucher As New frmInventryVch
                frmVoucher.StkTransFromQCVch = True
                frmVoucher.StkTransFromQCVch_ReWork = True
                frmVoucher.StkTransFromQCVch_VchCode = ModVchCode
                ' The rework voucher uses MCForRejected as its location, the same location setting
                ' as the rejected voucher.
                frmVoucher.StkTransFromQCVch_MCCode = VchSer.udtConfigVchQCDet.MCForRejected
                ' The series name and code for rework also come from SeriesForRejected, so rework
                ' vouchers are numbered in the rejected series.
                Dim mSeriesName1 As String = C_MS.MasterCode2Name(VchSer.udtConfigVchQCDet.SeriesForRejected)
                frmVoucher.StkTransFromQCVch_Narration1 = txtNarration1.TextBox1.Text
                frmVoucher.StkTransFromQCVch_Narration2 = txtNarration2.TextBox1.Text
                frmVoucher.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & mSeriesName1
                frmVoucher.tmpSeriesName = mSeriesName1
                frmVoucher.KpBackScreen1.lblTitle.Text = "Add Stock Transfer Voucher"
                frmVoucher.InventryVchtype = 5
                SelectVchSeriesCode = VchSer.udtConfigVchQCDet.SeriesForRejected
                frmVoucher.tmpSeriescode = VchSer.udtConfigVchQCDet.SeriesForRejected
                frmVoucher.ShowDialog(Me)
                frmVoucher.Dispose()
                lblCreateStatus.Visible = False
            End If
        End If
        ' Action 4 for rework: source and target come from the form labels, and the series still
        ' comes from SeriesForRejected.
        If (VchSer.udtConfigVchQCDet.ActionForReWork = 4) Then
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 v20 from VchQCItems where v20 > 0 and vchcode = " & ModVchCode, 1)
            i = 0
            If Rs.RecordCount > 0 Then
                lblCreateStatus.Visible = True
                lblCreateStatus.Text = "Creating ReWork Voucher. Please Wait."
                lblCreateStatus.Refresh()
                Thread.Sleep(1)
                Application.DoEvents()
                Dim frmVoucher As New frmInventryVch
                frmVoucher.StkTransFromQCVch = True
                frmVoucher.StkTransFromQCVch_ReWork = True
                frmVoucher.StkTransFromQCVch_VchCode = ModVchCode
                frmVoucher.StkTransFromQCVch_MCCode = C_MS.MasterName2Code(lblLocation2.Text, 11, 0)
                frmVoucher.StkTransFromQCVch_TargetMCCode = C_MS.MasterName2Code(lblParty2.Text, 11, 0)
                Dim mSeriesName1 As String = C_MS.MasterCode2Name(VchSer.udtConfigVchQCDet.SeriesForRejected)
                frmVoucher.StkTransFromQCVch_Narration1 = txtNarration1.TextBox1.Text
                frmVoucher.StkTransFromQCVch_Narration2 = txtNarration2.TextBox1.Text
                frmVoucher.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & mSeriesName1
                frmVoucher.tmpSeriesName = mSeriesName1
                frmVoucher.KpBackScreen1.lblTitle.Text = "Add Stock Transfer Voucher"
                frmVoucher.InventryVchtype = 5
                SelectVchSeriesCode = VchSer.udtConfigVchQCDet.SeriesForRejected
                frmVoucher.tmpSeriescode = VchSer.udtConfigVchQCDet.SeriesForRejected
                frmVoucher.ShowDialog(Me)
                frmVoucher.Dispose()
                lblCreateStatus.Visible = False
            End If
        End If
        ' The accepted-material section is controlled by ActionForAcceptedMaterial and reads its
        ' own MC and series settings.
        If (VchSer.udtConfigVchQCDet.ActionForAcceptedMaterial = 1) Then
            Dim Rs As New ADODB.Recordset
            ' This probe filters on v17. A voucher is only offered when at least one line has a
            ' positive accepted quantity.
            Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 v17 from VchQCItems where v17 > 0 and vchcode = " & ModVchCode, 1)
            i = 0
            If Rs.RecordCount > 0 Then
                lblCreateStatus.Visible = True
                lblCreateStatus.Text = "Creating Accepted Material Voucher. Please Wait."
                lblCreateStatus.Refresh()
                Thread.Sleep(1)
                Application.DoEvents()
                Dim frmVoucher As New frmInventryVch
                frmVoucher.StkTransFromQCVch = True
                frmVoucher.StkTransFromQCVch_Accepted = True
                frmVoucher.StkTransFromQCVch_VchCode = ModVchCode
                ' Here the accepted-material location setting is used, not the rejected one.
                frmVoucher.StkTransFromQCVch_MCCode = VchSer.udtConfigVchQCDet.MCForAcceptedMaterial
                Dim mSeriesName1 As String = C_MS.MasterCode2Name(VchSer.udtConfigVchQCDet.SeriesForAcceptedMaterial)
                frmVoucher.StkTransFromQCVch_Narration1 = txtNarration1.TextBox1.Text
                frmVoucher.StkTransFromQCVch_Narration2 = txtNarration2.TextBox1.Text
                frmVoucher.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & mSeriesName1
                frmVoucher.tmpSeriesName = mSeriesName1
                frmVoucher.KpBackScreen1.lblTitle.Text = "Add Stock Transfer Voucher"
                frmVoucher.InventryVchtype = 5
                SelectVchSeriesCode = VchSer.udtConfigVchQCDet.SeriesForAcceptedMaterial
                frmVoucher.tmpSeriescode = VchSer.udtConfigVchQCDet.SeriesForAcceptedMaterial
                frmVoucher.ShowDialog(Me)
                frmVoucher.Dispose()
                lblCreateStatus.Visible = False
            End If
        End If
        ' Action 4 for accepted material: both locations are taken from the form labels.
        If (VchSer.udtConfigVchQCDet.ActionForAcceptedMaterial = 4) Then
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 v17 from VchQCItems where v17 > 0 and vchcode = " & ModVchCode, 1)
            i = 0
            If Rs.RecordCount > 0 Then
                lblCreateStatus.Visible = True
                lblCreateStatus.Text = "Creating Accepted Material Voucher. Please Wait."
                lblCreateStatus.Refresh()
                Thread.Sleep(1)
                Application.DoEvents()
                Dim frmVoucher As New frmInventryVch
                frmVoucher.StkTransFromQCVch = True
                frmVoucher.StkTransFromQCVch_Accepted = True
                frmVoucher.StkTransFromQCVch_VchCode = ModVchCode
                ' The source and target codes are resolved from the label texts when the branch
                ' runs, so they reflect whatever those labels show at that moment.
                frmVoucher.StkTransFromQCVch_MCCode = C_MS.MasterName2Code(lblLocation2.Text, 11, 0)
                frmVoucher.StkTransFromQCVch_TargetMCCode = C_MS.MasterName2Code(lblParty2.Text, 11, 0)
                Dim mSeriesName1 As String = C_MS.MasterCode2Name(VchSer.udtConfigVchQCDet.SeriesForAcceptedMaterial)
                frmVoucher.StkTransFromQCVch_Narration1 = txtNarration1.TextBox1.Text
                frmVoucher.StkTransFromQCVch_Narration2 = txtNarration2.TextBox1.Text
                frmVoucher.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & mSeriesName1
                frmVoucher.tmpSeriesName = mSeriesName1
                frmVoucher.KpBackScreen1.lblTitle.Text = "Add Stock Transfer Voucher"
                frmVoucher.InventryVchtype = 5
                SelectVchSeriesCode = VchSer.udtConfigVchQCDet.SeriesForAcceptedMaterial
                frmVoucher.tmpSeriescode = VchSer.udtConfigVchQCDet.SeriesForAcceptedMaterial
                frmVoucher.ShowDialog(Me)
                frmVoucher.Dispose()
                lblCreateStatus.Visible = False
            End If
        End If
    End Sub
#End Region
#Region "Function Add New QC RejectVoucher To DeliveryNote"
    ''' <summary>
    ''' Creates the rejection delivery note when ActionForRejected is 2 or 3. Action codes 1 and 4
    ''' for the same setting are handled by QC_To_Stock_Transfer_Reject, so at most one of the two
    ''' routines acts on any given value.
    ''' </summary>
    Private Sub QC_To_Delivery_Note_Reject()
        Dim i As Integer
        ' Action 2 produces a "Challan Reversal" delivery note for the rejected quantities.
        If (VchSer.udtConfigVchQCDet.ActionForRejected = 2) Then
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 v14 from VchQCItems where v14 > 0 and vchcode = " & ModVchCode, 1)
            i = 0
            If Rs.RecordCount > 0 Then
                lblCreateStatus.Visible = True
                ' In this branch DoEvents runs both before and after the label update, giving the
                ' message loop two chances to paint the status text.
                Application.DoEvents()
                lblCreateStatus.Text = "Creating Rejection Voucher. Please Wait."
                lblCreateStatus.Refresh()
                Thread.Sleep(1)
                Application.DoEvents()
                Dim frmVoucher As New frmInventryVch
                ' Besides the Mode text, this sets only the general DeliveryNoteFromQCVch flag; no
                ' shortage or rejected flag is set here.
                frmVoucher.DeliveryNoteFromQCVch_Mode = "Challan Reversal"
                frmVoucher.DeliveryNoteFromQCVch = True
                frmVoucher.DeliveryNoteFromQCVch_VchCode = ModVchCode
                frmVoucher.DeliveryNoteFromQCVch_MCCode = VchSer.udtConfigVchQCDet.MCForRejected
                frmVoucher.DeliveryNoteFromQCVch_PartyName = lblParty2.Text
                frmVoucher.DeliveryNoteFromQCVch_Narration1 = txtNarration1.TextBox1.Text
                frmVoucher.DeliveryNoteFromQCVch_Narration2 = txtNarration2.TextBox1.Text
                Dim mSeriesName1 As String = C_MS.MasterCode2Name(VchSer.udtConfigVchQCDet.SeriesForRejected)
                frmVoucher.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & mSeriesName1
                frmVoucher.tmpSeriesName = mSeriesName1
                frmVoucher.KpBackScreen1.lblTitle.Text = "Add Delivery Note"
                frmVoucher.InventryVchtype = 11
                SelectVchSeriesCode = VchSer.udtConfigVchQCDet.SeriesForRejected
                frmVoucher.tmpSeriescode = VchSer.udtConfigVchQCDet.SeriesForRejected
                frmVoucher.ShowDialog(Me)
                frmVoucher.Dispose()
                lblCreateStatus.Visible = False
            End If
        End If
        ' Action 3 produces a "Purchase Return Challan" delivery note, using the same rejected
        ' location and series as action 2.
        If (VchSer.udtConfigVchQCDet.ActionForRejected = 3) Then
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 v14 from VchQCItems where v14 > 0 and vchcode = " & ModVchCode, 1)
            i = 0
            If Rs.RecordCount > 0 Then
                ' As in the shortage version of action 3, no status label is shown before the
                ' voucher form opens.
                Dim frmVoucher As New frmInventryVch
                frmVoucher.DeliveryNoteFromQCVch_Mode = "Purchase Return Challan"
                frmVoucher.DeliveryNoteFromQCVch = True
                frmVoucher.DeliveryNoteFromQCVch_VchCode = ModVchCode
                frmVoucher.DeliveryNoteFromQCVch_MCCode = VchSer.udtConfigVchQCDet.MCForRejected
                frmVoucher.DeliveryNoteFromQCVch_PartyName = lblParty2.Text
                frmVoucher.DeliveryNoteFromQCVch_Narration1 = txtNarration1.TextBox1.Text
                frmVoucher.DeliveryNoteFromQCVch_Narration2 = txtNarration2.TextBox1.Text
                Dim mSeriesName1 As String = C_MS.MasterCode2Name(VchSer.udtConfigVchQCDet.SeriesForRejected)
                frmVoucher.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & mSeriesName1
                frmVoucher.tmpSeriesName = mSeriesName1
                frmVoucher.KpBackScreen1.lblTitle.Text = "Add Delivery Note"
                frmVoucher.InventryVchtype = 11
                SelectVchSeriesCode = VchSer.udtConfigVchQCDet.SeriesForRejected
                frmVoucher.tmpSeriescode = VchSer.udtConfigVchQCDet.SeriesForRejected
                frmVoucher.ShowDialog(Me)
                frmVoucher.Dispose()
            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Hides txtNumber whenever any cell of KpGridW1 gains focus, so that control never stays
    ''' visible while another grid cell is being worked on.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(sender As System.Object, e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        txtNumber.Visible = False
    End Sub
End Class
