' Builds the navigation trees that the menu labels switch between, and takes and checks a
' per-weekday backup of the current company's data files. Each menu handler highlights its own
' label, hides the other trees and calls a loader that clears and refills one tree. The resize
' routines then size that tree from its count of visible rows. The backup code picks one of seven
' folders by the current weekday, and SaveAccBackup writes the marker file Disk.DS that
' CheckAccessBackup reads to ask before overwriting. Most routines catch errors with On Error and
' show a message box rather than raising.
Imports GALRAZO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'sub to display change financial year  
    Public Sub LoadAdminTV()

        ' Any failure in the queries, field reads or tree calls jumps to eHandle, which shows the
        ' error text with Err.Erl as the title; the tree may then be left only partly filled.
        On Error GoTo eHandle
        Dim k As Integer
        Dim adNew As TreeNode
        Dim FyNoAdminTV() As TreeNode
        Dim tmpFyRs As ADODB.Recordset
        Dim MaxFyValue As Double
        Dim tmysql As String
        Dim cntr, cntr1, Noofr, NoofRows As Integer


        AdminTV.Nodes.Clear()
        AdminTV.CheckBoxes = False

        AdminTV.Nodes.Clear()
        Call LoadAdminNode(AdminTV)

        AdminTV.Nodes.Add("ChangeFinYear", "Change Financial Year", 0, 0)

        ' Find searches all levels and returns an array; index 0 is the first node with this key,
        ' which the year nodes below are added under.
        FyNoAdminTV = AdminTV.Nodes.Find("ChangeFinYear", True)

        ' Lists every financial year except the one in LoadDetails, oldest start first, with
        ' single quotes doubled so the value stays inside the SQL literal. Each row becomes a
        ' child keyed by FyNo, so a later lookup by key finds the year number directly.
        tmysql = "SELECT fybegin,FyNo FROM CompanyInfo where FyNo <> '" & Replace(LoadDetails, "'", "''") & "' order by fybegin"
        tmpFyRs = C_EQ.RunSqlQueryReturn(tmysql, 0)
        cntr = 1

        While Not tmpFyRs.EOF
            FyNoAdminTV(0).Nodes.Add(CStr(tmpFyRs.Fields("FyNo").Value), "F.Y. From " & Format(tmpFyRs.Fields("fybegin").Value, "dd-MM-yyyy"), 1, 1)

            cntr = cntr + 1
            tmpFyRs.MoveNext()

        End While
        tmpFyRs.Close()
        ' Because the flag is set to False just before the test, the new-year block runs on every
        ' call.
        AdNewFyVisible = False
        If AdNewFyVisible = False Then
            tmysql = "SELECT max(fybegin) as maxDate FROM CompanyInfo "
            tmpFyRs = C_EQ.RunSqlQueryReturn(tmysql, 0)
            If tmpFyRs.RecordCount > 0 Then
                MaxFyValue = 0
                ' Format with "yyyy" gives the four-digit year of the latest start as text, which
                ' is converted to a number and then raised by one. If the latest start year is Y,
                ' the node below reads "New Year From 01-04-" followed by Y+1.
                MaxFyValue = Format(tmpFyRs.Fields("maxDate").Value, "yyyy")
                MaxFyValue = MaxFyValue + 1

                'use the AllowToCreateNewFY flag
                If ConfUserControl.GeneralDetails.AllowToCreateNewFY = True Then
                    FyNoAdminTV(0).Nodes.Add("AddNewFy", "New Year From 01-04-" & CStr(MaxFyValue), 1, 1)
                End If

            End If
            tmpFyRs.Close()
        End If
        ResizeAdminTV()
        Exit Sub

