Partial Class mainFormVS
    Inherits System.Windows.Forms.Form

    Friend WithEvents tableAllDevices As System.Windows.Forms.DataGridView
    Friend WithEvents ВыходToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents КопияБДToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ФайлToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ВыборТактикиToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents НастройкаToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuImagePro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents КонфигурацияToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents КонтрольТемпературыToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ЖурналСобытийToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ОПрограммеToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents typeZone As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents numberZone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codeZone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnExtraZone As System.Windows.Forms.Button
    Friend WithEvents commentTableZones As System.Windows.Forms.Label
    Friend WithEvents nameZone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Parametr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Division As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sms As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KeysZone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripDropDownButton3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ВидПрограммыToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTipNum1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnOkZone As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ВыходToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents КопияБДToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnNewChgDivsn As System.Windows.Forms.Button
    Friend WithEvents btnCancelDivsn As System.Windows.Forms.Button
    Friend WithEvents commentDivisions As System.Windows.Forms.Label
    Friend WithEvents btnOkDevice As System.Windows.Forms.Button
    Friend WithEvents btnChgDevice As System.Windows.Forms.Button

End Class
