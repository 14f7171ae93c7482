' Values that forms hand to one another (dialog in, dialog out) and results kept between screens.
Public Module SharedFormState
    Public Structure DisMarkUpdateGridInfo
        Public ItemDiscount1, ItemDiscount2, ItemDiscount3, ItemDiscount4, ItemDiscount5, ItemDiscountEffPrice As Double
        Public ItemMarkup1, ItemMarkup2, ItemMarkup3, ItemMarkup4, ItemMarkup5, ItemMarkupEffPrice As Double
        Public ItemNotionalPer, ItemNotionalEffAmt As Double
    End Structure
    ' Effective prices per voucher line, written by frmDisMarkupUpdate on save.
    Public udtDisMarkUpdateVchGridInfo() As DisMarkUpdateGridInfo
    ' The BOM row's parameters and wastage, exchanged with frmBOMParameter and frmBOMWastage.
    Public Bom_SelectedParameter, Bom_Param1, Bom_Param2, Bom_Param3, Bom_Param4, Bom_Param5 As String
    Public Bom_WastageQty As Double
    Public Bom_WastageUnit As String
    ' Round-off mode of a voucher series, in the order frmConfigRndOff lists them.
    Public Enum VchRoundedMode
        RoundedUpper = 0
        RoundedLower = 1
        RoundedAutomatic = 2
    End Enum
    ' An item's minimum, maximum and reorder quantity per material centre, edited by frmCriticalLevel for frmItem.
    Public Structure ItemCriticalInfo
        Public SrNo As Integer
        Public MCCode As Long
        Public MinQty, MaxQty, ReOrdQty As Double
    End Structure
    Public udtMasterItemCriticalDetails() As ItemCriticalInfo
    ' GST number of the transporter chosen in frmF3Transport, shown by the account screen.
    Public Master_F3_TransportGST As String = ""
    ' True while frmF4List is open.
    Public TempAllProcess As Boolean

    ' Appends an error (the exception given, else VB's current Err) with the time to Error.txt beside the program.
    Public Sub ErrorToText(Optional ByVal ex As Exception = Nothing)
        Dim Msg As String = If(ex IsNot Nothing, ex.ToString(), Err.Number & ": " & Err.Description)
        Using SW As New System.IO.StreamWriter(System.IO.Path.Combine(Application.StartupPath, "Error.txt"), True)
            SW.WriteLine("*** " & Now & " " & Msg)
        End Using
    End Sub
    ' An image embedded in the program under its manifest name (e.g. "CybeVia.AutoOkButton.png"); Nothing when absent.
    Public Function GetImageFromResource(ByVal ResourceName As String) As System.Drawing.Image
        Dim St As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(ResourceName)
        If St Is Nothing Then Return Nothing
        Return System.Drawing.Image.FromStream(St)
    End Function
End Module

' List helper the configuration screens call as IUD_SIS.LstCntrl.ListAdd(list, text): adds one entry.
Public Module IUD_SIS
    Public Class LstCntrl
        Public Shared Sub ListAdd(ByVal List As ListBox, ByVal Item As Object)
            List.Items.Add(Item)
        End Sub
    End Class
End Module
