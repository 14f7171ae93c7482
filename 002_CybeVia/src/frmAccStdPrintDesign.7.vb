Partial Public Class frmAccStdPrintDesign

    ''' <summary>Set Default Fonts for this format.</summary>
    Private Sub UpdateDefaultFont()
        SetDefaultPrintFonts(ModMasterCode)
    End Sub

    ''' <summary>Stores the setting on screen and previews this format on the latest saved voucher of its type.</summary>
    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        SaveConfigPrint()
        PreviewPrintFormat(Me, ModMasterCode, MasterType, tmpVchType)
    End Sub
End Class
