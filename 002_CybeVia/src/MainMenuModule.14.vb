' Builds the company menu in a TreeView according to whether a company is open, after loading the
' product edition from the current user's registry. The edition is stored in
' GlobalConstant.CurrentEdition.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.Data
Imports CybeVia.MainClass
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Drawing.Printing
#End Region

Module MainMenuModule

    Public Sub LoadCompanyNode(ByVal CompTV As TreeView)

        Dim companyNode As TreeNode
        Dim CurrentEdit As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "Edition", Nothing)

        ' The five checks run in order, and each match overwrites the one before. A missing value
        ' (or, by VB string comparison, an empty one) matches every line, so it ends as
        ' STANDARD_Edition. An unrecognised value leaves CurrentEdition unchanged.
        If CurrentEdit = "Nano_Edition" Or CurrentEdit = Nothing Then GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition
        If CurrentEdit = "Basic_Edition" Or CurrentEdit = Nothing Then GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition
        If CurrentEdit = "ERP_Edition" Or CurrentEdit = Nothing Then GlobalConstant.CurrentEdition = GlobalConstant.ERP_Edition
        If CurrentEdit = "Premium_Edition" Or CurrentEdit = Nothing Then GlobalConstant.CurrentEdition = GlobalConstant.PREMIMUM_Edition
        If CurrentEdit = "Standard_Edition" Or CurrentEdit = Nothing Then GlobalConstant.CurrentEdition = GlobalConstant.STANDARD_Edition
        If CompInfo.CurrentCompOpen = False Then
            ' Node indexes 0 to 4 are hard-coded, so the tree is expected to be empty when this is
            ' called.
            companyNode = New TreeNode("Open Company")
            CompTV.Nodes.Add(companyNode)
            CompTV.Nodes(0).ImageIndex = 2

            companyNode = New TreeNode("Create Company")
            CompTV.Nodes.Add(companyNode)
            CompTV.Nodes(1).ImageIndex = 2

            companyNode = New TreeNode("Backup Data")
            CompTV.Nodes.Add(companyNode)
            CompTV.Nodes(2).ImageIndex = 2

            companyNode = New TreeNode("Restore Data")
            CompTV.Nodes.Add(companyNode)
            CompTV.Nodes(3).ImageIndex = 2

            Dim KPModel As String
            KPModel = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing)
            CompInfo.KP_Model = KPModel
            Dim BkKey As Microsoft.Win32.RegistryKey
            ' CreateSubKey opens the CybeVia key, creating it if absent, and the key is then
            ' closed at once.
            BkKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("CybeVia")
            BkKey.Close()

            companyNode = New TreeNode("Exit")
            CompTV.Nodes.Add(companyNode)
            CompTV.Nodes(4).ImageIndex = 2

            ' The height fits the nodes at 25 pixels each, so five nodes give 125.
            CompTV.Height = CompTV.Nodes.Count * 25
            CompTV.SelectedNode = CompTV.Nodes(0)
            CompTV.Focus()
        Else
            ' This branch leaves the height, selection and focus as they were.
            companyNode = New TreeNode("Close Company")
            CompTV.Nodes.Add(companyNode)
            CompTV.Nodes(0).ImageIndex = 2

            companyNode = New TreeNode("Edit Company")
            CompTV.Nodes.Add(companyNode)
            CompTV.Nodes(1).ImageIndex = 2
        End If


    End Sub


End Module
