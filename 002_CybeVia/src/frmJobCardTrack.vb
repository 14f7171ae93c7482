' Edits the single job-card record tied to FormID in the JobCard table. On load, the form reads
' any stored row into its controls. It then decides whether to show the process field, which it
' does only when status is N, the require flag is Y, and both the manufacture and
' process-management settings are on. The user types a job-card number or picks one from
' PenJobRefList; a pick also fills tmpJobVchcode and the process from the item's Tag. Saving
' replaces the stored row and sets the global YesNoClick to 1 only when the insert succeeds, and
' to 0 when validation or the save fails.
Imports ADODB
Public Class frmJobCardTrack

    ''' <summary>
    ''' Key for both loading and saving: LoadGridModify selects by it, and InsertGridChanges deletes
    ''' and re-inserts by it, with single quotes doubled before it goes into the SQL text.
    ''' </summary>
    Public FormID As String
    Public tmpVchno As String
    Public ItemSrno As Integer
    Public VchType As Integer
    Public Vchcode As Long
    Public ItemCode As Long
    ''' <summary>
    ''' Written as the vchcode column on save; within this form it changes only when an item is
    ''' picked in PenJobRefList, so a number typed by hand keeps whatever value it already held.
    ''' </summary>
    Public tmpJobVchcode As Long
    Public tmpVchcodeArr(50000) As Long
    Public tmpVchNoArr(50000) As String

    Public Sub New()
        InitializeComponent()
        AddHandler txtJobCardNo.KeyDown, AddressOf txtJobCardNo_KeyDown
        AddHandler txtJobCardNo.GotFocus, AddressOf txtJobCardNo_GotFocus
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' A blank or spaces-only number blocks saving only when the require flag is Y; with any
        ' other flag value the row is saved with an empty number.
        If Trim(txtJobCardNo.Text) = "" And txtJobCardRequire.TextBox1.Text = "Y" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Can not save without Jobcard Number."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtJobCardNo.Focus()
            Exit Sub
        End If
        Try
            ' InsertGridChanges rethrows any database error, so a failed save shows the message
            ' here and leaves the form open with YesNoClick at 0.
            Call InsertGridChanges()
        Catch ex As Exception
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Save Failed !"
            frmMsgOk.lblMsg.Text = ex.Message
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End Try
        YesNoClick = 1
        Me.Close()
    End Sub
    Private Sub InsertGridChanges()
        ' Any runtime error jumps to Err_Handle, which passes it back to cmdSave_Click, so the
        ' form stays open and YesNoClick is not set to 1.
        On Error GoTo Err_Handle
        Dim Rs As New ADODB.Recordset
        Dim RsTmpSqlQuery As New ADODB.Recordset
        Dim ColumnList As List(Of Galaxy)
        Dim Query As String
        Dim I As Integer
        Dim J As Integer
        Dim tmpSql As String

        ' Delete-then-insert replaces the record, so any number of earlier rows for this FormID
        ' collapse to one; the delete runs on its own first, so if the insert then fails, the
        ' earlier row is already gone.
        tmpSql = "Delete from  JobCard where  FormID = '" & Replace(FormID, "'", "''") & "'  "
        RsTmpSqlQuery = C_EQ.RunTmpSqlQueryExecute(tmpSql, 1)
        ColumnList = New List(Of Galaxy)
        ' The order of this list sets the order of both the column list and the value list below,
        ' so names and values stay paired by position.
        ColumnList.AddRange({New Galaxy("FormID ", KP_StringValue(FormID)), _
                             New Galaxy("vchcode", tmpJobVchcode), _
                             New Galaxy("JobCardNo", KP_StringValue(txtJobCardNo.Text)), _
                             New Galaxy("Status", MasterYesNo2TrueFalse(txtStatus.TextBox1.Text)), _
                             New Galaxy("JobCardType", MasterYesNo2TrueFalse(txtJobCardRequire.TextBox1.Text)), _
                             New Galaxy("JobCardProcess", C_MS.MasterName2Code(txtJobProcess.TextBox1.Text, 206, 0))
                             })
        Query = ""
        Query = ""
        ' Joins the column names, then the values, with commas; for two entries A and B the text
        ' becomes " INSERT INTO JobCard (A,B) values ( a,b )". Values are pasted in unquoted, so
        ' each ColumnValue must already be a valid SQL literal.
        Query = " INSERT INTO JobCard ("
        For J = 0 To ColumnList.Count - 1
            If J > 0 Then
                Query = Query & ","
            End If
            Query = Query & ColumnList(J).ColumnName
        Next
        Query = Query & ") values ( "
        For I = 0 To ColumnList.Count - 1
            If I > 0 Then
                Query = Query & ","
            End If
            Query = Query & ColumnList(I).ColumnValue
        Next
        Query = Query & " )"
        RsTmpSqlQuery = C_EQ.RunTmpSqlQueryExecute(Query, 1)


        ' Stops the normal path from falling into the error block.
        Exit Sub
