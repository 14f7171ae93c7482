Partial Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart10()
        Me.txtEnableSeriesGrouping.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableSeriesGrouping.TabIndex = 11
        Me.txtEnableSeriesGrouping.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableSeriesGrouping.TextControl = "N"
        Me.txtEnableSeriesGrouping.TextDecimalLen = 2
        Me.txtEnableSeriesGrouping.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableSeriesGrouping.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableSeriesGrouping.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableSeriesGrouping.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSeriesGrouping.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableSeriesGrouping.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableSeriesGrouping.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableSeriesGrouping.TextMaxLength = 0
        Me.txtEnableSeriesGrouping.TextPasswordChar = Nothing
        '
        'txtEnableMasterGrouping
        '
        Me.txtEnableMasterGrouping.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableMasterGrouping.Location = New System.Drawing.Point(222, 219)
        Me.txtEnableMasterGrouping.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableMasterGrouping.Name = "txtEnableMasterGrouping"
        Me.txtEnableMasterGrouping.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableMasterGrouping.TabIndex = 10
        Me.txtEnableMasterGrouping.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableMasterGrouping.TextControl = "N"
        Me.txtEnableMasterGrouping.TextDecimalLen = 2
        Me.txtEnableMasterGrouping.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableMasterGrouping.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableMasterGrouping.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableMasterGrouping.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMasterGrouping.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableMasterGrouping.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableMasterGrouping.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableMasterGrouping.TextMaxLength = 0
        Me.txtEnableMasterGrouping.TextPasswordChar = Nothing
        '
        'txtEnableInternalChalanSystem
        '
        Me.txtEnableInternalChalanSystem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableInternalChalanSystem.Location = New System.Drawing.Point(222, 192)
        Me.txtEnableInternalChalanSystem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableInternalChalanSystem.Name = "txtEnableInternalChalanSystem"
        Me.txtEnableInternalChalanSystem.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableInternalChalanSystem.TabIndex = 9
        Me.txtEnableInternalChalanSystem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableInternalChalanSystem.TextControl = "N"
        Me.txtEnableInternalChalanSystem.TextDecimalLen = 2
        Me.txtEnableInternalChalanSystem.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableInternalChalanSystem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableInternalChalanSystem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableInternalChalanSystem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableInternalChalanSystem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableInternalChalanSystem.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableInternalChalanSystem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableInternalChalanSystem.TextMaxLength = 0
        Me.txtEnableInternalChalanSystem.TextPasswordChar = Nothing
        '
        'txtEnableGatePassSystem
        '
        Me.txtEnableGatePassSystem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableGatePassSystem.Location = New System.Drawing.Point(222, 166)
        Me.txtEnableGatePassSystem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableGatePassSystem.Name = "txtEnableGatePassSystem"
        Me.txtEnableGatePassSystem.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableGatePassSystem.TabIndex = 8
        Me.txtEnableGatePassSystem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableGatePassSystem.TextControl = "N"
        Me.txtEnableGatePassSystem.TextDecimalLen = 2
        Me.txtEnableGatePassSystem.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableGatePassSystem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableGatePassSystem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableGatePassSystem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableGatePassSystem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableGatePassSystem.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableGatePassSystem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableGatePassSystem.TextMaxLength = 0
        Me.txtEnableGatePassSystem.TextPasswordChar = Nothing
        '
        'txtEnableQtySystem
        '
        Me.txtEnableQtySystem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableQtySystem.Location = New System.Drawing.Point(222, 140)
        Me.txtEnableQtySystem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableQtySystem.Name = "txtEnableQtySystem"
        Me.txtEnableQtySystem.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableQtySystem.TabIndex = 7
        Me.txtEnableQtySystem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableQtySystem.TextControl = "N"
        Me.txtEnableQtySystem.TextDecimalLen = 2
        Me.txtEnableQtySystem.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableQtySystem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableQtySystem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableQtySystem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableQtySystem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableQtySystem.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableQtySystem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableQtySystem.TextMaxLength = 0
        Me.txtEnableQtySystem.TextPasswordChar = Nothing
        '
        'txtEnableWorkOrder
        '
        Me.txtEnableWorkOrder.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableWorkOrder.Location = New System.Drawing.Point(222, 84)
        Me.txtEnableWorkOrder.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableWorkOrder.Name = "txtEnableWorkOrder"
        Me.txtEnableWorkOrder.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableWorkOrder.TabIndex = 4
        Me.txtEnableWorkOrder.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableWorkOrder.TextControl = "N"
        Me.txtEnableWorkOrder.TextDecimalLen = 2
        Me.txtEnableWorkOrder.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableWorkOrder.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableWorkOrder.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableWorkOrder.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableWorkOrder.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableWorkOrder.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableWorkOrder.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableWorkOrder.TextMaxLength = 0
        Me.txtEnableWorkOrder.TextPasswordChar = Nothing
        '
        'txtEnableProcessManagement
        '
        Me.txtEnableProcessManagement.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableProcessManagement.Location = New System.Drawing.Point(222, 58)
        Me.txtEnableProcessManagement.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableProcessManagement.Name = "txtEnableProcessManagement"
        Me.txtEnableProcessManagement.Size = New System.Drawing.Size(23, 22)
        Me.txtEnableProcessManagement.TabIndex = 3
        Me.txtEnableProcessManagement.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableProcessManagement.TextControl = "N"
        Me.txtEnableProcessManagement.TextDecimalLen = 2
        Me.txtEnableProcessManagement.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableProcessManagement.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableProcessManagement.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableProcessManagement.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableProcessManagement.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableProcessManagement.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableProcessManagement.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableProcessManagement.TextMaxLength = 0
        Me.txtEnableProcessManagement.TextPasswordChar = Nothing
        '
        'txtEnableIndent
        '
        Me.txtEnableIndent.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableIndent.Location = New System.Drawing.Point(222, 32)
        Me.txtEnableIndent.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableIndent.Name = "txtEnableIndent"
        Me.txtEnableIndent.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableIndent.TabIndex = 2
        Me.txtEnableIndent.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableIndent.TextControl = "N"
        Me.txtEnableIndent.TextDecimalLen = 2
        Me.txtEnableIndent.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableIndent.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableIndent.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableIndent.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableIndent.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableIndent.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableIndent.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableIndent.TextMaxLength = 0
        Me.txtEnableIndent.TextPasswordChar = Nothing
        '
        'txtEnablePurPlanning
        '
        Me.txtEnablePurPlanning.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnablePurPlanning.Location = New System.Drawing.Point(222, 6)
        Me.txtEnablePurPlanning.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablePurPlanning.Name = "txtEnablePurPlanning"
        Me.txtEnablePurPlanning.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePurPlanning.TabIndex = 0
        Me.txtEnablePurPlanning.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnablePurPlanning.TextControl = "N"
        Me.txtEnablePurPlanning.TextDecimalLen = 2
        Me.txtEnablePurPlanning.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnablePurPlanning.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnablePurPlanning.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnablePurPlanning.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePurPlanning.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnablePurPlanning.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnablePurPlanning.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnablePurPlanning.TextMaxLength = 0
        Me.txtEnablePurPlanning.TextPasswordChar = Nothing
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, -1)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'frmFeatureOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1157, 640)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmFeatureOption"
        Me.ShowInTaskbar = False
        Me.Text = "frmFeatureOption"
        Me.TabGST.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabTDSTCS.ResumeLayout(False)
        Me.TabTDSTCS.PerformLayout()
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabGeneral.ResumeLayout(False)
        Me.TabGeneral.PerformLayout()
        Me.TabDefault.ResumeLayout(False)
        Me.TabDefault.PerformLayout()
        CType(Me.BGImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabInventory.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabAccounts.ResumeLayout(False)
        Me.TabAccounts.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabAdvanceInvMod.ResumeLayout(False)
        Me.TabAdvanceInvMod.PerformLayout()
        Me.TabERP.ResumeLayout(False)
        Me.TabERP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
