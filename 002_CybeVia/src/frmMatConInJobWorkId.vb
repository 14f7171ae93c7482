' A pop-up picker that lists job IDs with a pending quantity for one party and passes the checked
' ones back to frmMatConInJobWork through its shared temprefcode field. On load, LoadJobID picks
' one query by Vchtype, so the caller must set Vchcode, PartyCode and Vchtype first, and for
' Vchtype 4 also Rectype and AdjRectype. Saving writes a quoted, comma-separated list ending in
' '-9999' and sets YesNoClick to 1. Escape, Label6 and Button1 write only '-9999' and close.
' Dragging the title label moves the form.
Imports System.Runtime.InteropServices.Marshal
Public Class frmMatConInJobWorkId
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Every value given to ss in this form ends with the '-9999' entry, so the string handed back
    ''' is never empty, even when nothing is checked.
    ''' </summary>
    Dim ss As String = "'-9999'"
    Public Vchcode As Long
    Public Master_Code As Long
    Public PartyCode As Long
    Public Vchtype As Long
    Public Rectype As Long
    Public AdjRectype As Long

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Activated, AddressOf frmMatConInJobWorkId_Activated
    End Sub

    ''' <summary>
    ''' Cancels in the same way as Escape and Button1: the caller gets only the '-9999' entry.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        ss = "'-9999'"
        frmMatConInJobWork.temprefcode = ss
        Me.Close()
    End Sub
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Stores the cursor's offset from the form's top-left corner so the form keeps the same
        ' grip point while it moves. For example, cursor X 500 and Left 420 give mousex 80, so
        ' moving the cursor to 600 sets Left to 520.
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub frmMatConInJobWorkId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ss = "'-9999'"
            frmMatConInJobWork.temprefcode = ss
            Me.Close()
        End If

        ' And binds tighter than Or, so this matches F2, Ctrl+S or Alt+S.
        If e.KeyCode = Keys.F2 Or e.KeyCode = Keys.S And e.Control = True Or e.KeyCode = Keys.S And e.Alt = True Then
            Call cmdSave_Click(sender, e)
        End If
    End Sub
    Private Sub LoadJobID()
        Dim SSQL As String

        Dim itmX As ListViewItem
        ' Clearing the columns as well as the items stops a reload from adding the two columns a
        ' second time.
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Job ID", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Date", 110, HorizontalAlignment.Left)
        Dim ListArr(20) As String
        MastList.CheckBoxes = True
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Dim rs As New ADODB.Recordset
        ' Each query groups VchJobDetails rows for this party (mastercode2), leaving out the
        ' current voucher. It keeps only JobID/refcode groups whose v3 sum is above zero, and
        ' takes dd from the first method = 1 row with the same refcode. The outer query then
        ' leaves one row per JobID and date, sorted by JobID. Vchtype 11 and 9 read RecType 803;
        ' the others read 801.
        If Vchtype = 11 Then
            SSQL = "select JobID,dd from (SELECT distinct JobID,refcode,(select top 1 DueDated from  VchJobDetails as v where v.refcode = VchJobDetails.refcode and method = 1) as dd   from VchJobDetails where RecType = " & 803 & " and  vchcode <> " & Vchcode & "      and mastercode2 =  " & PartyCode & "  group by Jobid,refcode having sum(v3) > 0 ) as v group by JobID,dd  order by JobId"
        ElseIf Vchtype = 4 And Rectype = 29 And AdjRectype = 41 Then
            ' This case is tested before the plain Vchtype 4 branch, which would otherwise catch
            ' it. It keeps only vouchers listed in tran1 with RecType 7 and the given AdjRectype.
            SSQL = "select JobID,dd from (SELECT distinct JobID,refcode,(select top 1 DueDated from  VchJobDetails as v where v.refcode = VchJobDetails.refcode and method = 1) as dd   from VchJobDetails where RecType = " & 801 & " and vchcode <> " & Vchcode & "    and mastercode2 =  " & PartyCode & " and vchcode in (select vchcode from tran1 where RecType = 7  and AdjRecType = " & AdjRectype & "  )  group by Jobid,refcode having sum(v3) > 0 ) as v group by JobID,dd  order by JobId"
        ElseIf Vchtype = 4 Then
            ' Leaves out vouchers that tran1 lists under RecType 801.
            SSQL = "select JobID,dd from (SELECT distinct JobID,refcode,(select top 1 DueDated from  VchJobDetails as v where v.refcode = VchJobDetails.refcode and method = 1) as dd   from VchJobDetails where RecType = " & 801 & " and vchcode <> " & Vchcode & "    and mastercode2 =  " & PartyCode & "  and vchcode not in (select vchcode from tran1 where RecType = " & 801 & "   )  group by Jobid,refcode having sum(v3) > 0 ) as v group by JobID,dd  order by JobId"
        ElseIf Vchtype = 39 Then
            SSQL = "select JobID,dd from (SELECT distinct JobID,refcode,(select top 1 DueDated from  VchJobDetails as v where v.refcode = VchJobDetails.refcode and method = 1) as dd   from VchJobDetails where RecType = " & 801 & " and vchcode <> " & Vchcode & "     and mastercode2 =  " & PartyCode & "  group by Jobid,refcode having sum(v3) > 0 ) as v group by JobID,dd  order by JobId"
        ElseIf Vchtype = 9 Then
            SSQL = "select JobID,dd from (SELECT distinct JobID,refcode,(select top 1 DueDated from  VchJobDetails as v where v.refcode = VchJobDetails.refcode and method = 1) as dd   from VchJobDetails where RecType = " & 803 & " and vchcode <> " & Vchcode & "     and mastercode2 =  " & PartyCode & "  group by Jobid,refcode having sum(v3) > 0 ) as v group by JobID,dd  order by JobId"
        ElseIf Vchtype = 2 Then
            SSQL = "select JobID,dd from (SELECT distinct JobID,refcode,(select top 1 DueDated from  VchJobDetails as v where v.refcode = VchJobDetails.refcode and method = 1) as dd   from VchJobDetails where RecType = " & 801 & " and vchcode <> " & Vchcode & "     and mastercode2 =  " & PartyCode & "  group by Jobid,refcode having sum(v3) > 0 ) as v group by JobID,dd  order by JobId"
        End If
        rs = C_EQ.RunSqlQueryReturn(SSQL, 1)
        Dim TotalChallan As Double
        Dim TotalPending As Double
        Dim i As Integer
        TotalChallan = 0
        TotalPending = 0
        Do While rs.EOF = False
            i += 1
            ListArr(0) = ""
            ListArr(1) = ""
            ListArr(0) = rs.Fields("Jobid").Value
            ListArr(1) = Format(rs.Fields("dd").Value, "dd-MM-yyyy")
            itmX = New ListViewItem(ListArr)
            ' The trailing ';' in the tag lets cmdSave_Click split it and read the job ID from the
            ' first piece.
            itmX.Tag = rs.Fields("Jobid").Value & ";"
            MastList.Items.Add(itmX)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub
    Private Sub frmMatConInJobWorkId_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadJobID()
    End Sub

    Private Sub MastList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MastList.KeyDown

    End Sub
    ''' <summary>
    ''' Despite its name, this handles Button1 and cancels like Escape.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ss = "'-9999'"
        frmMatConInJobWork.temprefcode = ss
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks or clears every listed item to match the select-all box.
    ''' </summary>
    Private Sub selectall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selectall.CheckedChanged
        Dim i As Integer
        If selectall.Checked = True Then
            For i = 0 To MastList.Items.Count - 1
                MastList.Items(i).Checked = True
            Next
        Else
            For i = 0 To MastList.Items.Count - 1
                MastList.Items(i).Checked = False
            Next
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i As Integer
        Dim Str() As String
        ' Rebuilt from empty on each save. For example, checking J1 and J3 gives
        ' 'J1','J3','-9999'.
        ss = ""
        For i = 0 To MastList.Items.Count - 1
            If MastList.Items(i).Checked = True Then
                Str = Split(MastList.Items(i).Tag, ";")
                ss = ss & "'" & Str(0) & "',"
            End If
        Next
        ss = ss & "'-9999'"
        frmMatConInJobWork.temprefcode = ss
        ' Only this save path sets YesNoClick to 1; the cancel paths leave it unchanged.
        YesNoClick = 1
        Me.Close()
    End Sub

End Class
