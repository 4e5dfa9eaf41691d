<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExtParamOnDevice
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExtParamOnDevice))
        Me.btnDefaultExtraDev = New System.Windows.Forms.Button
        Me.btnOkTelDev = New System.Windows.Forms.Button
        Me.btnCancelExtraDev = New System.Windows.Forms.Button
        Me.btnChgTelDev = New System.Windows.Forms.Button
        Me.grpBoxForGuardZone = New System.Windows.Forms.GroupBox
        Me.lbPauseAlarmZone = New System.Windows.Forms.Label
        Me.lbPauseSetGuard = New System.Windows.Forms.Label
        Me.grpBoxForFireZone = New System.Windows.Forms.GroupBox
        Me.lbIsVerifFireZon = New System.Windows.Forms.Label
        Me.lbPausChkFireZonVerifn = New System.Windows.Forms.Label
        Me.grpBoxForAllZones = New System.Windows.Forms.GroupBox
        Me.lbCtrlExtRPS = New System.Windows.Forms.Label
        Me.lbChkExtChainsOpovshl = New System.Windows.Forms.Label
        Me.lbTimeReactnZonOnSensor = New System.Windows.Forms.Label
        Me.grpPointAccess = New System.Windows.Forms.GroupBox
        Me.lbFreeAccessComm = New System.Windows.Forms.Label
        Me.lbTimeFreeAccess = New System.Windows.Forms.Label
        Me.lbModePointAccess = New System.Windows.Forms.Label
        Me.ToolTipNum1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.modeChkFireZonVerifn = New System.Windows.Forms.CheckBox
        Me.timeFreeAccess = New System.Windows.Forms.ListBox
        Me.modePointAccess = New System.Windows.Forms.CheckBox
        Me.pausChkFireZonVerifn = New System.Windows.Forms.ListBox
        Me.pauseSetGuard = New System.Windows.Forms.ListBox
        Me.timeReactnZonOnSensor = New System.Windows.Forms.ListBox
        Me.pauseAlarmZone = New System.Windows.Forms.ListBox
        Me.ctrlExtRPS = New System.Windows.Forms.CheckBox
        Me.chkExtChainsOpovshl = New System.Windows.Forms.CheckBox
        Me.btnRele = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.panelCtrlEnabled = New System.Windows.Forms.Panel
        Me.chbRele4 = New System.Windows.Forms.CheckBox
        Me.altLogicRele = New System.Windows.Forms.CheckBox
        Me.doubleRele = New System.Windows.Forms.CheckBox
        Me.numbersRele = New System.Windows.Forms.Label
        Me.chbRele2 = New System.Windows.Forms.CheckBox
        Me.chbRele3 = New System.Windows.Forms.CheckBox
        Me.chbRele1 = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbAltLogic = New System.Windows.Forms.Label
        Me.lbDoubleRele = New System.Windows.Forms.Label
        Me.lbCtrlRelDevTel = New System.Windows.Forms.Label
        Me.lbCtrlRelDev = New System.Windows.Forms.Label
        Me.grpBoxForGuardZone.SuspendLayout()
        Me.grpBoxForFireZone.SuspendLayout()
        Me.grpBoxForAllZones.SuspendLayout()
        Me.grpPointAccess.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.panelCtrlEnabled.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnDefaultExtraDev
        '
        Me.btnDefaultExtraDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDefaultExtraDev.Location = New System.Drawing.Point(409, 534)
        Me.btnDefaultExtraDev.Name = "btnDefaultExtraDev"
        Me.btnDefaultExtraDev.Size = New System.Drawing.Size(97, 36)
        Me.btnDefaultExtraDev.TabIndex = 75
        Me.btnDefaultExtraDev.Text = "Исходные значения"
        Me.btnDefaultExtraDev.UseVisualStyleBackColor = True
        '
        'btnOkTelDev
        '
        Me.btnOkTelDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOkTelDev.Enabled = False
        Me.btnOkTelDev.Location = New System.Drawing.Point(221, 534)
        Me.btnOkTelDev.Name = "btnOkTelDev"
        Me.btnOkTelDev.Size = New System.Drawing.Size(75, 36)
        Me.btnOkTelDev.TabIndex = 73
        Me.btnOkTelDev.Text = "Применить"
        Me.btnOkTelDev.UseVisualStyleBackColor = True
        '
        'btnCancelExtraDev
        '
        Me.btnCancelExtraDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelExtraDev.Enabled = False
        Me.btnCancelExtraDev.Location = New System.Drawing.Point(97, 534)
        Me.btnCancelExtraDev.Name = "btnCancelExtraDev"
        Me.btnCancelExtraDev.Size = New System.Drawing.Size(74, 36)
        Me.btnCancelExtraDev.TabIndex = 72
        Me.btnCancelExtraDev.Text = "Отменить"
        Me.btnCancelExtraDev.UseVisualStyleBackColor = True
        '
        'btnChgTelDev
        '
        Me.btnChgTelDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnChgTelDev.Location = New System.Drawing.Point(12, 534)
        Me.btnChgTelDev.Name = "btnChgTelDev"
        Me.btnChgTelDev.Size = New System.Drawing.Size(74, 36)
        Me.btnChgTelDev.TabIndex = 71
        Me.btnChgTelDev.Text = "Изменить (добавить)"
        Me.btnChgTelDev.UseVisualStyleBackColor = True
        '
        'grpBoxForGuardZone
        '
        Me.grpBoxForGuardZone.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grpBoxForGuardZone.Controls.Add(Me.lbPauseAlarmZone)
        Me.grpBoxForGuardZone.Controls.Add(Me.lbPauseSetGuard)
        Me.grpBoxForGuardZone.Location = New System.Drawing.Point(8, 10)
        Me.grpBoxForGuardZone.Name = "grpBoxForGuardZone"
        Me.grpBoxForGuardZone.Size = New System.Drawing.Size(368, 88)
        Me.grpBoxForGuardZone.TabIndex = 146
        Me.grpBoxForGuardZone.TabStop = False
        Me.grpBoxForGuardZone.Text = "Для охранных зон"
        '
        'lbPauseAlarmZone
        '
        Me.lbPauseAlarmZone.AutoSize = True
        Me.lbPauseAlarmZone.Location = New System.Drawing.Point(9, 59)
        Me.lbPauseAlarmZone.Name = "lbPauseAlarmZone"
        Me.lbPauseAlarmZone.Size = New System.Drawing.Size(233, 13)
        Me.lbPauseAlarmZone.TabIndex = 138
        Me.lbPauseAlarmZone.Text = "Задержка тревоги при нарушении зоны, сек"
        '
        'lbPauseSetGuard
        '
        Me.lbPauseSetGuard.AutoSize = True
        Me.lbPauseSetGuard.Location = New System.Drawing.Point(10, 27)
        Me.lbPauseSetGuard.Name = "lbPauseSetGuard"
        Me.lbPauseSetGuard.Size = New System.Drawing.Size(196, 13)
        Me.lbPauseSetGuard.TabIndex = 137
        Me.lbPauseSetGuard.Text = "Задержка постановки на охрану, сек"
        '
        'grpBoxForFireZone
        '
        Me.grpBoxForFireZone.BackColor = System.Drawing.SystemColors.Control
        Me.grpBoxForFireZone.Controls.Add(Me.lbIsVerifFireZon)
        Me.grpBoxForFireZone.Controls.Add(Me.lbPausChkFireZonVerifn)
        Me.grpBoxForFireZone.Location = New System.Drawing.Point(8, 108)
        Me.grpBoxForFireZone.Name = "grpBoxForFireZone"
        Me.grpBoxForFireZone.Size = New System.Drawing.Size(368, 71)
        Me.grpBoxForFireZone.TabIndex = 148
        Me.grpBoxForFireZone.TabStop = False
        Me.grpBoxForFireZone.Text = "Для пожарных зон"
        '
        'lbIsVerifFireZon
        '
        Me.lbIsVerifFireZon.AutoSize = True
        Me.lbIsVerifFireZon.Location = New System.Drawing.Point(7, 22)
        Me.lbIsVerifFireZon.Name = "lbIsVerifFireZon"
        Me.lbIsVerifFireZon.Size = New System.Drawing.Size(274, 13)
        Me.lbIsVerifFireZon.TabIndex = 197
        Me.lbIsVerifFireZon.Text = "Работа в режиме  ""переопроса пожарных шлейфов"""
        '
        'lbPausChkFireZonVerifn
        '
        Me.lbPausChkFireZonVerifn.AutoSize = True
        Me.lbPausChkFireZonVerifn.Location = New System.Drawing.Point(6, 41)
        Me.lbPausChkFireZonVerifn.Name = "lbPausChkFireZonVerifn"
        Me.lbPausChkFireZonVerifn.Size = New System.Drawing.Size(288, 13)
        Me.lbPausChkFireZonVerifn.TabIndex = 140
        Me.lbPausChkFireZonVerifn.Text = "Задержка опроса пожарных зон при верификации, сек"
        '
        'grpBoxForAllZones
        '
        Me.grpBoxForAllZones.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grpBoxForAllZones.Controls.Add(Me.lbCtrlExtRPS)
        Me.grpBoxForAllZones.Controls.Add(Me.lbChkExtChainsOpovshl)
        Me.grpBoxForAllZones.Controls.Add(Me.lbTimeReactnZonOnSensor)
        Me.grpBoxForAllZones.Location = New System.Drawing.Point(8, 191)
        Me.grpBoxForAllZones.Name = "grpBoxForAllZones"
        Me.grpBoxForAllZones.Size = New System.Drawing.Size(368, 113)
        Me.grpBoxForAllZones.TabIndex = 149
        Me.grpBoxForAllZones.TabStop = False
        Me.grpBoxForAllZones.Text = "Для всех видов зон"
        '
        'lbCtrlExtRPS
        '
        Me.lbCtrlExtRPS.AutoSize = True
        Me.lbCtrlExtRPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbCtrlExtRPS.Location = New System.Drawing.Point(9, 89)
        Me.lbCtrlExtRPS.Name = "lbCtrlExtRPS"
        Me.lbCtrlExtRPS.Size = New System.Drawing.Size(198, 13)
        Me.lbCtrlExtRPS.TabIndex = 150
        Me.lbCtrlExtRPS.Text = "Разрешение контроля внешнего РИП"
        '
        'lbChkExtChainsOpovshl
        '
        Me.lbChkExtChainsOpovshl.AutoSize = True
        Me.lbChkExtChainsOpovshl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbChkExtChainsOpovshl.Location = New System.Drawing.Point(9, 59)
        Me.lbChkExtChainsOpovshl.Name = "lbChkExtChainsOpovshl"
        Me.lbChkExtChainsOpovshl.Size = New System.Drawing.Size(276, 13)
        Me.lbChkExtChainsOpovshl.TabIndex = 149
        Me.lbChkExtChainsOpovshl.Text = "Разрешение контроля цепей внешних оповещателей"
        '
        'lbTimeReactnZonOnSensor
        '
        Me.lbTimeReactnZonOnSensor.AutoSize = True
        Me.lbTimeReactnZonOnSensor.Location = New System.Drawing.Point(7, 29)
        Me.lbTimeReactnZonOnSensor.Name = "lbTimeReactnZonOnSensor"
        Me.lbTimeReactnZonOnSensor.Size = New System.Drawing.Size(336, 13)
        Me.lbTimeReactnZonOnSensor.TabIndex = 146
        Me.lbTimeReactnZonOnSensor.Text = "Время реакции зоны на срабатывание извещателя (датчика) мс"
        '
        'grpPointAccess
        '
        Me.grpPointAccess.Controls.Add(Me.lbFreeAccessComm)
        Me.grpPointAccess.Controls.Add(Me.lbTimeFreeAccess)
        Me.grpPointAccess.Controls.Add(Me.lbModePointAccess)
        Me.grpPointAccess.Location = New System.Drawing.Point(8, 314)
        Me.grpPointAccess.Name = "grpPointAccess"
        Me.grpPointAccess.Size = New System.Drawing.Size(368, 75)
        Me.grpPointAccess.TabIndex = 151
        Me.grpPointAccess.TabStop = False
        Me.grpPointAccess.Text = "Для ""точки доступа"""
        '
        'lbFreeAccessComm
        '
        Me.lbFreeAccessComm.AutoSize = True
        Me.lbFreeAccessComm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbFreeAccessComm.Location = New System.Drawing.Point(10, 55)
        Me.lbFreeAccessComm.Name = "lbFreeAccessComm"
        Me.lbFreeAccessComm.Size = New System.Drawing.Size(319, 13)
        Me.lbFreeAccessComm.TabIndex = 154
        Me.lbFreeAccessComm.Text = "( * Примечание: выбор доступен, если зона №1 - ""охранная"" )"
        '
        'lbTimeFreeAccess
        '
        Me.lbTimeFreeAccess.AutoSize = True
        Me.lbTimeFreeAccess.Location = New System.Drawing.Point(9, 42)
        Me.lbTimeFreeAccess.Name = "lbTimeFreeAccess"
        Me.lbTimeFreeAccess.Size = New System.Drawing.Size(326, 13)
        Me.lbTimeFreeAccess.TabIndex = 153
        Me.lbTimeFreeAccess.Text = "Время открытого состояния двери для точки доступа, сек. ( * )"
        '
        'lbModePointAccess
        '
        Me.lbModePointAccess.AutoSize = True
        Me.lbModePointAccess.Location = New System.Drawing.Point(10, 19)
        Me.lbModePointAccess.Name = "lbModePointAccess"
        Me.lbModePointAccess.Size = New System.Drawing.Size(212, 13)
        Me.lbModePointAccess.TabIndex = 152
        Me.lbModePointAccess.Text = "Работа в режиме  ""Точка Доступа""   ( * )"
        '
        'ToolTipNum1
        '
        Me.ToolTipNum1.ShowAlways = True
        '
        'modeChkFireZonVerifn
        '
        Me.modeChkFireZonVerifn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.modeChkFireZonVerifn.AutoSize = True
        Me.modeChkFireZonVerifn.Location = New System.Drawing.Point(8, 111)
        Me.modeChkFireZonVerifn.Name = "modeChkFireZonVerifn"
        Me.modeChkFireZonVerifn.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.modeChkFireZonVerifn.Size = New System.Drawing.Size(15, 14)
        Me.modeChkFireZonVerifn.TabIndex = 217
        Me.ToolTipNum1.SetToolTip(Me.modeChkFireZonVerifn, "При установленной тактике ""автовзятие"", недоступно задание верификации ")
        Me.modeChkFireZonVerifn.UseVisualStyleBackColor = True
        '
        'timeFreeAccess
        '
        Me.timeFreeAccess.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.timeFreeAccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.timeFreeAccess.FormattingEnabled = True
        Me.timeFreeAccess.ItemHeight = 31
        Me.timeFreeAccess.Items.AddRange(New Object() {"60", "40", "20", "0"})
        Me.timeFreeAccess.Location = New System.Drawing.Point(34, 313)
        Me.timeFreeAccess.Name = "timeFreeAccess"
        Me.timeFreeAccess.Size = New System.Drawing.Size(94, 35)
        Me.timeFreeAccess.TabIndex = 216
        Me.ToolTipNum1.SetToolTip(Me.timeFreeAccess, "Время открытого состояния двери для точки доступа, сек. ")
        '
        'modePointAccess
        '
        Me.modePointAccess.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.modePointAccess.AutoSize = True
        Me.modePointAccess.Location = New System.Drawing.Point(8, 312)
        Me.modePointAccess.Name = "modePointAccess"
        Me.modePointAccess.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.modePointAccess.Size = New System.Drawing.Size(15, 14)
        Me.modePointAccess.TabIndex = 215
        Me.ToolTipNum1.SetToolTip(Me.modePointAccess, "Включить/выключить работу в режиме  ""Точка Доступа""")
        Me.modePointAccess.UseVisualStyleBackColor = True
        '
        'pausChkFireZonVerifn
        '
        Me.pausChkFireZonVerifn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pausChkFireZonVerifn.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.pausChkFireZonVerifn.FormattingEnabled = True
        Me.pausChkFireZonVerifn.ItemHeight = 31
        Me.pausChkFireZonVerifn.Items.AddRange(New Object() {"120", "60", "30", "0"})
        Me.pausChkFireZonVerifn.Location = New System.Drawing.Point(33, 111)
        Me.pausChkFireZonVerifn.Name = "pausChkFireZonVerifn"
        Me.pausChkFireZonVerifn.Size = New System.Drawing.Size(94, 35)
        Me.pausChkFireZonVerifn.TabIndex = 212
        Me.ToolTipNum1.SetToolTip(Me.pausChkFireZonVerifn, "При установленной тактике ""автовзятие"", недоступно задание верификации ")
        '
        'pauseSetGuard
        '
        Me.pauseSetGuard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pauseSetGuard.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.pauseSetGuard.FormattingEnabled = True
        Me.pauseSetGuard.ItemHeight = 31
        Me.pauseSetGuard.Items.AddRange(New Object() {"60", "45", "30", "15"})
        Me.pauseSetGuard.Location = New System.Drawing.Point(33, 4)
        Me.pauseSetGuard.Name = "pauseSetGuard"
        Me.pauseSetGuard.Size = New System.Drawing.Size(94, 35)
        Me.pauseSetGuard.TabIndex = 214
        Me.ToolTipNum1.SetToolTip(Me.pauseSetGuard, "Задержка постановки на охрану, сек")
        '
        'timeReactnZonOnSensor
        '
        Me.timeReactnZonOnSensor.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.timeReactnZonOnSensor.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.timeReactnZonOnSensor.FormattingEnabled = True
        Me.timeReactnZonOnSensor.ItemHeight = 31
        Me.timeReactnZonOnSensor.Items.AddRange(New Object() {"3000", "300", "50"})
        Me.timeReactnZonOnSensor.Location = New System.Drawing.Point(34, 185)
        Me.timeReactnZonOnSensor.Name = "timeReactnZonOnSensor"
        Me.timeReactnZonOnSensor.Size = New System.Drawing.Size(94, 35)
        Me.timeReactnZonOnSensor.TabIndex = 213
        Me.ToolTipNum1.SetToolTip(Me.timeReactnZonOnSensor, "Время реакции зоны на срабатывание извещателя (датчика) мс")
        '
        'pauseAlarmZone
        '
        Me.pauseAlarmZone.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pauseAlarmZone.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.pauseAlarmZone.FormattingEnabled = True
        Me.pauseAlarmZone.ItemHeight = 31
        Me.pauseAlarmZone.Items.AddRange(New Object() {"60", "30", "15", "0"})
        Me.pauseAlarmZone.Location = New System.Drawing.Point(33, 42)
        Me.pauseAlarmZone.Name = "pauseAlarmZone"
        Me.pauseAlarmZone.Size = New System.Drawing.Size(94, 35)
        Me.pauseAlarmZone.TabIndex = 211
        Me.ToolTipNum1.SetToolTip(Me.pauseAlarmZone, "Задержка тревоги при нарушении зоны, сек")
        '
        'ctrlExtRPS
        '
        Me.ctrlExtRPS.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ctrlExtRPS.AutoSize = True
        Me.ctrlExtRPS.Location = New System.Drawing.Point(113, 264)
        Me.ctrlExtRPS.Name = "ctrlExtRPS"
        Me.ctrlExtRPS.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ctrlExtRPS.Size = New System.Drawing.Size(15, 14)
        Me.ctrlExtRPS.TabIndex = 210
        Me.ToolTipNum1.SetToolTip(Me.ctrlExtRPS, "Разрешение контроля внешнего РИП")
        Me.ctrlExtRPS.UseVisualStyleBackColor = True
        '
        'chkExtChainsOpovshl
        '
        Me.chkExtChainsOpovshl.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkExtChainsOpovshl.AutoSize = True
        Me.chkExtChainsOpovshl.Location = New System.Drawing.Point(113, 238)
        Me.chkExtChainsOpovshl.Name = "chkExtChainsOpovshl"
        Me.chkExtChainsOpovshl.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkExtChainsOpovshl.Size = New System.Drawing.Size(15, 14)
        Me.chkExtChainsOpovshl.TabIndex = 209
        Me.ToolTipNum1.SetToolTip(Me.chkExtChainsOpovshl, "Разрешение контроля цепей внешних оповещателей")
        Me.chkExtChainsOpovshl.UseVisualStyleBackColor = True
        '
        'btnRele
        '
        Me.btnRele.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRele.Location = New System.Drawing.Point(307, 534)
        Me.btnRele.Name = "btnRele"
        Me.btnRele.Size = New System.Drawing.Size(65, 36)
        Me.btnRele.TabIndex = 196
        Me.btnRele.Text = "Реле"
        Me.btnRele.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.panelCtrlEnabled)
        Me.GroupBox1.Location = New System.Drawing.Point(382, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(143, 502)
        Me.GroupBox1.TabIndex = 198
        Me.GroupBox1.TabStop = False
        '
        'panelCtrlEnabled
        '
        Me.panelCtrlEnabled.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.panelCtrlEnabled.Controls.Add(Me.chbRele4)
        Me.panelCtrlEnabled.Controls.Add(Me.modeChkFireZonVerifn)
        Me.panelCtrlEnabled.Controls.Add(Me.timeFreeAccess)
        Me.panelCtrlEnabled.Controls.Add(Me.pauseSetGuard)
        Me.panelCtrlEnabled.Controls.Add(Me.modePointAccess)
        Me.panelCtrlEnabled.Controls.Add(Me.timeReactnZonOnSensor)
        Me.panelCtrlEnabled.Controls.Add(Me.pausChkFireZonVerifn)
        Me.panelCtrlEnabled.Controls.Add(Me.pauseAlarmZone)
        Me.panelCtrlEnabled.Controls.Add(Me.ctrlExtRPS)
        Me.panelCtrlEnabled.Controls.Add(Me.chkExtChainsOpovshl)
        Me.panelCtrlEnabled.Controls.Add(Me.altLogicRele)
        Me.panelCtrlEnabled.Controls.Add(Me.doubleRele)
        Me.panelCtrlEnabled.Controls.Add(Me.numbersRele)
        Me.panelCtrlEnabled.Controls.Add(Me.chbRele2)
        Me.panelCtrlEnabled.Controls.Add(Me.chbRele3)
        Me.panelCtrlEnabled.Controls.Add(Me.chbRele1)
        Me.panelCtrlEnabled.Location = New System.Drawing.Point(3, 5)
        Me.panelCtrlEnabled.Name = "panelCtrlEnabled"
        Me.panelCtrlEnabled.Size = New System.Drawing.Size(137, 495)
        Me.panelCtrlEnabled.TabIndex = 151
        '
        'chbRele4
        '
        Me.chbRele4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chbRele4.AutoSize = True
        Me.chbRele4.Enabled = False
        Me.chbRele4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chbRele4.Location = New System.Drawing.Point(112, 478)
        Me.chbRele4.Name = "chbRele4"
        Me.chbRele4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chbRele4.Size = New System.Drawing.Size(15, 14)
        Me.chbRele4.TabIndex = 200
        Me.chbRele4.UseVisualStyleBackColor = True
        Me.chbRele4.Visible = False
        '
        'altLogicRele
        '
        Me.altLogicRele.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.altLogicRele.AutoSize = True
        Me.altLogicRele.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.altLogicRele.Location = New System.Drawing.Point(113, 429)
        Me.altLogicRele.Name = "altLogicRele"
        Me.altLogicRele.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.altLogicRele.Size = New System.Drawing.Size(15, 14)
        Me.altLogicRele.TabIndex = 196
        Me.altLogicRele.UseVisualStyleBackColor = True
        '
        'doubleRele
        '
        Me.doubleRele.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.doubleRele.AutoSize = True
        Me.doubleRele.Location = New System.Drawing.Point(112, 396)
        Me.doubleRele.Name = "doubleRele"
        Me.doubleRele.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.doubleRele.Size = New System.Drawing.Size(15, 14)
        Me.doubleRele.TabIndex = 193
        Me.doubleRele.UseVisualStyleBackColor = True
        '
        'numbersRele
        '
        Me.numbersRele.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.numbersRele.AutoSize = True
        Me.numbersRele.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numbersRele.Location = New System.Drawing.Point(10, 464)
        Me.numbersRele.Name = "numbersRele"
        Me.numbersRele.Size = New System.Drawing.Size(115, 13)
        Me.numbersRele.TabIndex = 191
        Me.numbersRele.Text = "1          2         3         4"
        Me.numbersRele.Visible = False
        '
        'chbRele2
        '
        Me.chbRele2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chbRele2.AutoSize = True
        Me.chbRele2.Enabled = False
        Me.chbRele2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chbRele2.Location = New System.Drawing.Point(44, 478)
        Me.chbRele2.Name = "chbRele2"
        Me.chbRele2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chbRele2.Size = New System.Drawing.Size(15, 14)
        Me.chbRele2.TabIndex = 190
        Me.chbRele2.UseVisualStyleBackColor = True
        Me.chbRele2.Visible = False
        '
        'chbRele3
        '
        Me.chbRele3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chbRele3.AutoSize = True
        Me.chbRele3.Enabled = False
        Me.chbRele3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chbRele3.Location = New System.Drawing.Point(78, 478)
        Me.chbRele3.Name = "chbRele3"
        Me.chbRele3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chbRele3.Size = New System.Drawing.Size(15, 14)
        Me.chbRele3.TabIndex = 189
        Me.chbRele3.UseVisualStyleBackColor = True
        Me.chbRele3.Visible = False
        '
        'chbRele1
        '
        Me.chbRele1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chbRele1.AutoSize = True
        Me.chbRele1.Enabled = False
        Me.chbRele1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chbRele1.Location = New System.Drawing.Point(9, 478)
        Me.chbRele1.Name = "chbRele1"
        Me.chbRele1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chbRele1.Size = New System.Drawing.Size(15, 14)
        Me.chbRele1.TabIndex = 188
        Me.chbRele1.UseVisualStyleBackColor = True
        Me.chbRele1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lbAltLogic)
        Me.GroupBox2.Controls.Add(Me.lbDoubleRele)
        Me.GroupBox2.Controls.Add(Me.lbCtrlRelDevTel)
        Me.GroupBox2.Controls.Add(Me.lbCtrlRelDev)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 400)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(368, 111)
        Me.GroupBox2.TabIndex = 199
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Для реле"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(355, 13)
        Me.Label2.TabIndex = 203
        Me.Label2.Text = "( *** Примечание: выбор доступен, если ШС не закреплены за реле )"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(314, 13)
        Me.Label1.TabIndex = 202
        Me.Label1.Text = "( ** Примечание: выбор доступен, если все ШС одного типа )"
        '
        'lbAltLogic
        '
        Me.lbAltLogic.AutoSize = True
        Me.lbAltLogic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbAltLogic.Location = New System.Drawing.Point(10, 49)
        Me.lbAltLogic.Name = "lbAltLogic"
        Me.lbAltLogic.Size = New System.Drawing.Size(324, 13)
        Me.lbAltLogic.TabIndex = 201
        Me.lbAltLogic.Text = "Работа реле ПЦН по тактике «Альтернативная логика»   ( *** )"
        '
        'lbDoubleRele
        '
        Me.lbDoubleRele.AutoSize = True
        Me.lbDoubleRele.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbDoubleRele.Location = New System.Drawing.Point(10, 15)
        Me.lbDoubleRele.Name = "lbDoubleRele"
        Me.lbDoubleRele.Size = New System.Drawing.Size(258, 13)
        Me.lbDoubleRele.TabIndex = 200
        Me.lbDoubleRele.Text = "Работа реле ПЦН по тактике «Дубль реле»   ( ** )"
        '
        'lbCtrlRelDevTel
        '
        Me.lbCtrlRelDevTel.AutoSize = True
        Me.lbCtrlRelDevTel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbCtrlRelDevTel.Location = New System.Drawing.Point(10, 99)
        Me.lbCtrlRelDevTel.Name = "lbCtrlRelDevTel"
        Me.lbCtrlRelDevTel.Size = New System.Drawing.Size(308, 13)
        Me.lbCtrlRelDevTel.TabIndex = 199
        Me.lbCtrlRelDevTel.Text = " по командам пользователя, по телефону  ( Реле 1, 2, 3, 4 )"
        Me.lbCtrlRelDevTel.Visible = False
        '
        'lbCtrlRelDev
        '
        Me.lbCtrlRelDev.AutoSize = True
        Me.lbCtrlRelDev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbCtrlRelDev.Location = New System.Drawing.Point(12, 85)
        Me.lbCtrlRelDev.Name = "lbCtrlRelDev"
        Me.lbCtrlRelDev.Size = New System.Drawing.Size(141, 13)
        Me.lbCtrlRelDev.TabIndex = 198
        Me.lbCtrlRelDev.Text = "Управление реле прибора"
        Me.lbCtrlRelDev.Visible = False
        '
        'ExtParamOnDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(533, 580)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnRele)
        Me.Controls.Add(Me.grpPointAccess)
        Me.Controls.Add(Me.grpBoxForAllZones)
        Me.Controls.Add(Me.grpBoxForFireZone)
        Me.Controls.Add(Me.grpBoxForGuardZone)
        Me.Controls.Add(Me.btnDefaultExtraDev)
        Me.Controls.Add(Me.btnOkTelDev)
        Me.Controls.Add(Me.btnCancelExtraDev)
        Me.Controls.Add(Me.btnChgTelDev)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExtParamOnDevice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Дополнительные параметры прибора"
        Me.grpBoxForGuardZone.ResumeLayout(False)
        Me.grpBoxForGuardZone.PerformLayout()
        Me.grpBoxForFireZone.ResumeLayout(False)
        Me.grpBoxForFireZone.PerformLayout()
        Me.grpBoxForAllZones.ResumeLayout(False)
        Me.grpBoxForAllZones.PerformLayout()
        Me.grpPointAccess.ResumeLayout(False)
        Me.grpPointAccess.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.panelCtrlEnabled.ResumeLayout(False)
        Me.panelCtrlEnabled.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnDefaultExtraDev As System.Windows.Forms.Button
    Friend WithEvents btnOkTelDev As System.Windows.Forms.Button
    Friend WithEvents btnCancelExtraDev As System.Windows.Forms.Button
    Friend WithEvents btnChgTelDev As System.Windows.Forms.Button
    Friend WithEvents grpBoxForGuardZone As System.Windows.Forms.GroupBox
    Friend WithEvents lbPauseAlarmZone As System.Windows.Forms.Label
    Friend WithEvents lbPauseSetGuard As System.Windows.Forms.Label
    Friend WithEvents grpBoxForFireZone As System.Windows.Forms.GroupBox
    Friend WithEvents lbPausChkFireZonVerifn As System.Windows.Forms.Label
    Friend WithEvents grpBoxForAllZones As System.Windows.Forms.GroupBox
    Friend WithEvents lbCtrlExtRPS As System.Windows.Forms.Label
    Friend WithEvents lbChkExtChainsOpovshl As System.Windows.Forms.Label
    Friend WithEvents lbTimeReactnZonOnSensor As System.Windows.Forms.Label
    Friend WithEvents grpPointAccess As System.Windows.Forms.GroupBox
    Friend WithEvents lbTimeFreeAccess As System.Windows.Forms.Label
    Friend WithEvents lbModePointAccess As System.Windows.Forms.Label
    Friend WithEvents ToolTipNum1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnRele As System.Windows.Forms.Button
    Friend WithEvents lbIsVerifFireZon As System.Windows.Forms.Label
    Friend WithEvents lbFreeAccessComm As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents panelCtrlEnabled As System.Windows.Forms.Panel
    Friend WithEvents doubleRele As System.Windows.Forms.CheckBox
    Friend WithEvents numbersRele As System.Windows.Forms.Label
    Friend WithEvents chbRele2 As System.Windows.Forms.CheckBox
    Friend WithEvents chbRele3 As System.Windows.Forms.CheckBox
    Friend WithEvents chbRele1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbDoubleRele As System.Windows.Forms.Label
    Friend WithEvents lbCtrlRelDevTel As System.Windows.Forms.Label
    Friend WithEvents lbCtrlRelDev As System.Windows.Forms.Label
    Friend WithEvents lbAltLogic As System.Windows.Forms.Label
    Friend WithEvents altLogicRele As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents modeChkFireZonVerifn As System.Windows.Forms.CheckBox
    Friend WithEvents timeFreeAccess As System.Windows.Forms.ListBox
    Friend WithEvents pauseSetGuard As System.Windows.Forms.ListBox
    Friend WithEvents modePointAccess As System.Windows.Forms.CheckBox
    Friend WithEvents timeReactnZonOnSensor As System.Windows.Forms.ListBox
    Friend WithEvents pausChkFireZonVerifn As System.Windows.Forms.ListBox
    Friend WithEvents pauseAlarmZone As System.Windows.Forms.ListBox
    Friend WithEvents ctrlExtRPS As System.Windows.Forms.CheckBox
    Friend WithEvents chkExtChainsOpovshl As System.Windows.Forms.CheckBox
    Friend WithEvents chbRele4 As System.Windows.Forms.CheckBox
End Class
