Imports System.Data.SqlClient
Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays the form out like the other voucher screens, starts a blank voucher (newVchSetting
    ''' also loads VchSer), builds the grid, and for ModVchCode reloads the saved count into the
    ''' header and grid.
    ''' </summary>
    Private Sub frmPhysicalStkTaking_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        FormID = FormUniqueID()
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        newVchSetting()
        Setgrid()
        If ModVchCode > 0 Then
            LoadModifyVch_Async()
            txtDateNepali.TextDateBefore = vchData.VchDate
            txtVchNo.TextBox1.Text = Trim(vchData.Vchno)
            txtMC.TextBox1.Text = vchData.MatCentName
            txtNarration1.TextBox1.Text = vchData.Narr1
            txtNarration2.TextBox1.Text = vchData.Narr2
            ' After the header: the lines' working rows take the location shown in txtMC.
            LoadModifyGridInfo_Async()
            CvsetLoadDataFromInsertGrid()
        End If
    End Sub

    ''' <summary>
    ''' Occurs when the point at which the form is real firstActive. Keep this code to perform procedure when the form has focused
    ''' </summary>
    ''' <param name="sender">The source of the event</param>
    ''' <param name="e">Event arguments</param>
    Private Sub frmPhysicalStkTaking_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Activated fires every time the form regains focus, not only when it first opens. Work
        ' that must happen once belongs in the Else branch. Later activations take the empty first
        ' branch, because nothing here clears firstActive.
        If firstActive Then

        Else
            ' Set on the first pass so that this branch does not run again, for example when the
            ' user returns to this screen from another window.
            firstActive = True

        End If

    End Sub

    Private Sub frmPhysicalStkTaking_BindingContextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.BindingContextChanged

    End Sub


End Class
