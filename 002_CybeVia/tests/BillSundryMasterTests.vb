' Bill Sundry master (frmBSundry2) as the Master menu opens it, on GALRAZO's shared test company.
Public Class BillSundryMasterTests
    ''' <summary>
    ''' Flags reaches private instance handlers, which the tests invoke by reflection instead of
    ''' clicking the forms' buttons.
    ''' </summary>
    Private Const Flags As System.Reflection.BindingFlags = System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic

    ' A new bill sundry saved as the form opens stores the round-off limit it shows, Automatic (2).
    <Xunit.Fact>
    Public Sub NewBillSundry_SavedWithTheShownDefaults_StoresRoundOffLimitAutomatic()
        GALRAZO.Tests.TestCompany.Open()
        ' Both rights are set before the form is created, so the form is built and the save runs
        ' with adding and modifying allowed.
        ConfUserControl.MasterDetails.BillSundry_Add = True : ConfUserControl.MasterDetails.BillSundry_Modify = True
        Using F As New frmBSundry2, T As New System.Windows.Forms.Timer With {.Interval = 200}
            ' A Windows Forms timer ticks on the UI thread even while a modal message box runs its
            ' own loop, so every 200 ms it answers each open confirmation with OK and closes each
            ' notice, letting the save finish without a user.
            AddHandler T.Tick, Sub()
                                   ' OpenForms is copied with ToList first, since closing a form
                                   ' while enumerating the live collection would change it
                                   ' mid-loop.
                                   For Each Open As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList()
                                       If TypeOf Open Is frmMsgYesNo Then Open.GetType().GetMethod("cmdOk_Click", Flags).Invoke(Open, {Open, EventArgs.Empty})
                                       If TypeOf Open Is frmMsgOk Then Open.Close()
                                   Next
                               End Sub
            T.Start()
            F.Show()
            ' Read right after Show, before any field is typed, so it is the value the form offers
            ' on its own.
            Xunit.Assert.Equal("Automatic", F.txtRoffLimit.TextBox1.Text)
            F.txtName.TextBox1.Text = "Round Auto Sundry"
            ' The handler gets Nothing as sender; its result is read from the database below, not
            ' from the form.
            GetType(frmBSundry2).GetMethod("cmdSave_Click", Flags).Invoke(F, {Nothing, EventArgs.Empty})
        End Using
        ' The lookup runs after the Using has disposed the form and timer, by the typed name and
        ' MasterType 9.
        Dim R As ADODB.Recordset = GALRAZO.Tests.TestCompany.Rows("Select V16 from Master1 where MasterType = 9 and Name = 'Round Auto Sundry'")
        Xunit.Assert.Equal(2, CInt(R.Fields("V16").Value))
    End Sub

    ' Page Down on a bill sundry whose name holds an apostrophe opens the next bill sundry by name.
    <Xunit.Fact>
    Public Sub PageDown_OnANameWithAnApostrophe_OpensTheNextBillSundry()
        GALRAZO.Tests.TestCompany.Open()
        For Each Name As String In {"Qa'Sundry One", "Qa'Sundry Two"}
            GALRAZO.MasterConfig.SetBillSundryMaster(New GALRAZO.MasterConfig.udtMasterBillSundry With {.Name = Name, .PrintName = Name, .AliasName = ""})
        Next
        ' The apostrophe is doubled inside the SQL literal so the query matches the stored
        ' single-quote name.
        Dim One As Long = CLng(GALRAZO.Tests.TestCompany.Rows("Select Code from Master1 where MasterType = 9 and Name = 'Qa''Sundry One'").Fields("Code").Value)
        ' ModMasterCode is set in the initializer, before Show, so the form loads that existing
        ' record.
        Using F As New frmBSundry2 With {.ModMasterCode = One}
            F.Show()
            Xunit.Assert.Equal("Qa'Sundry One", F.txtName.TextBox1.Text)
            GetType(frmBSundry2).GetMethod("PageDown_MasterNext", Flags).Invoke(F, Nothing)
            Xunit.Assert.Equal("Qa'Sundry Two", F.txtName.TextBox1.Text)
        End Using
    End Sub

    ' A save refused by a blank default value leaves Save and Quit usable, so the entry can be corrected or left.
    <Xunit.Fact>
    Public Sub Save_WithABlankDefaultValue_LeavesSaveAndQuitOn()
        GALRAZO.Tests.TestCompany.Open()
        ConfUserControl.MasterDetails.BillSundry_Add = True : ConfUserControl.MasterDetails.BillSundry_Modify = True
        Using F As New frmBSundry2, T As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList()
                                       If TypeOf Open Is frmMsgYesNo Then Open.GetType().GetMethod("cmdOk_Click", Flags).Invoke(Open, {Open, EventArgs.Empty})
                                       If TypeOf Open Is frmMsgOk Then Open.Close()
                                   Next
                               End Sub
            T.Start()
            F.Show()
            ' With the name filled, the default value is left as the only blank field.
            F.txtName.TextBox1.Text = "Blank Default Sundry" : F.txtDefValue.TextBox1.Text = ""
            ' Reflection wraps anything the handler throws in TargetInvocationException; it is
            ' swallowed so the button states are still checked.
            Try
                GetType(frmBSundry2).GetMethod("cmdSave_Click", Flags).Invoke(F, {Nothing, EventArgs.Empty})
            Catch ex As System.Reflection.TargetInvocationException
            End Try
            ' The arrays are compared element by element, so both buttons must be enabled.
            Xunit.Assert.Equal({True, True}, {F.cmdSave.Enabled, F.cmdQuit.Enabled})
        End Using
    End Sub
End Class
