Partial Public Class FrmAddNew
    ' The Master1 code of the format being modified (P_Name), 0 while adding.
    Private Var_CastCode_Clicked As Long

    ' The name checks and saves act on this form's own format list (Master1 rows of P_MasterType).
    Private ReadOnly Property C_ME As FrmAddNew
        Get
            Return Me
        End Get
    End Property

    Private Sub FrmAddNew_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Var_CastCode_Clicked = 0
        If P_InputMode = 1 Then Exit Sub
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select Code From Master1 Where MasterType = ? And Name = ?", 1, P_MasterType, P_Name & "")
        If Not Rs.EOF Then Var_CastCode_Clicked = Val(Rs.Fields("Code").Value & "")
    End Sub

    ' True when another format of this type already has the name; P_Code gets that format's code.
    Private Function CheckMasterRef(ByVal P_Type As Long, ByVal P_MName As String, ByRef P_Code As Long, Optional ByVal P_Adding As Boolean = True, Optional ByVal P_OwnCode As Long = 0) As Boolean
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select Code From Master1 Where MasterType = ? And Name = ?", 1, P_Type, P_MName)
        While Not Rs.EOF
            If P_Adding Or Val(Rs.Fields("Code").Value & "") <> P_OwnCode Then P_Code = Val(Rs.Fields("Code").Value & "") : Return True
            Rs.MoveNext()
        End While
        Return False
    End Function

    ' Adds the format (a new Master1 row, Master_F3 gets its name) or renames the one being modified
    ' (Master_AltM gets the new name); returns its code.
    Private Function SaveMaster(ByVal P_Type As Long, ByVal P_MName As String) As Long
        If Var_CastCode_Clicked = 0 Then
            SaveMaster = GetMaxCode()
            GlobalConstant.KP_Query("Insert Into Master1 (Code, MasterType, Name, Alias, PrintName) Values (?, ?, ?, ?, ?)", 1, SaveMaster, P_Type, P_MName, P_MName, P_MName)
            Master_F3 = P_MName
        Else
            SaveMaster = Var_CastCode_Clicked
            GlobalConstant.KP_Query("Update Master1 Set Name = ?, Alias = ?, PrintName = ? Where Code = ?", 1, P_MName, P_MName, P_MName, SaveMaster)
            Master_AltM = P_MName
        End If
    End Function

    ' Deletes the format and what was configured under it (barcode design and composite rows); YesCancel
    ' tells the list owner to reload without a selection.
    Private Sub DeleteMaster(ByVal P_Code As Long)
        If P_Code = 0 Then Exit Sub
        GlobalConstant.KP_Query("Delete From atBarcodeDesign Where FCode = ?", 1, P_Code)
        GlobalConstant.KP_Query("Delete From atComposite Where FCode = ?", 1, P_Code)
        GlobalConstant.KP_Query("Delete From Master1 Where Code = ?", 1, P_Code)
        YesCancel = True
    End Sub
End Class
