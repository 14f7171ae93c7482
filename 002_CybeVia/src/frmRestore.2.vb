Partial Public Class frmRestore
    ' Opens on the backup folder last used (SetBackUp, else the data folder) with the companies
    ' already present listed, from the Access folders or the SQL server by the string model.
    Private Sub frmRestore_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lblTitle.Text = "Restore Company"
        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen
        txtDataDir.TextBox1.Text = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetBackUp", Nothing))
        If txtDataDir.TextBox1.Text = "" Then txtDataDir.TextBox1.Text = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing))
        tmpSetDataDir = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing))
        Dim Model As String = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing))
        If Model = Nothing Or Model = "Acc_Model" Then
            LoadAccessCompany()
        Else
            LoadSqlCompany()
        End If
        txtDataDir.Focus()
    End Sub

    ' Restores one financial year backup (DataDS\dbYYYY.bak of the backup folder, its data file
    ' named LogicalName) over the year database DbName, which is closed to other users first.
    Private Sub Restore_SQL_OverWrite_FYear(ByVal LogicalName As String, ByVal DbName As String)
        If sqlDataFolderPath = "" Then GetSqlFolderPath()
        Dim BackDir As String = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetBackUp", Nothing))
        GlobalConstant.C_EQ.RunSysMasterSqlQuery("IF DB_ID(N'" & DbName.Replace("'", "''") & "') IS NOT NULL ALTER DATABASE " & QuoteSqlName(DbName) & " SET SINGLE_USER WITH ROLLBACK IMMEDIATE")
        GlobalConstant.C_EQ.RunSysMasterSqlQuery("RESTORE DATABASE " & QuoteSqlName(DbName) & " FROM DISK = '" & (BackDir & "\DataDS\db" & Mid(DbName, Len(DbName) - 3) & ".bak").Replace("'", "''") &
            "' WITH MOVE '" & LogicalName.Replace("'", "''") & "' TO '" & (sqlDataFolderPath & "\" & DbName & ".mdf").Replace("'", "''") &
            "', MOVE '" & LogicalName.Replace("'", "''") & "_log' TO '" & (sqlDataFolderPath & "\" & DbName & "_log.ldf").Replace("'", "''") & "', REPLACE")
        GlobalConstant.C_EQ.RunSysMasterSqlQuery("ALTER DATABASE " & QuoteSqlName(DbName) & " SET MULTI_USER")
    End Sub
End Class
