' Styles and lays out the main window when it loads, then fills its company tree. The header,
' footer, menu tree views and 28 shortcut labels take their colours from shared values, and their
' positions come from the primary screen's working area. A 140-pixel strip on the right holds the
' shortcut panel, and a band 117 pixels above the form's bottom holds the footer. The handler also
' sets the version caption and reads a model string from the current user's registry, which
' decides what two shortcut labels say. It then calls CheckLicFileExit, LoadMainCaption,
' LoadCompTV and ResizeCompTV in that order, selects the first company node and runs the company
' heading's click handler.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Label3 stays hidden, although a transparent background is still given to it further
        ' down.
        Label3.Visible = False
        TopGrpBox.BackColor = MENUHeaderFooterBackColor
        lblShortCut.BackColor = MENUHeaderFooterBackColor
        lblCalculator.BackColor = MENUHeaderFooterBackColor
        BottomGrp.BackColor = MENUHeaderFooterBackColor
        lblFormInfo.BackColor = MENUHeaderFooterBackColor
        LeftGrpBox.BackColor = LeftRightMenu

        lblCompCode.BackColor = MENUHeaderFooterBackColor
        lblMaster.BackColor = MENUHeaderFooterBackColor
        lblAdminstrator.BackColor = MENUHeaderFooterBackColor
        lblBulkPrint.BackColor = MENUHeaderFooterBackColor
        lblTransactions.BackColor = MENUHeaderFooterBackColor
        lblReports.BackColor = MENUHeaderFooterBackColor
        lblAddons.BackColor = MENUHeaderFooterBackColor
        lblDateTime.BackColor = MENUHeaderFooterBackColor
        Label3.BackColor = Color.Transparent
        lblCompName.BackColor = HeaderFooterColorLeft
        lblFinanclYr.BackColor = HeaderFooterColorLeft
        lblDollarModel.BackColor = HeaderFooterColorLeft
        lblDollarSrno.BackColor = HeaderFooterColorLeft

        lblCompany.ForeColor = Color.Black
        lblFormInfo.ForeColor = Color.White
        lblDateTime.ForeColor = Color.White
        lblMaster.ForeColor = Color.White
        lblAdminstrator.ForeColor = Color.White
        lblBulkPrint.ForeColor = Color.White
        lblTransactions.ForeColor = Color.White
        lblReports.ForeColor = Color.White
        lblAddons.ForeColor = Color.White
        lblShortCut.ForeColor = Color.White
        lblCalculator.ForeColor = Color.White

        ' Every menu tree view shares one background and one text colour, so the menus look the
        ' same whichever tree is showing.
        CompTV.BackColor = MENUBackColor
        MasterTV.BackColor = MENUBackColor
        TransTV.BackColor = MENUBackColor
        DispTV.BackColor = MENUBackColor
        AdminTV.BackColor = MENUBackColor
        AddonsTV.BackColor = MENUBackColor
        BulkPrintTV.BackColor = MENUBackColor


        CompTV.ForeColor = MENUForColor
        MasterTV.ForeColor = MENUForColor
        TransTV.ForeColor = MENUForColor
        DispTV.ForeColor = MENUForColor
        AdminTV.ForeColor = MENUForColor
        AddonsTV.ForeColor = MENUForColor
        BulkPrintTV.ForeColor = MENUForColor

        '++++++++ LEDT PANE BUTTON PART
        lbl_Short1.BackColor = LeftRightMenu
        lbl_Short2.BackColor = LeftRightMenu
        lbl_Short3.BackColor = LeftRightMenu
        lbl_Short4.BackColor = LeftRightMenu
        lbl_Short5.BackColor = LeftRightMenu
        lbl_Short6.BackColor = LeftRightMenu
        lbl_Short7.BackColor = LeftRightMenu
        lbl_Short8.BackColor = LeftRightMenu
        lbl_Short9.BackColor = LeftRightMenu
        lbl_Short10.BackColor = LeftRightMenu
        lbl_Short11.BackColor = LeftRightMenu
        lbl_Short12.BackColor = LeftRightMenu
        lbl_Short13.BackColor = LeftRightMenu
        lbl_Short14.BackColor = LeftRightMenu
        lbl_Short15.BackColor = LeftRightMenu
        lbl_Short16.BackColor = LeftRightMenu
        lbl_Short17.BackColor = LeftRightMenu
        lbl_Short18.BackColor = LeftRightMenu
        lbl_Short19.BackColor = LeftRightMenu
        lbl_Short20.BackColor = LeftRightMenu
        lbl_Short21.BackColor = LeftRightMenu
        lbl_Short22.BackColor = LeftRightMenu
        lbl_Short23.BackColor = LeftRightMenu
        lbl_Short24.BackColor = LeftRightMenu
        lbl_Short25.BackColor = LeftRightMenu
        lbl_Short26.BackColor = LeftRightMenu
        lbl_Short27.BackColor = LeftRightMenu
        lbl_Short28.BackColor = LeftRightMenu

        lbl_Short1.ForeColor = LeftRightMenuForColor
        lbl_Short2.ForeColor = LeftRightMenuForColor
        lbl_Short3.ForeColor = LeftRightMenuForColor
        lbl_Short4.ForeColor = LeftRightMenuForColor
        lbl_Short5.ForeColor = LeftRightMenuForColor
        lbl_Short6.ForeColor = LeftRightMenuForColor
        lbl_Short7.ForeColor = LeftRightMenuForColor
        lbl_Short8.ForeColor = LeftRightMenuForColor
        lbl_Short9.ForeColor = LeftRightMenuForColor
        lbl_Short10.ForeColor = LeftRightMenuForColor
        lbl_Short11.ForeColor = LeftRightMenuForColor
        lbl_Short12.ForeColor = LeftRightMenuForColor
        lbl_Short13.ForeColor = LeftRightMenuForColor
        lbl_Short14.ForeColor = LeftRightMenuForColor
        lbl_Short15.ForeColor = LeftRightMenuForColor
        lbl_Short16.ForeColor = LeftRightMenuForColor
        lbl_Short17.ForeColor = LeftRightMenuForColor
        lbl_Short18.ForeColor = LeftRightMenuForColor
        lbl_Short19.ForeColor = LeftRightMenuForColor
        lbl_Short20.ForeColor = LeftRightMenuForColor
        lbl_Short21.ForeColor = LeftRightMenuForColor
        lbl_Short22.ForeColor = LeftRightMenuForColor
        lbl_Short23.ForeColor = LeftRightMenuForColor
        lbl_Short24.ForeColor = LeftRightMenuForColor
        lbl_Short25.ForeColor = LeftRightMenuForColor
        lbl_Short26.ForeColor = LeftRightMenuForColor
        lbl_Short27.ForeColor = LeftRightMenuForColor
        lbl_Short28.ForeColor = LeftRightMenuForColor


        CurrentMajorVer = My.Application.Info.Version.Major
        CurrentMinnorVer = My.Application.Info.Version.Minor
        CurrentBuildVer = My.Application.Info.Version.Build
        CurrentRevisionVer = My.Application.Info.Version.Revision
        CaptionDollarVersion = CurrentMajorVer & " Rel " & CurrentMinnorVer & "." & CurrentRevisionVer

        CompTV.Visible = False
        ' The working area leaves out the taskbar, so the sizes below fit the usable desktop
        ' rather than the full screen.
        ScreenWidth = Screen.PrimaryScreen.WorkingArea.Width
        ScreenHeight = Screen.PrimaryScreen.WorkingArea.Height

        MainScreenHeight = Screen.PrimaryScreen.WorkingArea.Height

        PictureBox1.Left = Me.Width - 129 - 68
        TopGrpBox.Top = 0
        ' The header leaves 140 pixels free on the right for the shortcut panel; on a
        ' 1366-pixel-wide working area it is 1226 pixels wide.
        TopGrpBox.Width = ScreenWidth - 140

        ScreenBackPic.Top = TopGrpBox.Height - 2
        ScreenBackPic.Width = ScreenWidth - 140
        ' The background picture fills the space between the header and the 117-pixel footer band
        ' at the bottom.
        ScreenBackPic.Height = Me.Height - 117


        ' DoEvents handles queued window messages so the form keeps repainting during this long
        ' layout sequence.
        System.Windows.Forms.Application.DoEvents()
        lblDollarModel.Left = 10
        ' The model, serial, company name and financial-year labels are stacked upward from the
        ' footer, 20 pixels apart. With a form height of 768 and labels 20 high, their tops are
        ' 551, 571, 591 and 631.
        lblDollarModel.Top = Me.Height - (117 + lblDollarModel.Height + 80)
        lblDollarSrno.Left = 10
        lblDollarSrno.Top = Me.Height - (117 + lblDollarSrno.Height + 60)
        lblCompName.Left = 10
        lblCompName.Top = Me.Height - (117 + lblCompName.Height + 40)
        lblCompCode.Width = ScreenBackPic.Width - 20
        ' The company code label sits 3 pixels higher than the 117 margin used by its neighbours.
        ' With a form height of 768 and a height of 20, its top is 628.
        lblCompCode.Top = Me.Height - (120 + lblCompCode.Height)
        lblFinanclYr.Left = 10
        lblFormInfo.Top = Me.Height - 117
        lblFormInfo.Width = ScreenBackPic.Width - 10
        lblFinanclYr.Top = Me.Height - (117 + lblFinanclYr.Height)
        lblDateTime.Top = lblFormInfo.Top
        System.Windows.Forms.Application.DoEvents()
        ' The calculator label starts at the same x-position as the shortcut panel, so it sits in
        ' the footer corner above that panel's column.
        lblCalculator.Top = Me.Height - 117
        lblCalculator.Left = ScreenWidth - 140
        BottomGrp.Top = Me.Height - 117
        BottomGrp.Width = ScreenWidth - 140
        System.Windows.Forms.Application.DoEvents()

        ' This group box is placed at the right edge (x = ScreenWidth - 140), not the left, and is
        ' 90 pixels shorter than the working area.
        LeftGrpBox.Top = 20
        LeftGrpBox.Left = ScreenWidth - 140
        LeftGrpBox.Height = ScreenHeight - 90
        lblShortCut.Top = 0
        lblShortCut.Left = ScreenWidth - 140
        System.Windows.Forms.Application.DoEvents()


        ' The array has an upper bound of 27, which gives 28 slots that match the 28 shortcut
        ' labels. Every label is hooked to one Click handler, so that handler gets the clicked
        ' label as its sender.
        LBShortcut = New Label(27) {lbl_Short1, lbl_Short2, _
            lbl_Short3, lbl_Short4, lbl_Short5, lbl_Short6, lbl_Short7, lbl_Short8, _
            lbl_Short9, lbl_Short10, lbl_Short11, lbl_Short12, lbl_Short13, _
            lbl_Short14, lbl_Short15, lbl_Short16, lbl_Short17, lbl_Short18, lbl_Short19, _
            lbl_Short20, lbl_Short21, lbl_Short22, lbl_Short23, lbl_Short24, lbl_Short25, _
            lbl_Short26, lbl_Short27, lbl_Short28}

        For Each lblItem As Label In LBShortcut
            AddHandler lblItem.Click, AddressOf Label_Click
        Next
        ' Left is set to 0 before the labels are reparented. Because a control keeps its location
        ' when its parent changes, each label then sits flush with the group box's left edge.
        lbl_Short1.Left = 0
        lbl_Short2.Left = 0
        lbl_Short3.Left = 0
        lbl_Short4.Left = 0
        lbl_Short5.Left = 0
        lbl_Short6.Left = 0
        lbl_Short7.Left = 0
        lbl_Short8.Left = 0
        lbl_Short9.Left = 0
        lbl_Short10.Left = 0
        lbl_Short11.Left = 0
        lbl_Short12.Left = 0
        lbl_Short13.Left = 0
        lbl_Short14.Left = 0
        lbl_Short15.Left = 0
        lbl_Short16.Left = 0
        lbl_Short17.Left = 0
        lbl_Short18.Left = 0
        lbl_Short19.Left = 0
        lbl_Short20.Left = 0
        lbl_Short21.Left = 0
        lbl_Short22.Left = 0
        lbl_Short23.Left = 0
        lbl_Short24.Left = 0
        lbl_Short25.Left = 0
        lbl_Short26.Left = 0
        lbl_Short27.Left = 0
        lbl_Short28.Left = 0
        System.Windows.Forms.Application.DoEvents()
        ' Reparenting moves the labels into the right-hand panel, so they move and show along with
        ' it.
        lbl_Short1.Parent = LeftGrpBox
        lbl_Short2.Parent = LeftGrpBox
        lbl_Short3.Parent = LeftGrpBox
        lbl_Short4.Parent = LeftGrpBox
        lbl_Short5.Parent = LeftGrpBox
        lbl_Short6.Parent = LeftGrpBox
        lbl_Short7.Parent = LeftGrpBox
        lbl_Short8.Parent = LeftGrpBox
        lbl_Short9.Parent = LeftGrpBox
        lbl_Short10.Parent = LeftGrpBox
        lbl_Short11.Parent = LeftGrpBox
        lbl_Short12.Parent = LeftGrpBox
        lbl_Short13.Parent = LeftGrpBox
        lbl_Short14.Parent = LeftGrpBox
        lbl_Short15.Parent = LeftGrpBox
        lbl_Short16.Parent = LeftGrpBox
        lbl_Short17.Parent = LeftGrpBox
        lbl_Short18.Parent = LeftGrpBox
        lbl_Short19.Parent = LeftGrpBox
        lbl_Short20.Parent = LeftGrpBox
        lbl_Short21.Parent = LeftGrpBox
        lbl_Short22.Parent = LeftGrpBox
        lbl_Short23.Parent = LeftGrpBox
        lbl_Short24.Parent = LeftGrpBox
        lbl_Short25.Parent = LeftGrpBox
        lbl_Short26.Parent = LeftGrpBox
        lbl_Short27.Parent = LeftGrpBox
        lbl_Short28.Parent = LeftGrpBox
        System.Windows.Forms.Application.DoEvents()

        ' The bottom info strip starts 95 pixels above the form's bottom. Each label in the row
        ' starts where the previous one ends, so if a width changes, every label after it shifts.
        PictureBox2.Top = Me.Height - 95
        PictureBox2.Left = 0
        PictureBox1.Top = PictureBox2.Top
        PictureBox1.Left = ScreenWidth - 140
        lblCompInfo.Top = PictureBox2.Top
        lblCompInfo.Left = PictureBox2.Left + PictureBox2.Width
        lblInstallBy.Top = PictureBox2.Top
        lblInstallBy.Left = lblCompInfo.Left + lblCompInfo.Width
        lblRegisterTo.Top = PictureBox2.Top
        lblRegisterTo.Left = lblInstallBy.Left + lblInstallBy.Width
        Label2.Top = PictureBox2.Top
        Label2.Left = lblRegisterTo.Left + lblRegisterTo.Width

        ' The second info row sits 24 pixels below the first and is chained left to right in the
        ' same way.
        Label1.Top = lblCompInfo.Top + 24
        Label1.Left = PictureBox2.Left + PictureBox2.Width
        lblContactPerson.Top = lblCompInfo.Top + 24
        lblContactPerson.Left = Label1.Left + Label1.Width
        lblModelValidupto.Top = lblCompInfo.Top + 24
        lblModelValidupto.Left = lblContactPerson.Left + lblContactPerson.Width

        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Application.DoEvents()
        ' The header colour just applied is saved to a shared value, and the shared default
        ' background is set to a fixed near-white.
        Default_Form_TopColour = TopGrpBox.BackColor
        Default_Form_BackScreen = Color.FromArgb(252, 252, 252)
        CompTV.Visible = False
        lbl_Short1.Text = "&Delete Company"

        Dim strModel As String
        ' If the value or key is missing, GetValue returns the default, Nothing. This read runs
        ' before the key is created below, so on a first run strModel is Nothing.
        strModel = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing)
        KP_Model = strModel

        lbl_Short3.Text = "&Model Selection"

        Dim RegKey As Microsoft.Win32.RegistryKey
        ' CreateSubKey opens the key, or creates it if it is absent, so it exists afterwards. The
        ' handle is closed at once because nothing more is read through it.
        RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("CybeVia")
        If RegKey IsNot Nothing Then RegKey.Close()
        ' In Visual Basic, comparing Nothing with vbNullString is True, so a missing model falls
        ' into the first branch along with "Acc_Model". Any other model swaps the data-path
        ' caption for server info and blanks the ninth shortcut's text, although that label is
        ' still made visible.
        If strModel = vbNullString Or strModel = "Acc_Model" Then
            lbl_Short5.Text = "&Set Data Path"
            lbl_Short9.Text = "&ReIndex Database"
        Else
            lbl_Short5.Text = "&Set Server Info."
            lbl_Short9.Text = ""
        End If
        lbl_Short7.Text = "&License Manager"
        ' Only shortcuts 1, 3, 5, 7 and 9 are given captions and made visible here.
        lbl_Short1.Visible = True
        lbl_Short3.Visible = True
        lbl_Short5.Visible = True
        lbl_Short7.Visible = True
        lbl_Short9.Visible = True
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Application.DoEvents()
        ' These calls run only after all the layout above, and ResizeCompTV comes right after
        ' LoadCompTV so the tree is sized to the nodes just loaded.
        CheckLicFileExit()
        LoadMainCaption()
        Application.DoEvents()
        LoadCompTV()
        ResizeCompTV()
        Application.DoEvents()
        CompTV.Visible = True
        CompTV.BringToFront()
        ' Nodes(0) throws if LoadCompTV added no root node, so at least one node must exist at
        ' this point.
        CompTV.SelectedNode = CompTV.Nodes(0)
        CompTV.Focus()
        Application.DoEvents()
        ' The company heading's click handler is called directly with the Load event's arguments,
        ' so the form opens showing the company view as if the user had clicked it.
        lblCompany_Click(sender, e)
        Application.DoEvents()
    End Sub


End Class
