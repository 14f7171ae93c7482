' Fills the shared MastList list view with item category groups from master1 in name order, after
' resetting its columns, rows and totals. The progress bar is shown while rows are added. Each
' row's Tag holds the group code followed by a semicolon.
Partial Public Class frmMasterList
    ' Lists item category groups (mastertype 102, the type the delete path uses) as
    ' LoadAccCatGrpMaster lists the account ones: name, primary Y/N, parent group.
    Private Sub LoadItemCatGrpMaster()
        KpBackScreen1.lblTitle.Text = "List Of Item Category Groups"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        Clear_Total()
        MastList.Columns.Add("Group Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Primary", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Under Group", 200, HorizontalAlignment.Left)
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        ' The progress bar below divides by RecordCount, so each row adds 100/RecordCount percent;
        ' with 4 groups, rows 1 to 4 set 25, 50, 75 and 100.
        Dim RS1 As ADODB.Recordset = C_EQ.RunSqlQueryReturn(" select  code,name,parentgrp from master1 where mastertype=102 order by name ", 1)
        prg = 1
        While Not RS1.EOF
            KpBackScreen1.ProgBar.Value = (prg / RS1.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1
            ' A parentgrp that is empty or zero gives "Y", because Val("") is 0; any other code
            ' gives "N" and its name from MasterCode2Name.
            Dim LItem As New ListViewItem(New String() {RS1.Fields("name").Value & "", If(Val(RS1.Fields("parentgrp").Value & "") = 0, "Y", "N"), C_MS.MasterCode2Name(RS1.Fields("parentgrp").Value)})
            LItem.Tag = RS1.Fields("code").Value & ";"
            MastList.Items.Add(LItem)
            RS1.MoveNext()
        End While
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub
End Class
