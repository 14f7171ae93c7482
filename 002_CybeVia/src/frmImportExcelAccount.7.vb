' Defines and saves an import format by mapping program fields in column 0 of KpGridW1 to Excel
' fields in column 1. Button2 checks the grid, saves the format and closes the form. Button3 runs
' the same checks, saves, and moves to the next tab. Both share the rule that a row with no value
' in the checked column ends the list, and both show their errors through frmMsgOk. The F3 handler
' creates a new format name for the current tempimportfilenum. Helpers add group, unit and machine
' masters through SaveAllMaster, and compute the next free codes as the stored maximum plus one.
Imports System
Imports System.Data.OleDb
Imports System.Array
Imports System.Runtime.InteropServices

Partial Public Class frmImportExcelAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the next free RefCode in VchItemRef as the largest stored code plus one. An empty
    ''' table makes MAX come back as NULL, so the result stays 1. For example, a stored maximum of
    ''' 41 gives 42.
    ''' </summary>
    Private Function GetMaxRefcode1() As Long
        Dim RS As ADODB.Recordset
        Dim StrSql As String
        Dim VchCode As Long
        StrSql = "select max(RefCode) as vcode from VchItemRef "
        RS = New ADODB.Recordset
        RS = GlobalConstant.C_EQ.RunSqlQueryReturn(StrSql, 1)
        ' 1 is both the fallback when no row comes back and the answer for an empty table.
        VchCode = 1
        If RS.RecordCount > 0 Then
            If Not IsDBNull(RS.Fields("vcode").Value) Then
                VchCode = RS.Fields("vcode").Value + 1
            End If
        End If
        GetMaxRefcode1 = VchCode
    End Function
    ''' <summary>
    ''' Save-and-close path. The checks run in a fixed order: format name, then the Item_Name rule
    ''' for type 7, then duplicate fields, then duplicate Excel fields. The first check that fails
    ''' shows its message and exits before anything is saved.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim i As Integer, m As Integer, j As Integer

        Dim k As Integer

        ' A name made only of spaces counts as blank, because it is trimmed before the length
        ' test.
        If Len(Trim(ListMaster.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Format Name is Blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ListMaster.Focus()
            Exit Sub
        Else

            i = 0
            ' Format type 7 is only accepted if some listed row has the exact text Item_Name in
            ' column 0.
            If tempimportfilenum = 7 Then
                Dim tempexsist As Boolean
                tempexsist = True
                ' The scan stops at the first row whose first cell has no value, and rows
                ' below that gap are never looked at.
                For i = 0 To KpGridW1.Grid.RowCount - 1
                    If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                        Exit For
                    Else
                        If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item_Name" Then
                            tempexsist = False
                            Exit For
                        End If
                    End If
                Next
                If tempexsist = True Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Item Is Missing."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
            ' Compares each listed row with every later listed row in column 0, so n rows take
            ' about n*n/2 comparisons. The inner loop also stops at the first empty cell, so rows
            ' after a gap are never checked.
            For i = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                    Exit For
                Else
                    For m = i + 1 To KpGridW1.Grid.RowCount - 1
                        If KpGridW1.Grid.Rows(m).Cells(0).Value = Nothing Then
                            Exit For
                        Else
                            ' The message shows the later row in 1-based form, matching the row
                            ' headers. If rows 0 and 3 hold the same field, the scan reaches i=0,
                            ' m=3 and reports "Duplicate Field Srno : 4."
                            If KpGridW1.Grid.Rows(m).Cells(0).Value = KpGridW1.Grid.Rows(i).Cells(0).Value Then
                                CompInfo.YesNoClick = 0
                                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                                Application.DoEvents()
                                frmMsgOk.lblTitle.Text = "Invalid Data !"
                                frmMsgOk.lblMsg.Text = "Duplicate Field Srno : " & m + 1 & "."
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                KpGridW1.Focus()
                                Exit Sub
                            End If
                        End If
                    Next
                End If
            Next
            ' Repeats the duplicate scan on the Excel column, with its own stopping point at the
            ' first empty cell in column 1. Two rows may map different fields, but they may not
            ' read the same Excel field.
            For j = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(j).Cells(1).Value = Nothing Then
                    Exit For
                Else
                    For k = j + 1 To KpGridW1.Grid.RowCount - 1
                        If KpGridW1.Grid.Rows(k).Cells(1).Value = Nothing Then
                            Exit For
                        Else
                            If KpGridW1.Grid.Rows(k).Cells(1).Value = KpGridW1.Grid.Rows(j).Cells(1).Value Then
                                CompInfo.YesNoClick = 0
                                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                                Application.DoEvents()
                                frmMsgOk.lblTitle.Text = "Invalid Data !"
                                frmMsgOk.lblMsg.Text = "Duplicate Excel Field Srno : " & k + 1 & "."
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                KpGridW1.Focus()
                                Exit Sub
                            End If
                        End If
                    Next
                End If
            Next
            ' Saving happens only after every check has passed. The success message is shown
            ' before the form closes.
            saveFormat()
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.smile
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Message"
            frmMsgOk.lblMsg.Text = "Format Saved successfully."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub CmdQuit_Click(sender As Object, e As EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub
    Private Sub frmImportExcelAccount_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so Esc leaves the screen from any field, as Quit does.
        If e.KeyCode = Keys.Escape Then CmdQuit_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Renumbers the grid row headers 1, 2, 3 and so on from each row's index whenever KpListFFF's
    ''' text changes. These are the same Srno numbers the duplicate messages report.
    ''' </summary>
    Private Sub KpListFFF_Text_Change(sender As Object, e As EventArgs) Handles KpListFFF.Text_Change
        Dim row As DataGridViewRow
        For Each row In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
    End Sub
    ''' <summary>
    ''' Adds an account group master with the trimmed name, no alias and parent code 0. Blank or
    ''' all-space names return without saving anything.
    ''' </summary>
    Private Sub CreateAccGrp(ByVal GrpName As String)
        Dim MD As MasterDetails
        If Len(Trim(GrpName)) = 0 Then Exit Sub
        MD = New MasterDetails
        MD.AliasName = ""
        MD.Name = Trim(GrpName)
        MD.B1 = MasterYesNo2TrueFalse("N")
        MD.ParentGrp = 0

        If Len(Trim(GrpName)) > 0 Then SaveAllMaster(MD, GeneralNameType.AccountGroupMaster)
    End Sub

    ''' <summary>
    ''' Same as CreateAccGrp, but the record is saved as an item group master.
    ''' </summary>
    Private Sub CreateItmGrp(ByVal GrpName As String)
        Dim MD As MasterDetails
        If Len(Trim(GrpName)) = 0 Then Exit Sub
        MD = New MasterDetails
        MD.AliasName = ""
        MD.Name = Trim(GrpName)
        MD.B1 = MasterYesNo2TrueFalse("N")
        MD.ParentGrp = 0
        If Len(Trim(GrpName)) > 0 Then SaveAllMaster(MD, GeneralNameType.ItemGroupMaster)
    End Sub
    ''' <summary>
    ''' Adds a unit master with empty alias and remarks. Unlike the group helpers, it stores Name
    ''' and PrintName exactly as passed, without trimming; the trim is only used for the blank test.
    ''' </summary>
    Private Sub CreateUnit(ByVal UnitName As String)
        Dim MD As MasterDetails

        If Len(Trim(UnitName)) = 0 Then Exit Sub
        MD = New MasterDetails
        MD.AliasName = ""
        MD.Name = UnitName
        MD.PrintName = UnitName
        MD.T1 = "" ''Remarks
        SaveAllMaster(MD, GeneralNameType.UnitMaster)

    End Sub
    ''' <summary>
    ''' Save-and-continue path. It runs the same checks as Button2, but the duplicate scans come
    ''' before the Item_Name rule, so a grid that breaks both rules reports the duplicate first.
    ''' After saving, it moves to the next tab instead of closing the form.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim i As Integer
        Dim m As Integer
        Dim j As Integer

        Dim k As Integer
        If Len(Trim(ListMaster.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Format Name is Blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ListMaster.Focus()
            Exit Sub
        Else

            i = 0
            For i = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                    Exit For
                Else
                    For m = i + 1 To KpGridW1.Grid.RowCount - 1
                        If KpGridW1.Grid.Rows(m).Cells(0).Value = Nothing Then
                            Exit For
                        Else
                            If KpGridW1.Grid.Rows(m).Cells(0).Value = KpGridW1.Grid.Rows(i).Cells(0).Value Then
                                CompInfo.YesNoClick = 0
                                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                                Application.DoEvents()
                                frmMsgOk.lblTitle.Text = "Invalid Data !"
                                frmMsgOk.lblMsg.Text = "Duplicate Field Srno : " & m + 1 & "."
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                KpGridW1.Focus()
                                Exit Sub
                            End If
                        End If
                    Next
                End If
            Next
            For j = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(j).Cells(1).Value = Nothing Then
                    Exit For
                Else
                    For k = j + 1 To KpGridW1.Grid.RowCount - 1
                        If KpGridW1.Grid.Rows(k).Cells(1).Value = Nothing Then
                            Exit For
                        Else
                            If KpGridW1.Grid.Rows(k).Cells(1).Value = KpGridW1.Grid.Rows(j).Cells(1).Value Then
                                CompInfo.YesNoClick = 0
                                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                                Application.DoEvents()
                                frmMsgOk.lblTitle.Text = "Invalid Data !"
                                frmMsgOk.lblMsg.Text = "Duplicate Excel Field Srno : " & k + 1 & "."
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                KpGridW1.Focus()
                                Exit Sub
                            End If
                        End If
                    Next
                End If
            Next
            If tempimportfilenum = 7 Then
                Dim tempexsist As Boolean
                tempexsist = True
                For i = 0 To KpGridW1.Grid.RowCount - 1
                    If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                        Exit For
                    Else
                        If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item_Name" Then
                            tempexsist = False
                            Exit For
                        End If
                    End If
                Next
                If tempexsist = True Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Item Is Missing."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
            ' Selecting the next tab raises TabControl1_SelectedIndexChanged. When that tab is
            ' named TabPage2, the handler calls saveFormat a second time and sets the focus
            ' itself.
            saveFormat()
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
            TxtParentGrp.Focus()
            ' Only format type 5 shows TxtParentGrp. That type then hands focus to TxtPath,
            ' overriding the focus set just above.
            If tempimportfilenum = 5 Then
                TxtParentGrp.Visible = True
                TxtPath.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Steps back one tab. This raises SelectedIndexChanged, which focuses the grid again when the
    ''' tab is TabPage1.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
        KpGridW1.Focus()
    End Sub
    ''' <summary>
    ''' Picks its action by tab name, not by index. Reaching TabPage2 in any way, including a direct
    ''' click on the tab, calls saveFormat without the duplicate and Item_Name checks that Button3
    ''' runs first.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab.Name = "TabPage1" Then
            KpGridW1.Focus()
        ElseIf TabControl1.SelectedTab.Name = "TabPage2" Then
            saveFormat()
            TxtParentGrp.Focus()

        End If

    End Sub
    ''' <summary>
    ''' Runs the same code as CmdImport, so both buttons behave alike.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        CmdImport_Click(sender, e)
    End Sub

    Private Sub ListMaster_Load(sender As Object, e As EventArgs) Handles ListMaster.Load
        ' The closed list must keep a row's height: Mono's list box otherwise scrolls past the new
        ' format the F3 handlers select, and fails drawing it.
        ListMaster.ListBox1.MinimumSize = New Size(0, 2 * ListMaster.ListBox1.ItemHeight)
    End Sub

    ''' <summary>
    ''' F3 or Alt+C opens the new-name dialog. The dialog's title and master code depend on
    ''' tempimportfilenum (1 to 7); any other value ignores the key.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListMaster.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Every branch follows the same steps. It marks the dialog as creating a new entry and
            ' clears the shared result. After the modal dialog closes and is disposed, it reads
            ' the result back.
            If tempimportfilenum = 1 Then
                frmF3DefaultMaster.Master_F3New = True
                ' Clearing the result first lets an empty value afterward mean nothing was
                ' created, rather than a name left over from an earlier call.
                GlobalConstant.Master_F3 = ""
                frmF3DefaultMaster.lblTitle.Text = "Import Format Account Add"
                frmF3DefaultMaster.CreateF3MasterCode = GeneralNameType.OpeningVchImportFormatAcc
                frmF3DefaultMaster.ShowDialog(Me)
                frmF3DefaultMaster.Dispose()
                If GlobalConstant.Master_F3 = "" Then
                    Exit Sub
                Else
                    ' The list is replaced with just the new name, which is then selected and
                    ' copied into the text box. The shared value is reset so the next call starts
                    ' clean.
                    ListMaster.ListBox1.Items.Clear()
                    ListMaster.ListBox1.Items.Add(Master_F3)
                    ListMaster.ListBox1.SelectedIndex = 0
                    ListMaster.TextBox1.Text = Master_F3
                    Master_F3 = ""
                End If
            ElseIf tempimportfilenum = 2 Then
                frmF3DefaultMaster.Master_F3New = True
                GlobalConstant.Master_F3 = ""
                frmF3DefaultMaster.lblTitle.Text = "Import Format Item Add"
                frmF3DefaultMaster.CreateF3MasterCode = GeneralNameType.OpeningVchImportFormatItem
                frmF3DefaultMaster.ShowDialog(Me)
                frmF3DefaultMaster.Dispose()
                If GlobalConstant.Master_F3 = "" Then
                    Exit Sub
                Else
                    ListMaster.ListBox1.Items.Clear()
                    ListMaster.ListBox1.Items.Add(Master_F3)
                    ListMaster.ListBox1.SelectedIndex = 0
                    ListMaster.TextBox1.Text = Master_F3
                    Master_F3 = ""
                End If

            ElseIf tempimportfilenum = 3 Then
                frmF3DefaultMaster.Master_F3New = True
                GlobalConstant.Master_F3 = ""
                frmF3DefaultMaster.lblTitle.Text = "Import Format Account Grp Add"
                frmF3DefaultMaster.CreateF3MasterCode = GeneralNameType.ItemMasterimportformatAcGrp
                frmF3DefaultMaster.ShowDialog(Me)
                frmF3DefaultMaster.Dispose()
                If GlobalConstant.Master_F3 = "" Then
                    Exit Sub
                Else
                    ListMaster.ListBox1.Items.Clear()
                    ListMaster.ListBox1.Items.Add(Master_F3)
                    ListMaster.ListBox1.SelectedIndex = 0
                    ListMaster.TextBox1.Text = Master_F3
                    Master_F3 = ""
                End If
            ElseIf tempimportfilenum = 4 Then
                frmF3DefaultMaster.Master_F3New = True
                GlobalConstant.Master_F3 = ""
                frmF3DefaultMaster.lblTitle.Text = "Import Format Item Grp Add"
                frmF3DefaultMaster.CreateF3MasterCode = GeneralNameType.ItemMasterimportformatItemGrp
                frmF3DefaultMaster.ShowDialog(Me)
                frmF3DefaultMaster.Dispose()
                If GlobalConstant.Master_F3 = "" Then
                    Exit Sub
                Else
                    ListMaster.ListBox1.Items.Clear()
                    ListMaster.ListBox1.Items.Add(Master_F3)
                    ListMaster.ListBox1.SelectedIndex = 0
                    ListMaster.TextBox1.Text = Master_F3
                    Master_F3 = ""
                End If
            ElseIf tempimportfilenum = 5 Then
                frmF3DefaultMaster.Master_F3New = True
                GlobalConstant.Master_F3 = ""
                frmF3DefaultMaster.lblTitle.Text = "Import Format Item Grp Add"
                frmF3DefaultMaster.CreateF3MasterCode = GeneralNameType.ItemMasterimportformatAcOpn
                frmF3DefaultMaster.ShowDialog(Me)
                frmF3DefaultMaster.Dispose()
                If GlobalConstant.Master_F3 = "" Then
                    Exit Sub
                Else
                    ListMaster.ListBox1.Items.Clear()
                    ListMaster.ListBox1.Items.Add(Master_F3)
                    ListMaster.ListBox1.SelectedIndex = 0
                    ListMaster.TextBox1.Text = Master_F3
                    Master_F3 = ""
                End If

            ElseIf tempimportfilenum = 6 Then
                frmF3DefaultMaster.Master_F3New = True
                GlobalConstant.Master_F3 = ""
                frmF3DefaultMaster.lblTitle.Text = "Import Format Open Job Card Vch"
                frmF3DefaultMaster.CreateF3MasterCode = GeneralNameType.ItemMasterimportformatOpnJobCardVCH
                frmF3DefaultMaster.ShowDialog(Me)
                frmF3DefaultMaster.Dispose()
                If GlobalConstant.Master_F3 = "" Then
                    Exit Sub
                Else
                    ListMaster.ListBox1.Items.Clear()
                    ListMaster.ListBox1.Items.Add(Master_F3)
                    ListMaster.ListBox1.SelectedIndex = 0
                    ListMaster.TextBox1.Text = Master_F3
                    Master_F3 = ""
                End If
            ElseIf tempimportfilenum = 7 Then
                frmF3DefaultMaster.Master_F3New = True
                GlobalConstant.Master_F3 = ""
                frmF3DefaultMaster.lblTitle.Text = "Import Format Open Job Card Ref"
                frmF3DefaultMaster.CreateF3MasterCode = GeneralNameType.ItemMasterimportformatOpJobCardRef
                frmF3DefaultMaster.ShowDialog(Me)
                frmF3DefaultMaster.Dispose()
                If GlobalConstant.Master_F3 = "" Then
                    Exit Sub
                Else
                    ListMaster.ListBox1.Items.Clear()
                    ListMaster.ListBox1.Items.Add(Master_F3)
                    ListMaster.ListBox1.SelectedIndex = 0
                    ListMaster.TextBox1.Text = Master_F3
                    Master_F3 = ""
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns the next free vchcode in OpenJobCardOpn, computed as in GetMaxRefcode1. An empty
    ''' table gives 1, and a stored maximum of 9 gives 10.
    ''' </summary>
    Private Function GetMaxVchcode() As Long
        Dim RS As ADODB.Recordset
        Dim StrSql As String
        Dim VchCode As Long
        StrSql = "select max(vchcode) as vcode from OpenJobCardOpn "
        RS = New ADODB.Recordset
        RS = GlobalConstant.C_EQ.RunSqlQueryReturn(StrSql, 1)
        VchCode = 1
        If RS.RecordCount > 0 Then
            If Not IsDBNull(RS.Fields("vcode").Value) Then
                VchCode = RS.Fields("vcode").Value + 1
            End If
        End If
        GetMaxVchcode = VchCode
    End Function


    ''' <summary>
    ''' Saves two linked records for one machine name: a machine master, then a sub-master machine
    ''' that points back to it by code. Blank names save nothing.
    ''' </summary>
    Private Sub CreateMCMaster(ByVal MCName As String)
        Dim MD As MasterDetails
        Dim MD1 As MasterDetails
        If Len(Trim(MCName)) = 0 Then Exit Sub
        MD = New MasterDetails

        MD.AliasName = ""
        MD.Name = Trim(MCName)
        MD.PrintName = Trim(MCName)
        ' The parent group and the V, D and B settings are fixed values given to every machine
        ' created here.
        MD.ParentGrp = 1173
        MD.V1 = 1
        MD.V4 = 4
        MD.V5 = 5
        MD.D1 = 1
        MD.B1 = True
        MD.B6 = True

        SaveAllMaster(MD, GeneralNameType.MachineMaster)


        ' The second record must come after the first save. Its V1 is found by looking up the
        ' machine just stored, by name, in the machine master.
        MD1 = New MasterDetails

        MD1.AliasName = ""
        MD1.Name = Trim(MCName)
        MD1.PrintName = Trim(MCName)
        MD1.ParentGrp = 0
        MD1.V1 = C_MS.MasterName2Code(MCName, GeneralNameType.MachineMaster, 0)
        MD1.B2 = True
        SaveAllMaster(MD1, GeneralNameType.SubMasterMachine)

    End Sub
End Class
