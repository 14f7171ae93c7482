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

    ' A header typed on two lines (here the box ends a typed line with vbLf): Save And Preview stores it as the two lines
    ' the print engine splits it into (vbCrLf), and the preview prints it on two rows.
    <Fact>
    Public Sub RegisterDesigner_HeaderOfTwoLines_IsSavedAndPrintedAsTwoLines()
        TestCompany.Open()
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New CybeVia.PdfFontResolver()
        Try
            Dim Code As Long = NewFormat()
            Using D As New CybeVia.frmConfigInvRegFormat With {.ModMasterCode = Code}
                D.Show()
                D.txtHeaderSetting.Text = "{TEXT,FIRSTLINE,12,L}" & vbLf & "{TEXT,SECONDLINE,12,L}"
                D.GetType().GetMethod("cmdSavePrev_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(D, {D, EventArgs.Empty})
                Assert.Equal({"{TEXT,FIRSTLINE,12,L}", "{TEXT,SECONDLINE,12,L}"}, Split(D.txtPageCoding.Text, vbNewLine).Take(2).ToArray())
            End Using
            Dim P1 As String = GlobalConstant.KP_Query("select P1 from Master1 where Code = ?", 1, Code).Fields("P1").Value & ""
            Assert.Equal({"{TEXT,FIRSTLINE,12,L}", "{TEXT,SECONDLINE,12,L}"}, Split(P1, vbCrLf))
        Finally
            DropFormat()
            IO.File.Delete(IO.Path.Combine(Application.StartupPath, "KPG.pdf"))   ' the preview's page
        End Try
    End Sub

    ' The designer's preview lays a header shorter than its count over that count of rows and starts the footer on a row
    ' of its own after the bill sundries; Enter or a double-click on its lists with nothing selected does nothing.
    <Fact>
    Public Sub RegisterDesigner_Preview_KeepsTheLineCounts_AndListsWithNothingSelectedDoNothing()
        TestCompany.Open()
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New CybeVia.PdfFontResolver()
        Try
            Using D As New CybeVia.frmConfigInvRegFormat With {.ModMasterCode = NewFormat()}
                D.Show()
                D.txtLineHeader.TextBox1.Text = "3" : D.txtLineBody.TextBox1.Text = "5" : D.txtLineFooter.TextBox1.Text = "2"
                D.txtHeaderSetting.Text = "{TEXT,HEAD,10,L}"
                D.txtItemDetails.Text = "{TEXT,BODY,10,L}"
                D.txtSubTotal.Text = "" : D.txtGrandTotal.Text = ""
                D.txtBillSundry.Text = "{TEXT,SUNDRY,10,L}"
                D.txtFooterSetting.Text = "{TEXT,FOOT,10,L}"
                D.GetType().GetMethod("cmdPrev_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(D, {D, EventArgs.Empty})
                Dim Lines As String() = Split(D.txtPageCoding.Text, vbNewLine)
                Assert.Equal(3, Array.IndexOf(Lines, "{TEXT,BODY,10,L}"))
                Assert.Contains("{TEXT,FOOT,10,L}", Lines)
                For Each L As ListBox In {D.ListPrintStyle, D.ListDefault}
                    L.SelectedIndex = -1
                    D.GetType().GetMethod(L.Name & "_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(D, {L, New KeyEventArgs(Keys.Enter)})
                    D.GetType().GetMethod(L.Name & "_DoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(D, {L, EventArgs.Empty})
                Next
            End Using
        Finally
            DropFormat()
            IO.File.Delete(IO.Path.Combine(Application.StartupPath, "KPG.pdf"))   ' the preview's page
        End Try
    End Sub

    ' A layout with an apostrophe, saved twice, is stored as typed (the save writes the field, it builds no SQL).
    <Fact>
    Public Sub RegisterDesigner_ApostropheInALayout_IsSavedAsTyped()
        TestCompany.Open()
        Try
            Dim Code As Long = NewFormat()
            For I As Integer = 1 To 2
                Using D As New CybeVia.frmConfigInvRegFormat With {.ModMasterCode = Code}
                    D.Show()
                    If I = 1 Then D.txtFooterSetting.Text = "{TEXT,Buyer's Sign,15,L}"
                    D.GetType().GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(D, {D, EventArgs.Empty})
                End Using
            Next
            Assert.Equal("{TEXT,Buyer's Sign,15,L}", GlobalConstant.KP_Query("select P9 from Master1 where Code = ?", 1, Code).Fields("P9").Value & "")
        Finally
            DropFormat()
        End Try
    End Sub
End Class
