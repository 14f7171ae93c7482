' Stand-in for the licence dongle's reader (a hardware device, not here). No dongle is ever found,
' so it reads nothing and the licence stays as the licence file left it.
Partial Module CompInfo
    Public Sub SetDongleInfo()
    End Sub
End Module
