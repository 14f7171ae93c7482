' Wraps synchronous work-order voucher routines in task-returning functions that load grid info or
' the voucher for ModVchCode, or set up a blank voucher. None of them awaits anything, so each
' runs synchronously.
Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    Private Async Function LoadGridInfoWorkOrderAsync() As Task
        InventryModify.LoadModify_InvVch_GridInfo_WorkOrder(ModVchCode, InventryVchtype, vchData.GridInfoWorkOrder, FormID)
    End Function

    Private Async Function NewBlankVchSettingAsync() As Task
        NewBlankVchSetting()
    End Function

    Private Async Function LoadModifyVchAsync() As Task
        vchData = InventryModify.LoadModify_InvVch(ModVchCode, FormID)
    End Function

End Class
