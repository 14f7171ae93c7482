''' <summary>
''' Lets the user edit the caption and width of each column in an item grid and saves them to the
''' GridSetting table for one series code. On load, KpGridV1 gets a fixed set of 38 columns, and
''' each GridSetting row for Seriescode is matched by its GridID text to one column index. The
''' Enable_ flags then decide which columns are shown. Each column is listed as a row of KpGridV2
''' (caption, width), with row i matching column i. Edits in KpGridV2 are copied back into KpGridV1
''' whenever the current cell moves and again on save, which issues one UPDATE per column keyed by
''' the column's Tag and Seriescode; the caller must set Seriescode and the flags before the form
''' loads.
''' </summary>
Public Class FrmPackLstGridConfig
    ''' <summary>
    ''' Series whose GridSetting rows are read on load and updated on save; it is concatenated into
    ''' both SQL statements as a plain number, so it has to be set before Load runs.
    ''' </summary>
    Public Seriescode As Int64
    ''' <summary>
    ''' Each Enable_ flag is applied once in Load to one or two columns of KpGridV1, and through
    ''' that it also decides which rows of KpGridV2 are shown; Enable_AltQtyUnit and
    ''' Enable_SubQtyUnit each govern a quantity column and its unit column together.
    ''' </summary>
    Public Enable_PackNo As Boolean
    Public Enable_Marka As Boolean
    Public Enable_AltQtyUnit As Boolean
    Public Enable_GrossWeight As Boolean
    Public Enable_SubQtyUnit As Boolean
    Public Enable_Value As Boolean
    Public Enable_Remark As Boolean


    ''' <summary>
    ''' Fixed column positions in KpGridV1, and by extension row positions in KpGridV2. Load matches
    ''' GridSetting.GridID against literal strings spelled like these field names, so the stored
    ''' GridID text must be exactly "GrdTag_Qty" and so on for a row to reach its column.
    ''' </summary>
    Dim GrdTag_ItemName As Integer = 0
    Dim GrdTag_Qty As Integer = 1
    Dim GrdTag_Unit As Integer = 2
    Dim GrdTag_PackingNo As Integer = 3
    Dim GrdTag_Marka As Integer = 4
    Dim GrdTag_PackedQty As Integer = 5
    Dim GrdTag_PackedUnit As Integer = 6
    Dim GrdTag_AltQty As Integer = 7
    Dim GrdTag_AltUnit As Integer = 8
    Dim GrdTag_AltConUnit As Integer = 9
    Dim GrdTag_AltConFactor As Integer = 10
    Dim GrdTag_SubQty As Integer = 11
    Dim GrdTag_SubUnit As Integer = 12
    Dim GrdTag_SubConUnit As Integer = 13
    Dim GrdTag_SubConFactor As Integer = 14
    Dim GrdTag_GrossWeight As Integer = 15
    Dim GrdTag_Value As Integer = 16
    Dim GrdTag_Remarks As Integer = 17
    Dim GrdTag_Desc1 As Integer = 18
    Dim GrdTag_Desc2 As Integer = 19
    Dim GrdTag_Desc3 As Integer = 20
    Dim GrdTag_Desc4 As Integer = 21
    Dim GrdTag_Desc5 As Integer = 22
    Dim GrdTag_Desc6 As Integer = 23
    Dim GrdTag_Desc7 As Integer = 24
    Dim GrdTag_Desc8 As Integer = 25
    Dim GrdTag_Desc9 As Integer = 26
    Dim GrdTag_Desc10 As Integer = 27
    Dim GrdTag_Desc11 As Integer = 28
    Dim GrdTag_Desc12 As Integer = 29
    Dim GrdTag_Desc13 As Integer = 30
    Dim GrdTag_Desc14 As Integer = 31
    Dim GrdTag_Desc15 As Integer = 32
    Dim GrdTag_Desc16 As Integer = 33
    Dim GrdTag_Desc17 As Integer = 34
    Dim GrdTag_Desc18 As Integer = 35
    Dim GrdTag_Desc19 As Integer = 36
    Dim GrdTag_Desc20 As Integer = 37

    ''' <summary>
    ''' Total column count, one past the last index GrdTag_Desc20 (37); a new column needs both a
    ''' new index and this count raised, or the copy loops will skip it.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 38


    ''' <summary>
    ''' Escape closes without saving; Ctrl+S and Alt+S always save, while F2 saves only when cmdSave
    ''' is enabled.
    ''' </summary>
    Private Sub FrmPackLstGridConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then           ' ESC
            Me.Close()
        ElseIf ((e.KeyCode = Keys.S) And (e.Control = True)) Or ((e.KeyCode = Keys.S) And (e.Alt = True)) Or ((e.KeyCode = Keys.F2) And cmdSave.Enabled = True) Then        ' Alt - S , Ctrl - S
            ' The key event arguments are passed as the click arguments; cmdSave_Click does not
            ' read sender or e.
            cmdSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Builds both grids in order: layout, then all 38 columns, then captions and widths from
    ''' GridSetting, then visibility, and last the KpGridV2 rows. The rows must come after
    ''' visibility because each row copies its column's Visible state.
    ''' </summary>
    Private Sub FrmPackLstGridConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        KpBackScreen1.frm = Me
        ' Fills the full screen width and the screen height less 112, placed 22 from the top,
        ' using sizes held in CompInfo.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        ' Colours come from the shared Default_Form_ settings so this form matches the others.
        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen

        KpGridV1.Width = 1100

        KpGridV2.Width = 415

        ' All 38 columns exist before any settings are read. A column with no matching GridSetting
        ' row keeps its default name and width and has no Tag.
        KpGridV1.Grid.ColumnCount = tmpGrdIndex

        ' This overrides the 415 set above, so 560 is the width KpGridV2 keeps.
        KpGridV2.Width = 560

        ' KpGridV2 has one column for the caption text and one for the width in pixels; its two
        ' widths (350 + 120) fit inside the 560 control width.
        KpGridV2.Grid.ColumnCount = 2
        KpGridV2.Grid.Columns(0).Name = "Header"
        KpGridV2.Grid.Columns(1).Name = "Width"

        KpGridV2.Grid.Columns(0).Width = 350
        KpGridV2.Grid.Columns(1).Width = 120

        KpGridV2.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV2.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Per-column nature codes of KpGridV2 are set here, with width and caption given different
        ' codes.
        KpGridV2.Grd_Nature(1) = 18
        KpGridV2.Grd_Nature(0) = 5


        Dim TmpRs As New ADODB.Recordset
        ' Rows come back ordered by srno, and only Caption, width and GridID are used below. The
        ' second argument is passed through to C_EQ as given.
        TmpRs = C_EQ.RunSqlQueryReturn("select srno,Caption ,width ,GridID ,Visible ,Defwidth ,FldType ,DefSeq  from GridSetting where SeriesCode =" & Seriescode & " order by srno", 1)
        ' Each row is matched to at most one column by its GridID; a GridID that matches no branch
        ' is skipped. If two rows share a GridID, the later one in srno order overwrites the
        ' earlier. Example: a row with GridID "GrdTag_Qty", Caption "Qty" and width 80 makes
        ' column 1 read "Qty" at 80 pixels with Tag "GrdTag_Qty".
        Do Until TmpRs.EOF
            If TmpRs.Fields("GridID").Value = "GrdTag_ItemName" Then
                KpGridV1.Grid.Columns(GrdTag_ItemName).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_ItemName).Width = TmpRs.Fields("width").Value
                ' The Tag keeps the GridID so that cmdSave_Click can address the same GridSetting
                ' row in its WHERE clause.
                KpGridV1.Grid.Columns(GrdTag_ItemName).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Qty" Then
                KpGridV1.Grid.Columns(GrdTag_Qty).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Qty).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Qty).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Unit" Then
                KpGridV1.Grid.Columns(GrdTag_Unit).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Unit).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Unit).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_PackingNo" Then
                KpGridV1.Grid.Columns(GrdTag_PackingNo).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_PackingNo).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_PackingNo).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Marka" Then
                KpGridV1.Grid.Columns(GrdTag_Marka).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Marka).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Marka).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_PackedQty" Then
                KpGridV1.Grid.Columns(GrdTag_PackedQty).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_PackedQty).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_PackedQty).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_PackedUnit" Then
                KpGridV1.Grid.Columns(GrdTag_PackedUnit).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_PackedUnit).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_PackedUnit).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_AltQty" Then
                KpGridV1.Grid.Columns(GrdTag_AltQty).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_AltQty).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_AltQty).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_AltUnit" Then
                KpGridV1.Grid.Columns(GrdTag_AltUnit).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_AltUnit).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_AltUnit).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_AltConUnit" Then
                KpGridV1.Grid.Columns(GrdTag_AltConUnit).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_AltConUnit).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_AltConUnit).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_AltConFactor" Then
                KpGridV1.Grid.Columns(GrdTag_AltConFactor).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_AltConFactor).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_AltConFactor).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_SubQty" Then
                KpGridV1.Grid.Columns(GrdTag_SubQty).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_SubQty).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_SubQty).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_SubUnit" Then
                KpGridV1.Grid.Columns(GrdTag_SubUnit).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_SubUnit).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_SubUnit).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_SubConUnit" Then
                KpGridV1.Grid.Columns(GrdTag_SubConUnit).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_SubConUnit).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_SubConUnit).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_SubConFactor" Then
                KpGridV1.Grid.Columns(GrdTag_SubConFactor).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_SubConFactor).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_SubConFactor).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_GrossWeight" Then
                KpGridV1.Grid.Columns(GrdTag_GrossWeight).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_GrossWeight).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_GrossWeight).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Value" Then
                KpGridV1.Grid.Columns(GrdTag_Value).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Value).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Value).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Remarks" Then
                KpGridV1.Grid.Columns(GrdTag_Remarks).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Remarks).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Remarks).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc1" Then
                KpGridV1.Grid.Columns(GrdTag_Desc1).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc1).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc1).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc2" Then
                KpGridV1.Grid.Columns(GrdTag_Desc2).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc2).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc2).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc3" Then
                KpGridV1.Grid.Columns(GrdTag_Desc3).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc3).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc3).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc4" Then
                KpGridV1.Grid.Columns(GrdTag_Desc4).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc4).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc4).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc5" Then
                KpGridV1.Grid.Columns(GrdTag_Desc5).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc5).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc5).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc6" Then
                KpGridV1.Grid.Columns(GrdTag_Desc6).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc6).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc6).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc7" Then
                KpGridV1.Grid.Columns(GrdTag_Desc7).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc7).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc7).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc8" Then
                KpGridV1.Grid.Columns(GrdTag_Desc8).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc8).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc8).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc9" Then
                KpGridV1.Grid.Columns(GrdTag_Desc9).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc9).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc9).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc10" Then
                KpGridV1.Grid.Columns(GrdTag_Desc10).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc10).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc10).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc11" Then
                KpGridV1.Grid.Columns(GrdTag_Desc11).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc11).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc11).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc12" Then
                KpGridV1.Grid.Columns(GrdTag_Desc12).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc12).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc12).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc13" Then
                KpGridV1.Grid.Columns(GrdTag_Desc13).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc13).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc13).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc14" Then
                KpGridV1.Grid.Columns(GrdTag_Desc14).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc14).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc14).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc15" Then
                KpGridV1.Grid.Columns(GrdTag_Desc15).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc15).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc15).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc16" Then
                KpGridV1.Grid.Columns(GrdTag_Desc16).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc16).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc16).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc17" Then
                KpGridV1.Grid.Columns(GrdTag_Desc17).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc17).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc17).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc18" Then

                KpGridV1.Grid.Columns(GrdTag_Desc18).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc18).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc18).Tag = TmpRs.Fields("GridID").Value

            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc19" Then
                KpGridV1.Grid.Columns(GrdTag_Desc19).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc19).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc19).Tag = TmpRs.Fields("GridID").Value
            ElseIf TmpRs.Fields("GridID").Value = "GrdTag_Desc20" Then
                KpGridV1.Grid.Columns(GrdTag_Desc20).Name = TmpRs.Fields("Caption").Value
                KpGridV1.Grid.Columns(GrdTag_Desc20).Width = TmpRs.Fields("width").Value
                KpGridV1.Grid.Columns(GrdTag_Desc20).Tag = TmpRs.Fields("GridID").Value
            End If
            ' Advancing before Loop is what ends the Do Until at EOF; an empty result leaves every
            ' column at its defaults.
            TmpRs.MoveNext()

        Loop
        ' The recordset is closed once all rows are applied; nothing below reads it.
        TmpRs.Close()

        ' Visibility comes only from the caller's flags here, set after the settings loop, so any
        ' Visible value stored in GridSetting has no effect on this form.
        KpGridV1.Grid.Columns(GrdTag_PackingNo).Visible = Enable_PackNo
        KpGridV1.Grid.Columns(GrdTag_Marka).Visible = Enable_Marka

        ' One flag shows or hides the alternate quantity and its unit together.
        KpGridV1.Grid.Columns(GrdTag_AltQty).Visible = Enable_AltQtyUnit
        KpGridV1.Grid.Columns(GrdTag_AltUnit).Visible = Enable_AltQtyUnit

        ' Same pairing for the sub quantity and its unit.
        KpGridV1.Grid.Columns(GrdTag_SubQty).Visible = Enable_SubQtyUnit
        KpGridV1.Grid.Columns(GrdTag_SubUnit).Visible = Enable_SubQtyUnit


        KpGridV1.Grid.Columns(GrdTag_GrossWeight).Visible = Enable_GrossWeight

        KpGridV1.Grid.Columns(GrdTag_Value).Visible = Enable_Value

        KpGridV1.Grid.Columns(GrdTag_Remarks).Visible = Enable_Remark

        ' The conversion unit and factor columns are always hidden whatever the flags say, so
        ' their rows never appear in KpGridV2.
        KpGridV1.Grid.Columns(GrdTag_AltConUnit).Visible = False
        KpGridV1.Grid.Columns(GrdTag_AltConFactor).Visible = False
        KpGridV1.Grid.Columns(GrdTag_SubConUnit).Visible = False
        KpGridV1.Grid.Columns(GrdTag_SubConFactor).Visible = False


        ' The twenty description columns are always hidden too. Their captions and widths are
        ' still loaded, carried in hidden rows, and written back on save.
        KpGridV1.Grid.Columns(GrdTag_Desc1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc4).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc5).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc6).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc7).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc8).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc9).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc10).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc11).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc12).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc13).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc14).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc15).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc16).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc17).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc18).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc19).Visible = False
        KpGridV1.Grid.Columns(GrdTag_Desc20).Visible = False

        ' Ten empty rows give a preview of the column layout as captions and widths change.
        KpGridV1.Grid.RowCount = 10

        ' Setting the count to 0 first drops any earlier rows. Setting it to the column count (38)
        ' then creates one row per column, giving the row i ↔ column i mapping that the copy-back
        ' loops depend on.
        KpGridV2.Grid.RowCount = 0
        KpGridV2.Grid.RowCount = KpGridV1.Grid.ColumnCount

        ' Both branches store the same caption and width and differ only in row visibility, so
        ' hidden columns keep their values through the round trip. Example: with Enable_Marka
        ' False, row 4 is hidden but still holds the Marka caption, which save writes back
        ' unchanged.
        For i = 0 To KpGridV1.Grid.ColumnCount - 1
            If KpGridV1.Grid.Columns(i).Visible Then
                KpGridV2.Grid.Rows(i).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
                KpGridV2.Grid.Rows(i).Visible = True
                KpGridV2.Grid.Rows(i).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            Else
                KpGridV2.Grid.Rows(i).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
                KpGridV2.Grid.Rows(i).Visible = False
                KpGridV2.Grid.Rows(i).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs when KpGridV2 reports entering a cell. It steers the cursor (header cell to the width
    ''' cell of the same row, width cell to the header of the next visible row) and then copies
    ''' every row back into KpGridV1 so the preview follows the edits.
    ''' </summary>
    Private Sub KpGridV2_RowColEnter2(ByVal sender As Object) Handles KpGridV2.RowColEnter2
        Dim CurCol As Integer
        Dim CurRow As Integer
        CurCol = KpGridV2.Grid.CurrentCell.ColumnIndex
        ' Finds the next row whose header cell is visible; a cell counts as visible only if its
        ' row is too, so hidden rows are skipped. If none is found, CurRow ends equal to RowCount.
        ' Example: on row 3 with row 4 hidden, CurRow becomes 5; on the last row the loop body
        ' never runs and CurRow is 38.
        For CurRow = KpGridV2.Grid.CurrentCell.RowIndex + 1 To KpGridV2.Grid.RowCount - 1
            If KpGridV2.Grid.Rows(CurRow).Cells(0).Visible = True Then
                Exit For
            End If
        Next

        ' When on column 1 of the last visible row (CurRow = RowCount), the empty middle branch
        ' leaves the cell where it is; this also keeps Rows(CurRow) from being read one past the
        ' end.
        If KpGridV2.Grid.CurrentCell.ColumnIndex = 0 Then
            KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(1)
        ElseIf KpGridV2.Grid.CurrentCell.ColumnIndex = 1 And CurRow = KpGridV2.Grid.RowCount Then
        ElseIf KpGridV2.Grid.CurrentCell.ColumnIndex = 1 Then
            ' Moves to the caption cell of the next visible row found above.
            KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(CurRow).Cells(0)
        End If

        ' Rows 0 to 37 map directly onto columns 0 to 37. A width cell that is empty or not
        ' numeric fails on conversion, and a width below the column's minimum width raises an
        ' error from the grid column.
        For i = 0 To tmpGrdIndex - 1
            KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value
            KpGridV1.Grid.Columns(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value
        Next

    End Sub

    ''' <summary>
    ''' Neither branch runs any statement, so Tab and Enter presses are not changed by this handler.
    ''' </summary>
    Private Sub KpGridV2_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV2.RowColKeyPress
        If Asc(e.KeyChar) = Keys.Tab Then
        ElseIf Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Enter Then
        End If

    End Sub

    ''' <summary>
    ''' Marks every edited value as valid through the shared GridValueValid flag. A bad width
    ''' therefore surfaces only when it is converted in RowColEnter2 or on save.
    ''' </summary>
    Private Sub KpGridV2_RowColValid(ByVal sender As Object) Handles KpGridV2.RowColValid
        GridValueValid = True
    End Sub

    ''' <summary>
    ''' Commits the pending edit, copies captions and widths into KpGridV1, writes one UPDATE per
    ''' column, then closes.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim Qry As String

        Dim TmpRs As New ADODB.Recordset
        ' Ends any cell edit still open so its typed text is in Value before the copy; without
        ' this the last edit could be lost.
        KpGridV2.Grid.EndEdit()
        ' The copy is repeated because the last change may not have been followed by a cell move,
        ' so RowColEnter2 would not yet have applied it.
        For i = 0 To tmpGrdIndex - 1
            KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value
            KpGridV1.Grid.Columns(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value
        Next
        ' All 38 columns are written, hidden ones included. Single quotes in the caption and
        ' GridID are doubled, so a caption Pkg's goes into the SQL as 'Pkg''s'. The width is
        ' concatenated as an integer. Only existing rows for this GridID and Seriescode are
        ' changed; no row is inserted.
        For i = 0 To KpGridV1.Grid.ColumnCount - 1
            Qry = "update GridSetting set Caption = '" & Replace(KpGridV1.Grid.Columns(i).Name, "'", "''") & "' , width = " & KpGridV1.Grid.Columns(i).Width & " where GridID = '" & Replace(CStr(KpGridV1.Grid.Columns(i).Tag), "'", "''") & "' and SeriesCode=" & Seriescode & ""
            ' The query text is passed to C_EQ with the arguments shown; the returned recordset is
            ' not read afterwards.
            TmpRs = C_EQ.RunSqlQueryExecute(Qry, 1, 0, "")
        Next
        ' Closes only after the loop finishes, so every column's statement has been issued before
        ' the form goes away.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing; edits made so far changed only the on-screen grids, so GridSetting
    ''' stays as it was.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
End Class
