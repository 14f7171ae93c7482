' Salesman types of the salesman configuration: for each of the noOfSalesman slots, the salesman type
' master (types 117, 118, 119 for slots 1 to 3), the commission caption and where commission
' applies. OK writes them into GlobalConstant.ConfAcctVij; the configuration screen saves it.
Public Class frmSelectSalesman
    Inherits Form
    ''' <summary>
    ''' The number of slots shown, kept to 1 to 3 when loading: 0 shows one slot and 5 shows three.
    ''' </summary>
    Public noOfSalesman As Integer = 1
    ''' <summary>
    ''' Three slots each. Slots not shown stay Nothing, which is how Save tells them apart.
    ''' </summary>
    Private cboType(2), cboApplied(2) As ComboBox
    Private txtCaption(2) As TextBox
    Private Shared ReadOnly Applied As String() = {"Voucher Level", "Item Level"}

    Protected Overrides Sub OnLoad(e As EventArgs)
        With GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet
            ' SalesManCaption1 to 3 hold master codes. Each is turned into a name to preselect the
            ' matching entry in its list.
            Dim TypeCode As Double() = {.SalesManCaption1, .SalesManCaption2, .SalesManCaption3}
            Dim Caption As String() = {.CommissionCaption1, .CommissionCaption2, .CommissionCaption3}
            Dim App As String() = {.CommissionApp1, .CommissionApp2, .CommissionApp3}
            For i As Integer = 0 To Math.Min(Math.Max(noOfSalesman, 1), 3) - 1
                Dim Names As New List(Of String)
                ' Slot i lists the masters of type 117 + i, so slot 1 lists type 117 and slot 3
                ' lists type 119.
                Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select Name From Master1 where MasterType = ? order by Name", 1, 117 + i)
                Do While Not rs.EOF
                    Names.Add(rs.Fields("Name").Value & "")
                    rs.MoveNext()
                Loop
                ' If the stored code's name is not among the listed names, IndexOf gives -1.
                cboType(i) = AddList(Me, "Salesman Type " & (i + 1), Names.ToArray(), Names.IndexOf(GlobalConstant.C_MS.MasterCode2Name(TypeCode(i))))
                txtCaption(i) = AddText(Me, "Commission Caption " & (i + 1), Caption(i))
                cboApplied(i) = AddList(Me, "Commission Applied at", Applied, Array.IndexOf(Applied, App(i)))
            Next
        End With
        ' AddButtons ties the button to Save.
        AddButtons(Me, "Salesman Types", AddressOf Save)
        MyBase.OnLoad(e)
    End Sub

    ' Slots past noOfSalesman keep what they held.
    Private Sub Save(sender As Object, e As EventArgs)
        With GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet
            ' The arrays start from the current values, so a skipped slot writes back what it
            ' already held.
            Dim Code As Double() = {.SalesManCaption1, .SalesManCaption2, .SalesManCaption3}
            Dim Caption As String() = {.CommissionCaption1, .CommissionCaption2, .CommissionCaption3}
            Dim App As String() = {.CommissionApp1, .CommissionApp2, .CommissionApp3}
            For i As Integer = 0 To 2
                If cboType(i) Is Nothing Then Continue For
                ' The chosen name is looked up among masters of the same type, 117 + i, that
                ' filled the slot's list.
                Code(i) = GlobalConstant.C_MS.MasterName2Code(cboType(i).Text, 117 + i, 0)
                Caption(i) = txtCaption(i).Text
                App(i) = cboApplied(i).Text
            Next
            ' The arrays hold their own copies of the values, so changing an element does not
            ' change the field. Each field is therefore assigned back here.
            GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1 = Code(0)
            GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption2 = Code(1)
            GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption3 = Code(2)
            GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionCaption1 = Caption(0)
            GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionCaption2 = Caption(1)
            GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionCaption3 = Caption(2)
            GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 = App(0)
            GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 = App(1)
            GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp3 = App(2)
        End With
        Close()
    End Sub
End Class
