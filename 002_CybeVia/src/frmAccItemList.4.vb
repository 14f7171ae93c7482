' Handles two actions on the list form: changing its columns through a config dialog and then
' reloading the account or inventory list, and acting on shortcut captions to close the form or
' export the list to Excel or CSV.
Partial Public Class frmAccItemList
    Inherits System.Windows.Forms.Form

    'Column Configuration Button
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        ' The dialog must get Mastertype before it is shown.
        frmAccItemListConfig.Mastertype = Mastertype
        frmAccItemListConfig.ShowDialog()
        frmAccItemListConfig.Dispose()
        ' Any value other than 2 reloads the inventory list.
        If Mastertype = 2 Then 'Account Master
            LoadAccMaster()
        Else 'Inventory Master
            LoadItemMaster()
        End If
    End Sub
    Private Sub KpBackScreen1_ShortCutId(sender As System.Object, e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' Shortcuts are matched by the sender's caption text; the help caption does nothing.
        If sender.text = "F1 - Help" Then
        ElseIf sender.text = "Esc. - Quit" Then
            Me.Close()
        ElseIf sender.text = "Export XLS-[E]" Then
            ' The file name is the screen title plus the current date as day-month-year.
            frmExport.FilePath = "\" & KpBackScreen1.lblTitle.Text & " " & Format(Now, "dd-MM-yyyy")
            frmExport.ShowDialog()
            frmExport.Dispose()
            If CustomReportModule.FormatType = "Excel" Then
                ' A zero here stops the export.
                If CompInfo.YesNoClick = 0 Then Exit Sub
                ExportXls()
            ElseIf CustomReportModule.FormatType = "CSV" Then
                If CompInfo.YesNoClick = 0 Then Exit Sub
                ExportCSVFile()
            End If
        End If
    End Sub
End Class
