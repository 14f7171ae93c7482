' Account categories, account category groups and account groups as the Master menu opens them, on GALRAZO's shared
' test company.
Public Class AccountCategoryTests

    Private Shared Sub Run(F As Windows.Forms.Form, Name As String, ParamArray Args As Object())
        ' Non-public instance methods, such as OnLoad and the click handlers, are called by name
        ' through reflection, with Args passed in order. An exception inside the method surfaces
        ' as a TargetInvocationException.
        F.GetType().GetMethod(Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(F, Args)
    End Sub

    ' Duplicate (F12) of an account category or an account category group opens the master as a new one: saved under
    ' another name it is a second master, and the original keeps its name.
    <Xunit.Fact>
    Public Sub AccountCategoryAndGroupDuplicate_SavedUnderNewName_AddsACopy_KeepsTheOriginal()
        GALRAZO.Tests.TestCompany.Open()
        GALRAZO.MasterConfig.SetAccountCategoryMaster(New GALRAZO.MasterConfig.udtMasterAccCategory With {.Name = "ACD Source"})
        Dim Cat As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code("ACD Source", 101)
        Dim Grp As Long = GALRAZO.MasterStuctures.SaveAllMaster(New GALRAZO.GlobalConstant.MasterDetails With {.Name = "ACGD Source", .PrintName = "ACGD Source", .AliasName = "", .B1 = True}, 113)
        ' The current rights are kept and restored in Finally, so the other tests run with their
        ' original permissions.
        Dim Was = ConfUserControl.MasterDetails
        Try
            ConfUserControl.MasterDetails.AccountCategory_Add = True : ConfUserControl.MasterDetails.AccountCategory_Modify = True
            ConfUserControl.MasterDetails.AccountCategoryGroup_Add = True : ConfUserControl.MasterDetails.AccountCategoryGroup_Modify = True
            ' Every 200 ms the timer confirms any yes/no box by calling cmdOk_Click and closes any
            ' OK box, so modal messages raised during load or save do not block the test. A forms
            ' timer only ticks while a message loop is running, for example inside ShowDialog.
            Using T As New Windows.Forms.Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       ' The open forms are copied to a list first because closing
                                       ' a form changes OpenForms during the loop.
                                       For Each Open As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
                                           If TypeOf Open Is frmMsgYesNo Then Run(Open, "cmdOk_Click", Open, EventArgs.Empty)
                                           If TypeOf Open Is frmMsgOk Then Open.Close()
                                       Next
                                   End Sub
                T.Start()
                Dim CatForm As New frmAccCategory With {.ModMasterCode = Cat, .Master_Duplicate = True}
                Dim GrpForm As New frmAccCategoryGrp With {.ModMasterCode = Grp, .Master_Duplicate = True}
                ' Each case holds the form, its name box, the source code, the source name, the
                ' copy's name and the master type number.
                For Each Case1 As Object() In {New Object() {CatForm, CatForm.txtName, Cat, "ACD Source", "ACD Copy", 101},
                                               New Object() {GrpForm, GrpForm.txtName, Grp, "ACGD Source", "ACGD Copy", 113}}
                    Dim F As Windows.Forms.Form = Case1(0), Name As KPTextBox = Case1(1)
                    Run(F, "OnLoad", EventArgs.Empty)
                    ' A duplicate opens with the source master's name already filled in.
                    Xunit.Assert.Equal(Case1(3), Name.TextBox1.Text)
                    Name.TextBox1.Text = Case1(4)
                    Run(F, "cmdSave_Click", Nothing, EventArgs.Empty)
                    F.Close() : F.Dispose()
                    ' The source code still maps to the source name, so saving did not rename the
                    ' original.
                    Xunit.Assert.Equal(Case1(3), GALRAZO.GlobalConstant.C_MS.MasterCode2Name(Case1(2)))
                    Dim Copy As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code(Case1(4), Case1(5))
                    ' The copy must exist under the new name with a code that differs from the
                    ' source's.
                    Xunit.Assert.True(Copy > 0 And Copy <> Case1(2))
                Next
            End Using
        Finally
            ConfUserControl.MasterDetails = Was
        End Try
    End Sub

    ' A user who may modify account groups, account categories and account category groups but not add them opens an
    ' existing one of each: Save stays on for the permitted edit.
    <Xunit.Fact>
    Public Sub AccountGroupCategoryAndCategoryGroupModify_ModifyRightWithoutAddRight_KeepsSave()
        GALRAZO.Tests.TestCompany.Open()
        GALRAZO.MasterConfig.SetAccountCategoryMaster(New GALRAZO.MasterConfig.udtMasterAccCategory With {.Name = "ACM Modify Only"})
        Dim Cat As Long = GALRAZO.GlobalConstant.C_MS.MasterName2Code("ACM Modify Only", 101)
        Dim Grp As Long = GALRAZO.MasterStuctures.SaveAllMaster(New GALRAZO.GlobalConstant.MasterDetails With {.Name = "ACGM Modify Only", .PrintName = "ACGM Modify Only", .AliasName = "", .B1 = True}, 113)
        Dim Was = ConfUserControl.MasterDetails
        Try
            ' Add is denied and modify is allowed for all three master kinds, so a Save that stays
            ' enabled comes from the modify right alone.
            ConfUserControl.MasterDetails.AccountGroup_Add = False : ConfUserControl.MasterDetails.AccountGroup_Modify = True
            ConfUserControl.MasterDetails.AccountCategory_Add = False : ConfUserControl.MasterDetails.AccountCategory_Modify = True
            ConfUserControl.MasterDetails.AccountCategoryGroup_Add = False : ConfUserControl.MasterDetails.AccountCategoryGroup_Modify = True
            ' Code 112 is an existing account group. The other two forms open the masters created
            ' above.
            Using A As New frmAccGrp With {.ModMasterCode = 112}, C As New frmAccCategory With {.ModMasterCode = Cat}, G As New frmAccCategoryGrp With {.ModMasterCode = Grp}
                For Each F As Windows.Forms.Form In {A, C, G}
                    Run(F, "OnLoad", EventArgs.Empty)
                Next
                ' Comparing the three flags as one array makes a failure show which form turned
                ' Save off.
                Xunit.Assert.Equal({True, True, True}, {A.cmdSave.Enabled, C.cmdSave.Enabled, G.cmdSave.Enabled})
            End Using
        Finally
            ConfUserControl.MasterDetails = Was
        End Try
    End Sub
End Class
