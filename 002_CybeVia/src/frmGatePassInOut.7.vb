' Handles the keyboard, validation and picture events of a gate pass entry form. Enter in the
' description, quantity, unit or amount boxes copies those values into the grid's first row. The
' voucher date feeds the party document date, which is checked and restored if rejected. Shortcut
' keys fill narration and document number from helper queries or lookup dialogs. Right-click picks
' picture or PDF attachments that are stored under the voucher number. Modal dialogs are shown,
' then disposed, and their answers are read afterwards from shared variables such as YesNoClick,
' SelectedNarr and Master_F3_LongNarr1.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmGatePassInOut
  Inherits System.Windows.Forms.Form

  Private Sub txtQty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQty.Load

  End Sub

  ''' <summary>
  ''' Enter writes all four boxes into row 0, not only this one, so row 0 matches the current text
  ''' whichever field the user leaves. Row 0 must already exist or the indexing throws.
  ''' </summary>
  Private Sub txtQty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.Text_KeyDown
    If e.KeyCode = Keys.Enter Then
      KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value = txtDec.TextBox1.Text
      KpGridW1.Grid.Rows(0).Cells(GrdTag_Qty).Value = txtQty.TextBox1.Text
      KpGridW1.Grid.Rows(0).Cells(GrdTag_Unit).Value = txtUnit.TextBox1.Text
      KpGridW1.Grid.Rows(0).Cells(GrdTag_Amount).Value = txtAmt.TextBox1.Text
    End If
  End Sub

  Private Sub txtUnit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnit.Load

  End Sub

  ''' <summary>
  ''' Same update as the quantity handler, so Enter in the unit box also refreshes the whole first
  ''' row.
  ''' </summary>
  Private Sub txtUnit_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnit.Text_KeyDown
    If e.KeyCode = Keys.Enter Then
      KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value = txtDec.TextBox1.Text
      KpGridW1.Grid.Rows(0).Cells(GrdTag_Qty).Value = txtQty.TextBox1.Text
      KpGridW1.Grid.Rows(0).Cells(GrdTag_Unit).Value = txtUnit.TextBox1.Text
      KpGridW1.Grid.Rows(0).Cells(GrdTag_Amount).Value = txtAmt.TextBox1.Text
    End If
  End Sub

  Private Sub txtAmt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmt.Load

  End Sub

  ''' <summary>
  ''' Same update again for the amount box.
  ''' </summary>
  Private Sub txtAmt_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAmt.Text_KeyDown
    If e.KeyCode = Keys.Enter Then
      KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value = txtDec.TextBox1.Text
      KpGridW1.Grid.Rows(0).Cells(GrdTag_Qty).Value = txtQty.TextBox1.Text
      KpGridW1.Grid.Rows(0).Cells(GrdTag_Unit).Value = txtUnit.TextBox1.Text
      KpGridW1.Grid.Rows(0).Cells(GrdTag_Amount).Value = txtAmt.TextBox1.Text
    End If
  End Sub

  Private Sub txtDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.Load

  End Sub

  Private Sub txtDate_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.Text_Change

  End Sub

  ''' <summary>
  ''' Once the voucher date is accepted, the party document date takes the same text, its end limit
  ''' becomes the voucher date, and the transport record's date is set to match.
  ''' </summary>
  Private Sub txtDate_Text_Valid(ByVal sender As Object, ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDate.Text_Valid
    txtDocDate.TextBox1.Text = txtDate.TextBox1.Text
    txtDocDate.TextDateEnd = txtDate.TextDateBefore
    udtTransport.Dated = txtDate.TextDateBefore
  End Sub

  ''' <summary>
  ''' Saves the document date in both date and text form on entry, so the Validvij handler can put
  ''' the old value back if the new one is rejected.
  ''' </summary>
  Private Sub txtDocDate_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDocDate.Text_GotFocus
    tmpJobDueDate = txtDocDate.TextDateBefore
    tmpJobDueDate_String = txtDocDate.TextBox1.Text
  End Sub

  ''' <summary>
  ''' Only the "Error_1" code gets a response; any other code, or a valid entry, leaves the box as
  ''' typed. The message shows txtDate.TextDateStart as dd-MM-yyyy, for example 05-03-2024.
  ''' </summary>
  Private Sub txtDocDate_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDocDate.Text_Validvij
    If InValidEntry = True And errString = "Error_1" Then
      YesNoClick = 0
      InValidEntry = False
      frmMsgOk.MsgImg.Image = My.Resources.AutoNo
      frmMsgOk.lblTitle.Text = "Invalid Data !"
      frmMsgOk.lblMsg.Text = "Party's Doc. date can't be greater than current voucher date. " & Format(txtDate.TextDateStart, "dd-MM-yyyy") & "."
      frmMsgOk.ShowDialog(Me)
      frmMsgOk.Dispose()

      ' Restores the pair captured at GotFocus, so the rejected date is discarded.
      txtDocDate.TextDateBefore = tmpJobDueDate
      txtDocDate.TextBox1.Text = tmpJobDueDate_String
    Else

    End If
  End Sub

  Private Sub txtDocDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDocDate.Load

  End Sub

  Private Sub txtNarration1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNarration1.KeyDown

  End Sub

  Private Sub txtNarration1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration1.Load

  End Sub

  ''' <summary>
  ''' While NewGlobalConstant.WaitAsyncEnterResponse is True, every key is ignored here, including
  ''' Enter.
  ''' </summary>
  Private Sub txtNarration1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration1.Text_KeyDown
    If NewGlobalConstant.WaitAsyncEnterResponse = True Then Exit Sub
    If e.KeyCode = Keys.F4 Then
      ' The picker gets master type 116 and this form's InventryVchtype; LongNar1 is set before
      ' the dialog opens.
      frmF4StdNarr.MasterVchType = 116
      frmF4StdNarr.LongNar1 = True
      frmF4StdNarr.tmpVchtype = Me.InventryVchtype
      frmF4StdNarr.ShowDialog(Me)
      frmF4StdNarr.Dispose()
      ' The picker's choice comes back through SelectedNarr and is read only after the dialog is
      ' closed and disposed.
      txtNarration1.TextBox1.Text = SelectedNarr
    ElseIf e.KeyCode = Keys.F7 Or (e.Alt = True And e.KeyCode = Keys.R) Then
      ' F7 or Alt+R replaces the narration with the value C_MS returns for this voucher type.
      txtNarration1.TextBox1.Text = C_MS.GetLongNarration1(InventryVchtype)
    ElseIf e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
      ' Users without the add right get no dialog, and the narration is left as it was.
      If NewGlobalConstant.ConfUserControl.MasterDetails.StandardNarration_Add = False Then Exit Sub
      ' Master_F3_ShortNarr is cleared before the add form opens; the new long narration is then
      ' read from Master_F3_LongNarr1.
      Master_F3_ShortNarr = ""
      frmStdNarration.KpBackScreen1.lblTitle.Text = "Standard Narration Master - Add"
      frmStdNarration.F3CreateMaster = True
      frmStdNarration.ShowDialog(Me)
      frmStdNarration.Dispose()
      txtNarration1.TextBox1.Text = Master_F3_LongNarr1
    ElseIf e.KeyCode = Keys.Enter Then
      EnterKey_Narration()
    End If
  End Sub

  Private Sub txtMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMode.Load

  End Sub

  ''' <summary>
  ''' Only a right-click acts. YesNoClick is reset to 0 first, so closing the prompt without
  ''' answering counts as No. tmpfocusNo is set before the prompt is shown.
  ''' </summary>
  Private Sub AccImage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AccImage.MouseClick
    If e.Button = Windows.Forms.MouseButtons.Right Then
      Dim OpenFileDialog As New OpenFileDialog()
      OpenFileDialog.Title = "Choose a Profile Photo"
      OpenFileDialog.InitialDirectory = "%USERPROFILE%\My Documents\Downloads"
      OpenFileDialog.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
      OpenFileDialog.FilterIndex = 2
      OpenFileDialog.RestoreDirectory = True

      If OpenFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
        YesNoClick = 0
        frmMsgYesNo.tmpfocusNo = True
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Image Save !"
        frmMsgYesNo.lblMsg.Text = "Do you want to Save Image in Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()

        If (YesNoClick) = 1 Then
          ' On Yes, the picture now in AccImage is written into ImgAccFolder, named by the party
          ' text with a .jpg ending. A file with that name is overwritten.
          AccImage.Image.Save(GlobalConstant.ConfAcctVij.ImgAccFolder & "\" & txtParty.TextBox1.Text & ".jpg")
        Else

        End If
      Else

      End If
    Else

    End If
  End Sub

  ''' <summary>
  ''' The viewer gets both the picture and its file location, then is disposed once it closes.
  ''' </summary>
  Private Sub AccImage_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AccImage.DoubleClick
    frmImageView.ImageView.Image = AccImage.Image
    frmImageView.tmpImagePath = AccImage.ImageLocation
    frmImageView.ShowDialog(Me)
    frmImageView.Dispose()
  End Sub

  ''' <summary>
  ''' The choice depends on the stored file name, not on the picture box. FileInfo.Extension
  ''' includes the dot and the check is case-sensitive, so "a.pdf" opens in the shell's associated
  ''' program, while "a.PDF" goes to the viewer.
  ''' </summary>
  Private Sub VchImage1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles VchImage1.DoubleClick
    Dim fi As New System.IO.FileInfo(vchData.VchImageFileName1)
    If fi.Extension = ".pdf" Then
      Process.Start(vchData.VchImageFileName1)
    Else
      frmImageView.ImageView.Image = VchImage1.Image
      frmImageView.tmpImagePath = VchImage1.ImageLocation
      frmImageView.ShowDialog(Me)
      frmImageView.Dispose()
    End If
  End Sub

  ''' <summary>
  ''' The second and third boxes have no PDF check and always open in the viewer.
  ''' </summary>
  Private Sub VchImage2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles VchImage2.DoubleClick
    frmImageView.ImageView.Image = VchImage2.Image
    frmImageView.tmpImagePath = VchImage2.ImageLocation
    frmImageView.ShowDialog(Me)
    frmImageView.Dispose()
  End Sub

  Private Sub VchImage3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles VchImage3.DoubleClick
    frmImageView.ImageView.Image = VchImage3.Image
    frmImageView.tmpImagePath = VchImage3.ImageLocation
    frmImageView.ShowDialog(Me)
    frmImageView.Dispose()
  End Sub

  ''' <summary>
  ''' A picture picked by right-click is kept in the series' image folder as "vch no.jpg", where
  ''' ModGatePass looks for it. A picture already loaded from there is not written again.
  ''' </summary>
  Private Sub VchImage1_LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles VchImage1.LoadCompleted, VchImage2.LoadCompleted, VchImage3.LoadCompleted
    ' The sender decides the folder: VchImage1 uses Image1, VchImage2 uses Image2, and any other
    ' sender uses Image3.
    Dim Pic As PictureBox = CType(sender, PictureBox)
    Dim Target As String = IIf(Pic Is VchImage1, VchSer.udtConfigImageInfo.Image1, IIf(Pic Is VchImage2, VchSer.udtConfigImageInfo.Image2, VchSer.udtConfigImageInfo.Image3)) & "\" & txtVchNo.TextBox1.Text & ".jpg"
    ' A failed load (e.Error set) writes nothing. The path check is plain string equality, so the
    ' same file written with a different spelling of its path is still saved again.
    If e.Error Is Nothing And Pic.ImageLocation <> Target Then Pic.Image.Save(Target)
  End Sub

  ''' <summary>
  ''' A PDF cannot be shown, so the box gets the built-in pdf icon and the file is copied into the
  ''' Image1 folder as "vch no.pdf". Other files are loaded through ImageLocation, and the
  ''' LoadCompleted handler stores them once they finish loading.
  ''' </summary>
  Private Sub VchImage1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VchImage1.MouseClick
    If e.Button = Windows.Forms.MouseButtons.Right Then
      Dim OpenFileDialog As New OpenFileDialog()
      OpenFileDialog.Title = "Choose a Profile Photo"
      OpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
      OpenFileDialog.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf)|*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf"
      OpenFileDialog.FilterIndex = 2
      OpenFileDialog.RestoreDirectory = True

      If OpenFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
        ' Takes the last three characters of the path. For example, "scan.pdf" has length 8, so
        ' Mid starts at 6 and returns "pdf". Case is ignored.
        If LCase(Mid(OpenFileDialog.FileName, Len(OpenFileDialog.FileName) - 2)) = "pdf" Then
          VchImage1.Image = My.Resources.pdf
          FileCopy(OpenFileDialog.FileName, VchSer.udtConfigImageInfo.Image1 & "\" & txtVchNo.TextBox1.Text & ".pdf")
        Else
          VchImage1.ImageLocation = OpenFileDialog.FileName
        End If
      Else

      End If
    Else

    End If
  End Sub

  ''' <summary>
  ''' Same flow as VchImage1, storing into the Image2 folder.
  ''' </summary>
  Private Sub VchImage2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VchImage2.MouseClick
    If e.Button = Windows.Forms.MouseButtons.Right Then
      Dim OpenFileDialog As New OpenFileDialog()
      OpenFileDialog.Title = "Choose a Profile Photo"
      OpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
      OpenFileDialog.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf)|*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf"
      OpenFileDialog.FilterIndex = 2
      OpenFileDialog.RestoreDirectory = True

      If OpenFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
        If LCase(Mid(OpenFileDialog.FileName, Len(OpenFileDialog.FileName) - 2)) = "pdf" Then
          VchImage2.Image = My.Resources.pdf
          FileCopy(OpenFileDialog.FileName, VchSer.udtConfigImageInfo.Image2 & "\" & txtVchNo.TextBox1.Text & ".pdf")
        Else
          VchImage2.ImageLocation = OpenFileDialog.FileName
        End If
      Else

      End If
    Else

    End If
  End Sub

  ''' <summary>
  ''' Same flow as VchImage1, storing into the Image3 folder.
  ''' </summary>
  Private Sub VchImage3_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VchImage3.MouseClick
    If e.Button = Windows.Forms.MouseButtons.Right Then
      Dim OpenFileDialog As New OpenFileDialog()
      OpenFileDialog.Title = "Choose a Profile Photo"
      OpenFileDialog.InitialDirectory = "%USERPROFILE%\My Documents\Downloads"
      OpenFileDialog.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf)|*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf"
      OpenFileDialog.FilterIndex = 2
      OpenFileDialog.RestoreDirectory = True

      If OpenFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
        If LCase(Mid(OpenFileDialog.FileName, Len(OpenFileDialog.FileName) - 2)) = "pdf" Then
          VchImage3.Image = My.Resources.pdf
          FileCopy(OpenFileDialog.FileName, VchSer.udtConfigImageInfo.Image3 & "\" & txtVchNo.TextBox1.Text & ".pdf")
        Else
          VchImage3.ImageLocation = OpenFileDialog.FileName
        End If
      Else

      End If
    Else

    End If
  End Sub

  Private Sub txtDocNo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDocNo.Load

  End Sub

  ''' <summary>
  ''' F7 or Alt+R fills the party document number from C_MS for this voucher type.
  ''' </summary>
  Private Sub txtDocNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDocNo.Text_KeyDown
    If e.KeyCode = Keys.F7 Or (e.Alt = True And e.KeyCode = Keys.R) Then
      txtDocNo.TextBox1.Text = C_MS.GetGatePassPartyDoc(InventryVchtype)
    End If
  End Sub

  ''' <summary>
  ''' A blank value (after trimming) asks for confirmation. A YesNoClick of 0 or 27 returns focus
  ''' and stops before the duplicate check. Any other answer lets a blank number go on to the
  ''' duplicate check.
  ''' </summary>
  Private Sub txtDocNo_Validated(sender As Object, e As EventArgs) Handles txtDocNo.Validated
    Dim tmpString As String
    If Len(Trim(txtDocNo.TextBox1.Text)) = 0 Then
      YesNoClick = 0
      frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
      frmMsgYesNo.lblTitle.Text = "Invalid Data !"
      frmMsgYesNo.lblMsg.Text = "Party Doc No is Blank. Do You Want to Continue ? "
      frmMsgYesNo.ShowDialog(Me)
      If YesNoClick = 0 Or YesNoClick = 27 Then
        txtDocNo.Focus()
        frmMsgYesNo.Dispose()
        Exit Sub
      End If
      frmMsgYesNo.Dispose()
    End If


    ' A non-empty result from C_MS, looked up with ModVchCode, is used as the warning text itself.
    ' An empty result means the number is accepted.
    tmpString = C_MS.GetCheckDuplicateGatePassDocNo(txtDocNo.TextBox1.Text, ModVchCode)
    If tmpString <> "" Then
      YesNoClick = 0
      frmMsgYesNo.tmpfocusNo = True
      frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
      frmMsgYesNo.lblTitle.Text = "Invalid Data !"
      frmMsgYesNo.lblMsg.Text = tmpString
      frmMsgYesNo.ShowDialog(Me)
      frmMsgYesNo.Dispose()


      ' Declining sets EnterKey_NotValid and returns focus, so the entry is treated as not
      ' accepted. Accepting leaves the duplicate number in place.
      If YesNoClick = 0 Or YesNoClick = 27 Then
        txtDocNo.Focus()
        EnterKey_NotValid = True
        Exit Sub
      Else

      End If
    Else

    End If

  End Sub

End Class
