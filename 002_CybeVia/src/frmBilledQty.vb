' Recomputes the alternate-unit and sub-unit quantities, both billed and free, when Enter is
' pressed in the alternate conversion factor box. The main quantities come from the shared fields
' and from GrdTag_Qty. Each result is multiplied or divided by a factor, chosen by comparing a
' conversion type string with unit names joined by a slash. The sub-unit step reads the alternate
' quantity text that the alternate step has just written, so the alternate step must run first.
' Each value is formatted by KPQuantityFormat with a decimal count from the inventory
' configuration.
Imports CybeVia.GlobalConstant
Imports CybeVia.NewGlobalConstant

Public Class frmBilledQty
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Public TopGridPosition As Integer
    Public FirstTimeActive As Boolean
    Public ShowAltUnit As Boolean
    Public ShowSubUnit As Boolean
    Public ShowFreeQty As Boolean

    ''' <summary>
    ''' Shared fields hold one value for all instances of the form. The handler below reads
    ''' MainQtyValue and MainFreeQtyValue from here.
    ''' </summary>
    Public Shared MainQtyValue As Double
    Public Shared AltQtyValue As Double
    Public Shared SubQtyValue As Double
    Public Shared MainFreeQtyValue As Double
    Public Shared AltFreeQtyValue As Double
    Public Shared SubFreeQtyValue As Double


    Public tmpNegativeQty As Boolean
    Public GrdTag_Unit As String
    Public GrdTag_MainUnit As String
    Public GrdTag_AltUnit As String
    Public GrdTag_SubUnit As String
    ''' <summary>
    ''' Compared with "AltUnit/Unit" to decide whether the alternate factor multiplies or divides
    ''' the main quantity.
    ''' </summary>
    Public GrdTag_ConFTypeAU As String
    Public GrdTag_ConFTypeSU As String

    Public GrdTag_Qty As Double
    Public GrdTag_ListPriceMU As Double
    ''' <summary>
    ''' The Enter handler acts only while this is True and clears it, so a second Enter does nothing
    ''' until it is set again.
    ''' </summary>
    Public EditText As Boolean
    Public QtyPriceFromFormulla As Boolean

    Private Sub txtAltConFact_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter And EditText Then
            ' A blank or non-numeric factor is replaced with "0.00" so that the CDbl calls below
            ' can parse it.
            If Trim(Me.txtAltConFact.TextBox1.Text) = "" Then
                Me.txtAltConFact.TextBox1.Text = "0.00"
            End If
            EditText = False
            If Val(Me.txtAltConFact.TextBox1.Text) = 0 Then
                Me.txtAltConFact.TextBox1.Text = "0.00"
            End If
            Me.txtAltQty.TextBox1.Text = KPQuantityFormat(MainQtyValue * CDbl(Me.txtAltConFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Me.txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(Me.txtAltQty.TextBox1.Text) * CDbl(Me.txtSubConvFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            Me.txtFreeAltQty.TextBox1.Text = KPQuantityFormat(MainFreeQtyValue * CDbl(Me.txtAltConFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Me.txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(Me.txtFreeAltQty.TextBox1.Text) * CDbl(Me.txtSubConvFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' With AltUnit "BOX", Unit "PCS", type "BOX/PCS", factor 2 and GrdTag_Qty 10, the
            ' alternate quantity is 10 * 2 = 20. With any other type it is 10 / 2 = 5.
            If GrdTag_ConFTypeAU = GrdTag_AltUnit & "/" & GrdTag_Unit Then
                Me.txtAltQty.TextBox1.Text = KPQuantityFormat(CDbl(Me.txtAltConFact.TextBox1.Text) * GrdTag_Qty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                Me.txtFreeAltQty.TextBox1.Text = KPQuantityFormat(CDbl(Me.txtAltConFact.TextBox1.Text) * MainFreeQtyValue, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Else
                Me.txtAltQty.TextBox1.Text = KPQuantityFormat(GrdTag_Qty / CDbl(Me.txtAltConFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                Me.txtFreeAltQty.TextBox1.Text = KPQuantityFormat(MainFreeQtyValue / CDbl(Me.txtAltConFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If

            ' A sub-per-main type scales the main quantity. An alt/sub type divides the alternate
            ' quantity. A main/sub type divides the main quantity. Any other type multiplies the
            ' alternate quantity. For example, with type "PCS/BOX", alternate quantity 20 and sub
            ' factor 4, the sub quantity is 20 / 4 = 5.
            If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
                Me.txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(Me.txtSubConvFact.TextBox1.Text) * GrdTag_Qty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Me.txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(Me.txtSubConvFact.TextBox1.Text) * MainFreeQtyValue, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then
                Me.txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(Me.txtAltQty.TextBox1.Text) / CDbl(Me.txtSubConvFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Me.txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(Me.txtFreeAltQty.TextBox1.Text) / CDbl(Me.txtSubConvFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then
                Me.txtSubQty.TextBox1.Text = KPQuantityFormat(GrdTag_Qty / CDbl(Me.txtSubConvFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Me.txtFreeSubQty.TextBox1.Text = KPQuantityFormat(MainFreeQtyValue / CDbl(Me.txtSubConvFact.TextBox1.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                Me.txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(Me.txtSubConvFact.TextBox1.Text) * CDbl(Me.txtAltQty.TextBox1.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Me.txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(Me.txtSubConvFact.TextBox1.Text) * CDbl(Me.txtFreeAltQty.TextBox1.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        Else
        End If
    End Sub

End Class
