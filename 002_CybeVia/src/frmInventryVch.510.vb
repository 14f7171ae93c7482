Partial Public Class frmInventryVch
    ' A voucher opened for Modify shows whether it is cancelled (Tran1 Cancelled): a cancelled one gets its mark and stays
    ' locked, with Alt+X offering Activate, as the job card and work order show theirs; an active one is open, with Cancel.
    Private Sub ShowCancelledMark()
        lblCancel.Visible = vchData.CancelVch
        KpGridW1.Enabled = Not vchData.CancelVch : KpGridW2.Enabled = Not vchData.CancelVch : TabControl1.Enabled = Not vchData.CancelVch : cmdSave.Enabled = Not vchData.CancelVch
        KpBackScreen1.lbl_Short26.Text = If(vchData.CancelVch, "Alt. X - Activate", "Alt. X - Cancel")
    End Sub
End Class
