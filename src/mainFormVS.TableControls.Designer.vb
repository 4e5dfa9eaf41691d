Partial Class mainFormVS
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnDelAllDevice As System.Windows.Forms.Button
    Friend WithEvents newDevice As System.Windows.Forms.Button
    Friend WithEvents btnExtraDevices As System.Windows.Forms.Button
    Friend WithEvents lbDevices As System.Windows.Forms.Label
    Friend WithEvents btnDelDevice As System.Windows.Forms.Button
    Friend WithEvents tableTel_GrpEvents As System.Windows.Forms.DataGridView
    Friend WithEvents SplitHztDevZone As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitVtlDevice As System.Windows.Forms.SplitContainer
    Friend WithEvents btnCancelDev As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents commentTypeRing As System.Windows.Forms.Label
    Friend WithEvents comntValueGroupRing As System.Windows.Forms.Label
    Friend WithEvents panelChangeTelCall As System.Windows.Forms.Panel
    Friend WithEvents btnOkTelDev As System.Windows.Forms.Button
    Friend WithEvents btnCancelTelDev As System.Windows.Forms.Button
    Friend WithEvents btnChgTelDev As System.Windows.Forms.Button
    Friend WithEvents btnExtraDev As System.Windows.Forms.Button
    Friend WithEvents btnDelTelDev As System.Windows.Forms.Button
    Friend WithEvents panelMoveTelCall As System.Windows.Forms.Panel
    Friend WithEvents moveRecTelCall As System.Windows.Forms.Button
    Friend WithEvents cancelMoveRecTelCall As System.Windows.Forms.Button
    Friend WithEvents okMoveRecTelCall As System.Windows.Forms.Button
    Friend WithEvents downRecTel As System.Windows.Forms.Button
    Friend WithEvents upRecTel As System.Windows.Forms.Button
    Friend WithEvents lbMainParamDev As System.Windows.Forms.Label
    Friend WithEvents SplitVtlDivisionZones As System.Windows.Forms.SplitContainer
    Friend WithEvents btnDelDivsn As System.Windows.Forms.Button
    Friend WithEvents tableDivisions As System.Windows.Forms.DataGridView
    Friend WithEvents codeDivis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numberDivision As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypeDivision As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents NameDivision As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents keyDivision As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lbDivisions As System.Windows.Forms.Label
    Friend WithEvents btnOkDivsn As System.Windows.Forms.Button
    Friend WithEvents btnKeysZone As System.Windows.Forms.Button
    Friend WithEvents btnCancelZone As System.Windows.Forms.Button
    Friend WithEvents btnNewChgZone As System.Windows.Forms.Button
    Friend WithEvents lbZones As System.Windows.Forms.Label
    Friend WithEvents tableZones As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ЗаписьПараметровToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbReadConf As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbWriteConf As System.Windows.Forms.ToolStripButton
End Class
