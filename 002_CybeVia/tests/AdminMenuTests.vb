Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The Administration menu tree (MainMenuModule.LoadAdminNode) as frmMain fills it, for a user holding the rights.
Public Class AdminMenuTests
    ' Only the purchase discount is party-item-wise: Configuration offers the Party-Item Price Structure with its Purchase entry.
    <Fact>
    Public Sub PurchaseDiscountPartyItemWise_OffersThePurchasePriceStructure()
        TestCompany.Open()
        Dim Inv As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij, Rights As GALRAZO.UserControl.udtUserControl = CybeVia.ConfUserControl
        Try
            GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet = Nothing : GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet = Nothing : GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet = Nothing
            GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_PartyItemWise = True
            CybeVia.ConfUserControl.AdminDetails.Configuration = True : CybeVia.ConfUserControl.AdminDetails.PartyItemPriceStructure = True : CybeVia.ConfUserControl.AdminDetails.PartyItemWisePurchase = True
            Using TV As New TreeView
                CybeVia.MainMenuModule.LoadAdminNode(TV)
                Assert.Single(TV.Nodes.Find("PartyItemWisePurc", True))
            End Using
        Finally
            GlobalConstant.ConfInventoryVij = Inv : CybeVia.ConfUserControl = Rights
        End Try
    End Sub
End Class