Err_Handle:
        ' Converts the VB runtime error into an exception and clears the On Error handler before
        ' throwing, so the throw leaves this method instead of re-entering Err_Handle.
        Dim SaveErr As Exception = Err.GetException()
        On Error GoTo 0
        Throw SaveErr
    End Sub
    Private Sub LoadGridModify()
        Dim Chk As Integer
        Dim Rs As ADODB.Recordset
        Dim Query As String

        Rs = New ADODB.Recordset
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Query = "SELECT *  FROM JobCard   where  FormID = '" & Replace(FormID, "'", "''") & "' "
        Chk = 0
        Rs = C_EQ.RunTmpSqlQueryReturn(Query, 1)
        ' Only the first returned row is read; with no row the controls keep their designer
        ' defaults and the process name set in Load.
        If Rs.RecordCount > 0 Then
            txtJobCardRequire.TextBox1.Text = MasterTrueFalse2YesNo(Rs.Fields("JobCardType").Value)
            txtJobCardNo.Text = Trim(Rs.Fields("JobCardNo").Value)
            txtStatus.TextBox1.Text = MasterTrueFalse2YesNo(Rs.Fields("Status").Value)
            ' A null process leaves the default name set in Load in place.
            If Not IsDBNull(Rs.Fields("JobCardProcess").Value) Then txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(Rs.Fields("JobCardProcess").Value)
        End If
        Rs.Close()
    End Sub
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
    Private Sub frmJobCardTrack_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The first Escape only closes an open reference list and moves focus back; Escape with
        ' the list hidden closes the form without saving.
        If e.KeyCode = Keys.Escape And PenJobRefList.Visible = True Then
            txtJobCardRequire.Focus()
            PenJobRefList.Visible = False
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.O And e.Alt = True And txtJobCardNo.Visible = True Then
            txtJobCardNo.Focus()
        ElseIf e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub
    Private Sub frmJobCardTrack_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Puts a default process name in place before LoadGridModify runs, so a record with no
        ' stored process still shows one.
        txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(1443)
        If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
            lblJobProcess.Visible = True
            txtJobProcess.Visible = True
        Else
            lblJobProcess.Visible = False
            txtJobProcess.Visible = False
        End If
        Call LoadGridModify()

        ' Re-applies the visibility rule from the values LoadGridModify just loaded. This is the
        ' same rule kept in txtJobCardNo_Validated and txtStatus_Text_Change, so a change to it
        ' must be made in all three places.
        If txtStatus.TextBox1.Text = "N" And txtJobCardRequire.TextBox1.Text = "Y" Then
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        Else
            lblJobProcess.Visible = False
            txtJobProcess.Visible = False
        End If
    End Sub
    Private Sub txtJobCardType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub txtJobCardAppLst_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim RsTmpSqlQuery As ADODB.Recordset
        RsTmpSqlQuery = New ADODB.Recordset
        RsTmpSqlQuery.CursorLocation = ADODB.CursorLocationEnum.adUseClient
    End Sub
    Private Sub txtJobCardRequire_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJobCardRequire.Load
    End Sub
    Private Sub txtJobCardRequire_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJobCardRequire.Text_Change
        ' With Y, the number, status and lookup button appear. Focus moves to the process field
        ' when the process features are on, and to the number otherwise. Unlike the Load rule,
        ' this branch ignores the status value. Any other value hides all of them, including an
        ' open reference list.
        If txtJobCardRequire.TextBox1.Text = "Y" Then
            lblJobNo.Enabled = True
            txtJobCardNo.Visible = True
            txtStatus.Visible = True
            lblJobStatus.Enabled = True
            Button1.Visible = True
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
                txtJobProcess.Focus()
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
                txtJobCardNo.Focus()
            End If
        Else
            lblJobNo.Enabled = False
            txtJobCardNo.Visible = False
            Button1.Visible = False
            txtStatus.Visible = False
            lblJobStatus.Enabled = False
            lblJobProcess.Visible = False
            txtJobProcess.Visible = False
            PenJobRefList.Visible = False
        End If
    End Sub
    Private Sub txtJobCardNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub txtJobCardNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJobCardNo.TextChanged

    End Sub
    Private Sub txtJobCardNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtJobCardNo.KeyPress
        ' Escape is left to the form's KeyDown handler.
        If Asc(e.KeyChar) = 27 Then Exit Sub

        ' Enter moves on to status unless the reference list is open, where Enter belongs to the
        ' list.
        If Asc(e.KeyChar) = 13 And Not PenJobRefList.Visible Then
            txtStatus.Focus()
            Exit Sub
        End If
        ' A key pressed with the caret at position 0 first clears the whole field, so typing from
        ' the start begins a fresh number rather than inserting before the old one.
        If txtJobCardNo.SelectionStart = 0 Then
            txtJobCardNo.Text = ""
        End If

    End Sub
    Private Sub txtJobCardNo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJobCardNo.Validated
        If txtStatus.TextBox1.Text = "N" And txtJobCardRequire.TextBox1.Text = "Y" Then
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        Else
            lblJobProcess.Visible = False
            txtJobProcess.Visible = False
        End If
    End Sub
    Private Sub txtStatus_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStatus.Text_Change
        If txtStatus.TextBox1.Text = "N" And txtJobCardRequire.TextBox1.Text = "Y" Then

            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        Else

            lblJobProcess.Visible = False
            txtJobProcess.Visible = False
        End If
    End Sub
    Private Sub txtJobProcess_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJobProcess.KeyDown

    End Sub
    Private Sub txtJobProcess_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJobProcess.Text_KeyDown
        ' F3 or Alt+C opens the process master in add mode if the user has add rights; the dialog
        ' reports the new name through the global Master_F3, and an empty value means nothing was
        ' added.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
            FrmProcessMaster.Master_F3New = True
            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            ' The new name becomes the only list entry and the selected text, and the globals are
            ' cleared so a later dialog does not see a stale name.
            If Master_F3 = "" Then Exit Sub
            txtJobProcess.ListBox1.Items.Clear()
            txtJobProcess.ListBox1.Items.Add(Master_F3)
            txtJobProcess.ListBox1.SelectedIndex = 0
            txtJobProcess.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If
        ' Alt+M or Ctrl+M opens the current process for modification, looked up by name;
        ' Master_AltM carries the changed name back, and an empty value leaves the field
        ' untouched.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub

            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            FrmProcessMaster.ModMasterCode = C_MS.MasterName2Code(txtJobProcess.TextBox1.Text, 206, 0)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtJobProcess.ListBox1.Items.Clear()
            txtJobProcess.ListBox1.Items.Add(Master_AltM)
            txtJobProcess.ListBox1.SelectedIndex = 0
            txtJobProcess.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
        ' Enter commits the list selection. The reference list is reloaded only if it was already
        ' open and a process is set; the number is cleared first, so the reload uses an empty
        ' number.
        If e.KeyCode = Keys.Enter Then
            txtJobProcess.TextBox1.Text = txtJobProcess.ListBox1.Text
            If Len(Trim(txtJobProcess.TextBox1.Text)) > 0 And PenJobRefList.Visible = True Then
                txtJobCardNo.Text = ""
                LoadJobCardRef(txtJobCardNo.Text)
                PenJobRefList.Visible = True
                PenJobRefList.BringToFront()
                If PenJobRefList.Items.Count > 0 And PenJobRefList.Visible = True Then
                    PenJobRefList.TopItem.Selected = True
                    PenJobRefList.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub PenJobRefList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PenJobRefList.KeyDown
        Dim tmpVar
        If e.KeyCode = Keys.Enter Then
            If PenJobRefList.SelectedItems.Count = 0 Then Exit Sub
            ' The Tag must hold at least three semicolon-separated parts. For a Tag of
            ' "125;JC7;Cutting", tmpJobVchcode becomes 125, the number JC7 and the process
            ' Cutting; a non-numeric first part gives 0 through Val.
            If PenJobRefList.SelectedItems.Item(0).Tag = Nothing Then Exit Sub
            tmpVar = Split(PenJobRefList.SelectedItems.Item(0).Tag, ";")
            PenJobRefList.Visible = False
            txtJobCardNo.Text = Trim(tmpVar(1))
            tmpJobVchcode = Val(tmpVar(0))
            txtJobProcess.TextBox1.Text = tmpVar(2)
            txtStatus.Focus()
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The list opens only once a process is chosen, and is loaded with whatever number is
        ' currently typed; when it has items, the top one is selected and takes focus so Enter can
        ' pick it straight away.
        If Len(Trim(txtJobProcess.TextBox1.Text)) > 0 Then
            LoadJobCardRef(txtJobCardNo.Text)
            PenJobRefList.Visible = True
            PenJobRefList.BringToFront()
            If PenJobRefList.Items.Count > 0 And PenJobRefList.Visible = True Then
                PenJobRefList.TopItem.Selected = True
                PenJobRefList.Focus()
            End If
        End If
    End Sub
    Private Sub txtJobProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJobProcess.Load
    End Sub
    Private Sub txtJobProcess_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJobProcess.Text_GotFocus
        ' Raises the process control above overlapping controls each time it gets focus.
        Call txtJobProcess.BringToFront()
    End Sub

    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub PenJobRefList_SelectedIndexChanged(sender as System.Object, e as System.EventArgs) Handles PenJobRefList.SelectedIndexChanged

    End Sub
End Class