eHandle:
        MsgBox(Err.Description, , Err.Erl)
    End Sub
    ''' <summary>
    ''' Returns True on every path, including errors; its visible effect is closing the form when
    ''' the user declines to overwrite.
    ''' </summary>
    Private Function CheckAccessBackup() As Boolean
        CheckAccessBackup = True
        On Error GoTo eHandle

        Dim myDir As String
        Dim rData As String
        Dim rArray() As String

        myDir = ""
        ' With Sunday as the first day, Weekday gives 1 for Sunday through 7 for Saturday, and
        ' each value picks that day's backup folder. An empty folder setting skips the check.
        If Weekday(Now, FirstDayOfWeek.Sunday) = 1 Then myDir = CurrentUserBackUp_Sun
        If Weekday(Now, FirstDayOfWeek.Sunday) = 2 Then myDir = CurrentUserBackUp_Mon
        If Weekday(Now, FirstDayOfWeek.Sunday) = 3 Then myDir = CurrentUserBackUp_Tue
        If Weekday(Now, FirstDayOfWeek.Sunday) = 4 Then myDir = CurrentUserBackUp_Wed
        If Weekday(Now, FirstDayOfWeek.Sunday) = 5 Then myDir = CurrentUserBackUp_Thu
        If Weekday(Now, FirstDayOfWeek.Sunday) = 6 Then myDir = CurrentUserBackUp_Fri
        If Weekday(Now, FirstDayOfWeek.Sunday) = 7 Then myDir = CurrentUserBackUp_Sat
        If myDir = "" Then Exit Function

        ' Only the first line of Disk.DS is read. If the file is missing, the read fails and
        ' eHandle returns True without asking.
        Using DiskDirFile As New System.IO.StreamReader(myDir & "\Disk.DS")
            rData = DiskDirFile.ReadLine
        End Using

        ' Element 0 is the company label that SaveAccBackup writes before the first separator.
        rArray = Split(rData, "ƒ")
        ' YesNoClick is reset before the dialog, so an answer from an earlier dialog is not read
        ' as this one.
        YesNoClick = Nothing
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Warning !"
        ' The date shown is the file's creation time, not a value stored inside the file.
        frmMsgYesNo.lblMsg.Text = "Backup for the company  " & rArray(0) & " taken on " & Format(System.IO.File.GetCreationTime(myDir & "\Disk.DS"), "dd-MM-yyyy") & " ' is found. Shall I Overwrite it ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()

        ' Answering No closes the main form.
        If YesNoClick = False Then Me.Close()

        Exit Function
