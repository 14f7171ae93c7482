' Names the work order, job card and main forms share.
Partial Module GlobalVariables
    ' Job card numbering (ConfInventoryVij.udtInvJobCardDet.JobCardType): auto numbers from StartingNo with Prefix/Sufix.
    Public Enum JobCardType
        AutoNoWise = 1
    End Enum

    ' The company-wide miscellaneous settings record (the -1 key, as the feature options keep it).
    Public Function LoadConfigMiscInfo() As MasterStuctures.udtConfigMisc
        Return LoadConfigMiscInfoIxdatix(-1, -1)
    End Function
End Module
