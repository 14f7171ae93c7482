' Maps a menu node's text to a screen, opening that form modally and disposing it once the dialog
' closes; unmatched text and BlendList open nothing.
Partial Module MainMenuModule
    Public Sub AddOnEnterClick(ByVal NodeText As String)
        Dim GlbModuleName As String = NodeText
        Select Case GlbModuleName

            Case "BlendAdd"
                BlendMaster.KpBackScreen1.lblTitle.Text = "Add Blend Master"
                BlendMaster.ShowDialog()
                ' Disposing after ShowDialog discards the default form instance, so the next menu
                ' click builds a fresh form rather than reusing old field values.
                BlendMaster.Dispose()

            Case "BlendModify"
                Dim ObjFrmWindowList As New frmModMaster
                ObjFrmWindowList.KpBackScreen1.lblTitle.Text = "Select Blend to Modify"
                ObjFrmWindowList.NewMasterType = -123 ' the blend master type frmModMaster lists
                ObjFrmWindowList.ShowDialog()
                ObjFrmWindowList.Dispose()

            Case "BlendList"
                Exit Sub

            Case "BlendProdAdd"
                FrmBlendProduction.KpBackScreen1.lblTitle.Text = "Add Blend Production"
                FrmBlendProduction.ShowDialog()
                FrmBlendProduction.Dispose()

            Case "BlendProdModify"
                FrmBlendModify.ShowDialog()
                FrmBlendModify.Dispose()

            Case "BlendProdList"
                ' Set before ShowDialog so the key is already in place when the filter dialog
                ' opens.
                frmRepFilter.ReportID = "BlendProdList"
                frmRepFilter.ShowDialog()
                frmRepFilter.Dispose()

            ' Any other node text, such as a typo, is silently ignored.
            Case Else
        End Select

    End Sub

End Module