eHandle:
        CheckAccessBackup = True

    End Function
    ''' <summary>
    ''' A timed animation that is not tied to any work: it runs 91 steps from 10 to 100 with a 10 ms
    ''' sleep each, roughly 0.9 s. DoEvents keeps the form repainting between steps.
    ''' </summary>
    Private Sub loadProgressWait()
        Dim k As Integer
        For k = 10 To 100
            ProgBar.Visible = True
            ProgBar.Value = k
            Application.DoEvents()
            System.Threading.Thread.Sleep(10)

            Application.DoEvents()
        Next
        ProgBar.Visible = False
        Application.DoEvents()
        ' Parks the bar one pixel below the top of lblFormInfo for its next use.
        ProgBar.Top = lblFormInfo.Top + 1


    End Sub


    Private Sub SaveAccBackup()
        On Error GoTo eHandle

        Dim myDir As String
        Dim DiskDirFile As System.IO.FileStream
        ' The data root comes from the SetDataDir value under HKEY_CURRENT_USER\CybeVia, and the
        ' company's files sit in a subfolder named by CurrentCompCode.
        Dim mainDir As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        Dim SourceFile As String
        Dim fsf, fDS, dName As String
        Dim dbFiles() As String
        Dim mydatafilesMain() As String
        Dim i, j As Integer
        Dim dbFilesZip() As String
        myDir = ""
        If Weekday(Now, FirstDayOfWeek.Sunday) = 1 Then myDir = CurrentUserBackUp_Sun
        If Weekday(Now, FirstDayOfWeek.Sunday) = 2 Then myDir = CurrentUserBackUp_Mon
        If Weekday(Now, FirstDayOfWeek.Sunday) = 3 Then myDir = CurrentUserBackUp_Tue
        If Weekday(Now, FirstDayOfWeek.Sunday) = 4 Then myDir = CurrentUserBackUp_Wed
        If Weekday(Now, FirstDayOfWeek.Sunday) = 5 Then myDir = CurrentUserBackUp_Thu
        If Weekday(Now, FirstDayOfWeek.Sunday) = 6 Then myDir = CurrentUserBackUp_Fri
        If Weekday(Now, FirstDayOfWeek.Sunday) = 7 Then myDir = CurrentUserBackUp_Sat
        If myDir = "" Then Exit Sub

        If Not System.IO.Directory.Exists(myDir) Then
            System.IO.Directory.CreateDirectory(myDir)
        End If
        System.Windows.Forms.Application.DoEvents()
        ' Only the old marker and the old archive are removed from the day folder.
        ' ZipFile.CreateFromDirectory fails if the archive already exists, so the old DataDS.BKP
        ' must go first.
        mydatafilesMain = System.IO.Directory.GetFiles(myDir)
        For i = 0 To mydatafilesMain.Length - 1
            dName = mydatafilesMain(i)
            If dName = myDir & "\Disk.DS" Then System.IO.File.Delete(dName)
            If dName = myDir & "\DataDS.BKP" Then System.IO.File.Delete(dName)

        Next

        System.Windows.Forms.Application.DoEvents()

        If Not System.IO.Directory.Exists(myDir & "\DataDS") Then
            System.IO.Directory.CreateDirectory(myDir & "\DataDS")
        End If

        ' The staging folder is emptied so that files left from an earlier run are not zipped with
        ' this one.
        dbFiles = System.IO.Directory.GetFiles(myDir & "\DataDS")
        For j = 0 To dbFiles.Length - 1
            dName = dbFiles(j)
            System.IO.File.Delete(dName)
        Next

        System.Windows.Forms.Application.DoEvents()

        ' Opening and closing with OpenOrCreate makes sure the file exists. Since it was just
        ' deleted, the append writer below starts from an empty file and writes a single line.
        DiskDirFile = New System.IO.FileStream(myDir & "\Disk.DS", System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.ReadWrite)
        DiskDirFile.Close()

        Using DiskDirFileOpen As New System.IO.StreamWriter(myDir & "\Disk.DS", True)
            With DiskDirFileOpen
                ' Mid takes four characters starting at the fifth; a code "ABCD1234" gives "1234".
                ' The trailing separator means Split yields an empty last element.
                .WriteLine("( Company - " & CurrentName & " )ƒ" & Mid(tmpSelectCompCode, 5, 4) & "ƒ")
            End With
        End Using
        System.Windows.Forms.Application.DoEvents()
        ' to copy files to another directory
        dbFilesZip = System.IO.Directory.GetFiles(mainDir & "\" & CurrentCompCode, "db*.*")
        ' Only files whose names start with "db" in the company folder are copied.
        For Each SourceFile In dbFilesZip
            fsf = SourceFile
            ' The full source path is appended after "DataDS\", and then the company-folder prefix
            ' is cut out. That leaves DataDS\\dbName, and the next line collapses the doubled
            ' backslash.
            fDS = Replace(myDir & "\DataDS\" & SourceFile.ToString, mainDir & "\" & CurrentCompCode, "")
            fDS = Replace(fDS, "\\", "\")
            FileCopy(fsf, fDS)
        Next

        System.Windows.Forms.Application.DoEvents()

        'to compress the files
        Call System.IO.Compression.ZipFile.CreateFromDirectory(myDir & "\DataDS", myDir & "\DataDS.BKP")
        'to delete the copied files of DB
        For Each dName In System.IO.Directory.GetFiles(myDir & "\DataDS")
            ' The staged copies are deleted after zipping because the non-recursive
            ' Directory.Delete that follows needs an empty folder.
            System.IO.File.Delete(dName)
        Next

        ''to delete the copied files of DB
        System.IO.Directory.Delete(myDir & "\DataDS")

        System.Windows.Forms.Application.DoEvents()

        ' The progress animation starts only after the archive is finished.
        loadProgressWait()

        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Backup Successful  !"
        frmMsgOk.lblMsg.Text = "Successfully backed up the data for the company " & CurrentName & " (" & CurrentCompCode & ") at location " & myDir & "."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        System.Windows.Forms.Application.DoEvents()
        Exit Sub
eHandle:
        ' On error, any folders and files created so far stay as they are.
        MsgBox(Err.Description)

    End Sub
    Public Sub LoadMasterTV()

        On Error GoTo eHandle

        MasterTV.Nodes.Clear()
        MasterTV.CheckBoxes = False
        ' BeginUpdate stops redrawing while LoadMasterNode adds nodes, and EndUpdate below
        ' repaints once.
        MasterTV.BeginUpdate()

        MasterTV.Nodes.Clear()


        Call LoadMasterNode(MasterTV)

        MasterTV.EndUpdate()
        ResizeMasterTV()
        Exit Sub

eHandle:
        MsgBox(Err.Description, , Err.Erl)

    End Sub
    ''' <summary>
    ''' Counts visible rows as each top node, plus the children of expanded top nodes, plus the
    ''' grandchildren of expanded children; deeper levels are not counted. The height is rows ×
    ''' 19.2, kept between 50 and 550. For example, 3 top nodes, one expanded with 4 children, one
    ''' of which is expanded with 2, gives 9 rows, 172.8, stored as 173. Two rows give 38.4, which
    ''' is raised to 50.
    ''' </summary>
    Private Sub ResizeAddOnTV()

        Dim Temp As Integer
        Dim Counter As Integer
        Dim Counter1 As Integer
        Dim tempNode, tempSNode As Object

        Counter = 0
        Counter1 = 0
        Temp = 0

        AddonsTV.Height = 550

        For Each tempNode In AddonsTV.Nodes
            Temp = Temp + 1
            If tempNode.Nodes.Count > 0 Then
                ' Counter1 and Counter index nodes by position, matching the order of the For Each
                ' loops.
                If AddonsTV.Nodes(Counter1).IsExpanded = True Then
                    Counter = 0
                    For Each tempSNode In AddonsTV.Nodes(Counter1).Nodes
                        Temp = Temp + 1
                        If tempSNode.Nodes.Count > 0 Then
                            If AddonsTV.Nodes(Counter1).Nodes(Counter).IsExpanded = True Then
                                Temp = Temp + AddonsTV.Nodes(Counter1).Nodes(Counter).Nodes.Count
                            End If
                        End If
                        Counter = Counter + 1
                    Next
                End If
            End If
            Counter1 = Counter1 + 1
        Next

        AddonsTV.Height = (Temp * 19.2)


        If AddonsTV.Height > 550 Then AddonsTV.Height = 550
        If AddonsTV.Height < 50 Then AddonsTV.Height = 50
        AddonsTV.Width = 200
    End Sub
    ''' <summary>
    ''' Same row count and limits as ResizeAddOnTV, applied to MasterTV.
    ''' </summary>
    Private Sub ResizeMasterTV()

        Dim Temp As Integer
        Dim Counter As Integer
        Dim Counter1 As Integer
        Dim tempNode, tempSNode As Object

        Counter = 0
        Counter1 = 0
        Temp = 0
        MasterTV.Height = 550

        For Each tempNode In MasterTV.Nodes
            Temp = Temp + 1
            If tempNode.Nodes.Count > 0 Then
                If MasterTV.Nodes(Counter1).IsExpanded = True Then
                    Counter = 0
                    For Each tempSNode In MasterTV.Nodes(Counter1).Nodes
                        Temp = Temp + 1
                        If tempSNode.Nodes.Count > 0 Then
                            If MasterTV.Nodes(Counter1).Nodes(Counter).IsExpanded = True Then
                                Temp = Temp + MasterTV.Nodes(Counter1).Nodes(Counter).Nodes.Count
                            End If
                        End If
                        Counter = Counter + 1
                    Next
                End If
            End If
            Counter1 = Counter1 + 1
        Next
        MasterTV.Height = (Temp * 19.2)


        If MasterTV.Height > 550 Then MasterTV.Height = 550
        If MasterTV.Height < 50 Then MasterTV.Height = 50
        MasterTV.Width = 200
    End Sub

    Private Sub lblCalculator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCalculator.Click
        ' Disposing after the modal dialog closes makes the next click open a fresh form instance.
        frmCalculator.ShowDialog(Me)
        frmCalculator.Dispose()
    End Sub


    Private Sub lblMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMaster.Click
        ' The chosen label gets a light background and black text, and every other label gets the
        ' header colour and white text.
        lblCompany.BackColor = MENUHeaderFooterBackColor
        lblMaster.BackColor = Color.WhiteSmoke
        lblAdminstrator.BackColor = MENUHeaderFooterBackColor
        lblBulkPrint.BackColor = MENUHeaderFooterBackColor
        lblTransactions.BackColor = MENUHeaderFooterBackColor
        lblReports.BackColor = MENUHeaderFooterBackColor
        lblAddons.BackColor = MENUHeaderFooterBackColor

        lblCompany.ForeColor = Color.White
        lblMaster.ForeColor = Color.Black
        lblAdminstrator.ForeColor = Color.White
        lblBulkPrint.ForeColor = Color.White
        lblTransactions.ForeColor = Color.White
        lblReports.ForeColor = Color.White
        lblAddons.ForeColor = Color.White

        CompTV.Visible = False
        AdminTV.Visible = False
        TransTV.Visible = False
        DispTV.Visible = False
        AddonsTV.Visible = False
        BulkPrintTV.Visible = False

        LoadMasterTV()
        ' Repeats the sizing already done at the end of LoadMasterTV.
        ResizeMasterTV()
        MasterTV.Visible = True
        MasterTV.BringToFront()
        ' Nodes(0) needs at least one node; an empty tree raises an error here, and this handler
        ' has no error trap.
        MasterTV.SelectedNode = MasterTV.Nodes(0)
        MasterTV.Focus()
    End Sub

    ''' <summary>
    ''' Same highlight, hide and load pattern as lblMaster_Click, for the transactions tree.
    ''' </summary>
    Private Sub lblTransactions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTransactions.Click
        lblCompany.BackColor = MENUHeaderFooterBackColor
        lblMaster.BackColor = MENUHeaderFooterBackColor
        lblAdminstrator.BackColor = MENUHeaderFooterBackColor
        lblBulkPrint.BackColor = MENUHeaderFooterBackColor
        lblTransactions.BackColor = Color.WhiteSmoke
        lblReports.BackColor = MENUHeaderFooterBackColor
        lblAddons.BackColor = MENUHeaderFooterBackColor

        lblCompany.ForeColor = Color.White
        lblMaster.ForeColor = Color.White
        lblAdminstrator.ForeColor = Color.White
        lblBulkPrint.ForeColor = Color.White
        lblTransactions.ForeColor = Color.Black
        lblReports.ForeColor = Color.White
        lblAddons.ForeColor = Color.White

        CompTV.Visible = False
        MasterTV.Visible = False
        AdminTV.Visible = False
        DispTV.Visible = False
        AddonsTV.Visible = False
        BulkPrintTV.Visible = False

        ' LoadTranTV sizes the tree itself after filling it.
        LoadTranTV()
        TransTV.Visible = True
        TransTV.BringToFront()
        ' Nodes(0) needs LoadTranTV to have added at least one node.
        TransTV.SelectedNode = TransTV.Nodes(0)
        TransTV.Focus()
    End Sub

    ''' <summary>
    ''' Same highlight, hide and load pattern as lblMaster_Click, for the add-ons tree.
    ''' </summary>
    Private Sub lblAddons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAddons.Click
        lblCompany.BackColor = MENUHeaderFooterBackColor
        lblMaster.BackColor = MENUHeaderFooterBackColor
        lblAdminstrator.BackColor = MENUHeaderFooterBackColor
        lblBulkPrint.BackColor = MENUHeaderFooterBackColor
        lblTransactions.BackColor = MENUHeaderFooterBackColor
        lblReports.BackColor = MENUHeaderFooterBackColor
        lblAddons.BackColor = Color.WhiteSmoke

        lblCompany.ForeColor = Color.White
        lblMaster.ForeColor = Color.White
        lblAdminstrator.ForeColor = Color.White
        lblBulkPrint.ForeColor = Color.White
        lblTransactions.ForeColor = Color.White
        lblReports.ForeColor = Color.White
        lblAddons.ForeColor = Color.Black

        CompTV.Visible = False
        MasterTV.Visible = False
        AdminTV.Visible = False
        TransTV.Visible = False
        DispTV.Visible = False
        BulkPrintTV.Visible = False

        ' LoadAddonsTV sizes the tree itself after filling it.
        LoadAddonsTV()
        AddonsTV.Visible = True
        AddonsTV.BringToFront()
        ' Nodes(0) needs LoadAddonsTV to have added at least one node.
        AddonsTV.SelectedNode = AddonsTV.Nodes(0)
        AddonsTV.Focus()
    End Sub

End Class
