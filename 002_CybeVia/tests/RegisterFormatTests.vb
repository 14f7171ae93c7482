Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' The register format designer frmConfigInvRegFormat on GALRAZO's shared test company, opened as frmInventoryReg's
' Config Format opens it: on a format that Add Format (frmAddFormat) made under Sales > Main.
Public Class RegisterFormatTests

    ' Add Format under Sales > Main, then the code Config Format hands to the designer.
    Private Shared Function NewFormat() As Long
        Using A As New CybeVia.frmAddFormat With {.SeriesTag = "SalesMain"}
            A.Show()
            A.txtFormatName.TextBox1.Text = "PST Reg"
            A.GetType().GetMethod("cmdSave_Click_1", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(A, {A, EventArgs.Empty})
        End Using
        Return GlobalConstant.C_MS.MasterSeriesIDName2Code("SalesMain-PST Reg", 205)
    End Function

    Private Shared Sub DropFormat()
        GlobalConstant.KP_Query("delete from Master1 where MasterType = 205 and Name = 'PST Reg'", 1)
    End Sub

    ' The designer opened on the new format shows its stored line counts (header 20, body 37, as Add Format sets them).
    <Fact>
    Public Sub RegisterDesigner_OnANewFormat_ShowsItsStoredLineCounts()
        TestCompany.Open()
        Try
            Using D As New CybeVia.frmConfigInvRegFormat With {.ModMasterCode = NewFormat()}
                D.Show()
                Assert.Equal("20 37", D.txtLineHeader.TextBox1.Text & " " & D.txtLineBody.TextBox1.Text)
            End Using
        Finally
            DropFormat()
        End Try
    End Sub

    ' A shortcut key pressed in a layout box reaches the designer: F6 shows the Item Details tab.
    <Fact>
    Public Sub RegisterDesigner_F6InTheHeaderBox_ShowsItemDetails()
        TestCompany.Open()
        Try
            Using D As New CybeVia.frmConfigInvRegFormat With {.ModMasterCode = NewFormat()}
                D.Show()
                D.TabControl1.SelectTab(1)
                Dim args As Object() = {Message.Create(D.txtHeaderSetting.Handle, &H100, New IntPtr(Keys.F6), IntPtr.Zero)}
                D.txtHeaderSetting.GetType().GetMethod("ProcessKeyMessage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(D.txtHeaderSetting, args)
                Assert.Equal(3, D.TabControl1.SelectedIndex)
            End Using
        Finally
            DropFormat()
        End Try
    End Sub
End Class
