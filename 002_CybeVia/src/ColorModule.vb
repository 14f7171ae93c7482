' Holds application-wide Color values as public module fields, so any form can read or reassign
' them and every reader sees the same shared value.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports ICS.Connection

Module ColorModule

    ''' <summary>
    ''' These two have no initializer here, so they stay Color.Empty until some code assigns them.
    ''' </summary>
    Public Default_Form_TopColour As Color
    Public Default_Form_BackScreen As Color


    ''' <summary>
    ''' Fixed RGB values from Color.FromArgb with alpha defaulting to 255, so each colour is fully
    ''' opaque.
    ''' </summary>
    Public HeaderFooterColorLeft As Color = Color.FromArgb(37, 67, 119)
    Public HeaderFooterColorRight As Color = Color.FromArgb(7, 35, 108)

    Public FooterCompInfo As Color = Color.FromArgb(38, 122, 192)

    'Inventory Color
    Public InvVoucherLeftRightMenu As Color = Color.FromArgb(155, 184, 200)
    Public DSeaGreen As Color = Color.FromArgb(156, 215, 147)
    Public VoucherBackColor As Color = Color.FromArgb(226, 241, 208)
    Public InvVoucherBackColor As Color = Color.FromArgb(198, 233, 252)

    'Reprot Form Color
    Public ReportLeftRightMenu As Color = Color.FromArgb(180, 173, 194)
    Public ReportVoucherBackColor As Color = Color.FromArgb(231, 223, 248)

    'Report Filter Form Color
    Public RptfltrLeftRightMenu As Color = Color.FromArgb(95, 180, 183)
    Public RptfltrVoucherBackColor As Color = Color.FromArgb(250, 250, 250)
    Public RptfltrGRPBXBackColor As Color = Color.FromArgb(161, 221, 223)

    'Menu Form Color
    Public MENUBackColor As Color = Color.FromArgb(221, 255, 251)
    ''' <summary>
    ''' Menu foreground and side-menu text share the same RGB (27, 39, 46).
    ''' </summary>
    Public MENUForColor As Color = Color.FromArgb(27, 39, 46)
    Public LeftRightMenu As Color = Color.FromArgb(169, 255, 251)
    Public LeftRightMenuForColor As Color = Color.FromArgb(27, 39, 46)
    Public MENUHeaderFooterBackColor As Color = Color.FromArgb(22, 65, 124)


End Module
