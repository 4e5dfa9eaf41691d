<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class extParamAlarmZon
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(extParamAlarmZon))
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.lbRele = New System.Windows.Forms.Label()
        Me.lbSMS = New System.Windows.Forms.Label()
        Me.lbLicenseDelayInOut = New System.Windows.Forms.Label()
        Me.lbOpenDoor = New System.Windows.Forms.Label()
        Me.lbPauseOnExit = New System.Windows.Forms.Label()
        Me.lbAlarmButton = New System.Windows.Forms.Label()
        Me.lbLowAlarm = New System.Windows.Forms.Label()
        Me.lbControlTailOff = New System.Windows.Forms.Label()
        Me.lbAutoset = New System.Windows.Forms.Label()
        Me.lbChb24hour = New System.Windows.Forms.Label()
        Me.panelCtrlEnabled = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.licenseDelayInOut = New System.Windows.Forms.CheckBox()
        Me.openDoor = New System.Windows.Forms.RadioButton()
        Me.pauseOnExit = New System.Windows.Forms.RadioButton()
        Me.alarmButton = New System.Windows.Forms.CheckBox()
        Me.lowAlarm = New System.Windows.Forms.CheckBox()
        Me.controlTailOff = New System.Windows.Forms.CheckBox()
        Me.autoset = New System.Windows.Forms.CheckBox()
        Me.panelForEnabledT24h = New System.Windows.Forms.Panel()
        Me.chb24hour = New System.Windows.Forms.CheckBox()
        Me.valueSMS = New System.Windows.Forms.TextBox()
        Me.numbersRele = New System.Windows.Forms.Label()
        Me.chbRele1 = New System.Windows.Forms.CheckBox()
        Me.chbRele2 = New System.Windows.Forms.CheckBox()
        Me.chbRele3 = New System.Windows.Forms.CheckBox()
        Me.chbRele4 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.panelCtrlEnabled.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.panelForEnabledT24h.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnDefault
        '
        Me.btnDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDefault.Location = New System.Drawing.Point(365, 320)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(97, 36)
        Me.btnDefault.TabIndex = 129
        Me.btnDefault.Text = "Исходные значения"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Enabled = False
        Me.btnOk.Location = New System.Drawing.Point(173, 320)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 36)
        Me.btnOk.TabIndex = 128
        Me.btnOk.Text = "Применить"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Enabled = False
        Me.btnCancel.Location = New System.Drawing.Point(93, 320)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(74, 36)
        Me.btnCancel.TabIndex = 127
        Me.btnCancel.Text = "Отменить"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnChange
        '
        Me.btnChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnChange.Location = New System.Drawing.Point(14, 320)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(74, 36)
        Me.btnChange.TabIndex = 126
        Me.btnChange.Text = "Изменить (добавить)"
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'lbRele
        '
        Me.lbRele.AutoSize = True
        Me.lbRele.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbRele.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbRele.Location = New System.Drawing.Point(26, 282)
        Me.lbRele.Name = "lbRele"
        Me.lbRele.Size = New System.Drawing.Size(195, 13)
        Me.lbRele.TabIndex = 195
        Me.lbRele.Text = "Назначение на реле ( Реле 1, 2, 3, 4 )"
        '
        'lbSMS
        '
        Me.lbSMS.AutoSize = True
        Me.lbSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbSMS.Location = New System.Drawing.Point(26, 240)
        Me.lbSMS.Name = "lbSMS"
        Me.lbSMS.Size = New System.Drawing.Size(36, 13)
        Me.lbSMS.TabIndex = 194
        Me.lbSMS.Text = "SMS :"
        '
        'lbLicenseDelayInOut
        '
        Me.lbLicenseDelayInOut.AutoSize = True
        Me.lbLicenseDelayInOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbLicenseDelayInOut.Location = New System.Drawing.Point(13, 18)
        Me.lbLicenseDelayInOut.Name = "lbLicenseDelayInOut"
        Me.lbLicenseDelayInOut.Size = New System.Drawing.Size(205, 13)
        Me.lbLicenseDelayInOut.TabIndex = 204
        Me.lbLicenseDelayInOut.Text = "Тактика ""Задержка на вход/выход"""
        '
        'lbOpenDoor
        '
        Me.lbOpenDoor.AutoSize = True
        Me.lbOpenDoor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbOpenDoor.Location = New System.Drawing.Point(13, 40)
        Me.lbOpenDoor.Name = "lbOpenDoor"
        Me.lbOpenDoor.Size = New System.Drawing.Size(195, 13)
        Me.lbOpenDoor.TabIndex = 205
        Me.lbOpenDoor.Text = "Задержка ""0"" (зона открытия двери)"
        '
        'lbPauseOnExit
        '
        Me.lbPauseOnExit.AutoSize = True
        Me.lbPauseOnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbPauseOnExit.Location = New System.Drawing.Point(13, 62)
        Me.lbPauseOnExit.Name = "lbPauseOnExit"
        Me.lbPauseOnExit.Size = New System.Drawing.Size(95, 13)
        Me.lbPauseOnExit.TabIndex = 206
        Me.lbPauseOnExit.Text = "Пауза при выходе"
        '
        'lbAlarmButton
        '
        Me.lbAlarmButton.AutoSize = True
        Me.lbAlarmButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbAlarmButton.Location = New System.Drawing.Point(13, 84)
        Me.lbAlarmButton.Name = "lbAlarmButton"
        Me.lbAlarmButton.Size = New System.Drawing.Size(165, 13)
        Me.lbAlarmButton.TabIndex = 207
        Me.lbAlarmButton.Text = "Тактика ""Тревожная кнопка"""
        '
        'lbLowAlarm
        '
        Me.lbLowAlarm.AutoSize = True
        Me.lbLowAlarm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbLowAlarm.Location = New System.Drawing.Point(13, 106)
        Me.lbLowAlarm.Name = "lbLowAlarm"
        Me.lbLowAlarm.Size = New System.Drawing.Size(160, 13)
        Me.lbLowAlarm.TabIndex = 208
        Me.lbLowAlarm.Text = "Тактика ""Скрытая тревога"""
        '
        'lbControlTailOff
        '
        Me.lbControlTailOff.AutoSize = True
        Me.lbControlTailOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbControlTailOff.Location = New System.Drawing.Point(13, 128)
        Me.lbControlTailOff.Name = "lbControlTailOff"
        Me.lbControlTailOff.Size = New System.Drawing.Size(165, 13)
        Me.lbControlTailOff.TabIndex = 209
        Me.lbControlTailOff.Text = "Блокировка при обрыве шлейфа"
        '
        'lbAutoset
        '
        Me.lbAutoset.AutoSize = True
        Me.lbAutoset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbAutoset.Location = New System.Drawing.Point(13, 150)
        Me.lbAutoset.Name = "lbAutoset"
        Me.lbAutoset.Size = New System.Drawing.Size(130, 13)
        Me.lbAutoset.TabIndex = 210
        Me.lbAutoset.Text = "Тактика ""Автовзятие"""
        '
        'lbChb24hour
        '
        Me.lbChb24hour.AutoSize = True
        Me.lbChb24hour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbChb24hour.Location = New System.Drawing.Point(13, 172)
        Me.lbChb24hour.Name = "lbChb24hour"
        Me.lbChb24hour.Size = New System.Drawing.Size(144, 13)
        Me.lbChb24hour.TabIndex = 211
        Me.lbChb24hour.Text = "Тактика ""Круглосуточный"""
        '
        'panelCtrlEnabled
        '
        Me.panelCtrlEnabled.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.panelCtrlEnabled.Controls.Add(Me.Label1)
        Me.panelCtrlEnabled.Controls.Add(Me.GroupBox2)
        Me.panelCtrlEnabled.Controls.Add(Me.valueSMS)
        Me.panelCtrlEnabled.Enabled = False
        Me.panelCtrlEnabled.Location = New System.Drawing.Point(349, 9)
        Me.panelCtrlEnabled.Name = "panelCtrlEnabled"
        Me.panelCtrlEnabled.Size = New System.Drawing.Size(124, 254)
        Me.panelCtrlEnabled.TabIndex = 216
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 203)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 204
        Me.Label1.Text = "________________"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox2.Controls.Add(Me.licenseDelayInOut)
        Me.GroupBox2.Controls.Add(Me.openDoor)
        Me.GroupBox2.Controls.Add(Me.pauseOnExit)
        Me.GroupBox2.Controls.Add(Me.alarmButton)
        Me.GroupBox2.Controls.Add(Me.lowAlarm)
        Me.GroupBox2.Controls.Add(Me.controlTailOff)
        Me.GroupBox2.Controls.Add(Me.autoset)
        Me.GroupBox2.Controls.Add(Me.panelForEnabledT24h)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(99, 196)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'licenseDelayInOut
        '
        Me.licenseDelayInOut.AutoSize = True
        Me.licenseDelayInOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.licenseDelayInOut.Location = New System.Drawing.Point(43, 17)
        Me.licenseDelayInOut.Name = "licenseDelayInOut"
        Me.licenseDelayInOut.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.licenseDelayInOut.Size = New System.Drawing.Size(15, 14)
        Me.licenseDelayInOut.TabIndex = 192
        Me.licenseDelayInOut.UseVisualStyleBackColor = True
        '
        'openDoor
        '
        Me.openDoor.AutoSize = True
        Me.openDoor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.openDoor.Location = New System.Drawing.Point(43, 39)
        Me.openDoor.Name = "openDoor"
        Me.openDoor.Size = New System.Drawing.Size(14, 13)
        Me.openDoor.TabIndex = 193
        Me.openDoor.UseVisualStyleBackColor = True
        '
        'pauseOnExit
        '
        Me.pauseOnExit.AutoSize = True
        Me.pauseOnExit.Checked = True
        Me.pauseOnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.pauseOnExit.Location = New System.Drawing.Point(43, 61)
        Me.pauseOnExit.Name = "pauseOnExit"
        Me.pauseOnExit.Size = New System.Drawing.Size(14, 13)
        Me.pauseOnExit.TabIndex = 194
        Me.pauseOnExit.TabStop = True
        Me.pauseOnExit.UseVisualStyleBackColor = True
        '
        'alarmButton
        '
        Me.alarmButton.AutoSize = True
        Me.alarmButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.alarmButton.Location = New System.Drawing.Point(43, 83)
        Me.alarmButton.Name = "alarmButton"
        Me.alarmButton.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.alarmButton.Size = New System.Drawing.Size(15, 14)
        Me.alarmButton.TabIndex = 195
        Me.alarmButton.UseVisualStyleBackColor = True
        '
        'lowAlarm
        '
        Me.lowAlarm.AutoSize = True
        Me.lowAlarm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lowAlarm.Location = New System.Drawing.Point(43, 105)
        Me.lowAlarm.Name = "lowAlarm"
        Me.lowAlarm.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lowAlarm.Size = New System.Drawing.Size(15, 14)
        Me.lowAlarm.TabIndex = 196
        Me.lowAlarm.UseVisualStyleBackColor = True
        '
        'controlTailOff
        '
        Me.controlTailOff.AutoSize = True
        Me.controlTailOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.controlTailOff.Location = New System.Drawing.Point(43, 127)
        Me.controlTailOff.Name = "controlTailOff"
        Me.controlTailOff.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.controlTailOff.Size = New System.Drawing.Size(15, 14)
        Me.controlTailOff.TabIndex = 197
        Me.controlTailOff.UseVisualStyleBackColor = True
        '
        'autoset
        '
        Me.autoset.AutoSize = True
        Me.autoset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.autoset.Location = New System.Drawing.Point(43, 149)
        Me.autoset.Name = "autoset"
        Me.autoset.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.autoset.Size = New System.Drawing.Size(15, 14)
        Me.autoset.TabIndex = 198
        Me.autoset.UseVisualStyleBackColor = True
        '
        'panelForEnabledT24h
        '
        Me.panelForEnabledT24h.Controls.Add(Me.chb24hour)
        Me.panelForEnabledT24h.Location = New System.Drawing.Point(36, 166)
        Me.panelForEnabledT24h.Name = "panelForEnabledT24h"
        Me.panelForEnabledT24h.Size = New System.Drawing.Size(28, 22)
        Me.panelForEnabledT24h.TabIndex = 199
        '
        'chb24hour
        '
        Me.chb24hour.AutoSize = True
        Me.chb24hour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chb24hour.Location = New System.Drawing.Point(7, 5)
        Me.chb24hour.Name = "chb24hour"
        Me.chb24hour.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chb24hour.Size = New System.Drawing.Size(15, 14)
        Me.chb24hour.TabIndex = 0
        Me.chb24hour.UseVisualStyleBackColor = True
        '
        'valueSMS
        '
        Me.valueSMS.BackColor = System.Drawing.SystemColors.Menu
        Me.valueSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.valueSMS.Location = New System.Drawing.Point(15, 228)
        Me.valueSMS.MaxLength = 15
        Me.valueSMS.Name = "valueSMS"
        Me.valueSMS.Size = New System.Drawing.Size(97, 20)
        Me.valueSMS.TabIndex = 196
        '
        'numbersRele
        '
        Me.numbersRele.AutoSize = True
        Me.numbersRele.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numbersRele.Location = New System.Drawing.Point(367, 272)
        Me.numbersRele.Name = "numbersRele"
        Me.numbersRele.Size = New System.Drawing.Size(94, 13)
        Me.numbersRele.TabIndex = 202
        Me.numbersRele.Text = "1       2       3       4"
        '
        'chbRele1
        '
        Me.chbRele1.AutoSize = True
        Me.chbRele1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.chbRele1.Enabled = False
        Me.chbRele1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chbRele1.Location = New System.Drawing.Point(367, 288)
        Me.chbRele1.Name = "chbRele1"
        Me.chbRele1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chbRele1.Size = New System.Drawing.Size(15, 14)
        Me.chbRele1.TabIndex = 199
        Me.chbRele1.UseVisualStyleBackColor = False
        '
        'chbRele2
        '
        Me.chbRele2.AutoSize = True
        Me.chbRele2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.chbRele2.Enabled = False
        Me.chbRele2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chbRele2.Location = New System.Drawing.Point(393, 288)
        Me.chbRele2.Name = "chbRele2"
        Me.chbRele2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chbRele2.Size = New System.Drawing.Size(15, 14)
        Me.chbRele2.TabIndex = 201
        Me.chbRele2.UseVisualStyleBackColor = False
        '
        'chbRele3
        '
        Me.chbRele3.AutoSize = True
        Me.chbRele3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.chbRele3.Enabled = False
        Me.chbRele3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chbRele3.Location = New System.Drawing.Point(420, 288)
        Me.chbRele3.Name = "chbRele3"
        Me.chbRele3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chbRele3.Size = New System.Drawing.Size(15, 14)
        Me.chbRele3.TabIndex = 200
        Me.chbRele3.UseVisualStyleBackColor = False
        '
        'chbRele4
        '
        Me.chbRele4.AutoSize = True
        Me.chbRele4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.chbRele4.Enabled = False
        Me.chbRele4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chbRele4.Location = New System.Drawing.Point(446, 288)
        Me.chbRele4.Name = "chbRele4"
        Me.chbRele4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chbRele4.Size = New System.Drawing.Size(15, 14)
        Me.chbRele4.TabIndex = 211
        Me.chbRele4.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 210)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(295, 13)
        Me.Label2.TabIndex = 209
        Me.Label2.Text = "________________________________________________"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox1.Controls.Add(Me.lbLicenseDelayInOut)
        Me.GroupBox1.Controls.Add(Me.lbOpenDoor)
        Me.GroupBox1.Controls.Add(Me.lbPauseOnExit)
        Me.GroupBox1.Controls.Add(Me.lbAlarmButton)
        Me.GroupBox1.Controls.Add(Me.lbLowAlarm)
        Me.GroupBox1.Controls.Add(Me.lbControlTailOff)
        Me.GroupBox1.Controls.Add(Me.lbAutoset)
        Me.GroupBox1.Controls.Add(Me.lbChb24hour)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(295, 196)
        Me.GroupBox1.TabIndex = 210
        Me.GroupBox1.TabStop = False
        '
        'extParamAlarmZon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 368)
        Me.Controls.Add(Me.chbRele4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbSMS)
        Me.Controls.Add(Me.panelCtrlEnabled)
        Me.Controls.Add(Me.numbersRele)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.chbRele1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.chbRele2)
        Me.Controls.Add(Me.lbRele)
        Me.Controls.Add(Me.chbRele3)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnChange)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "extParamAlarmZon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Дополнительные параметры охранной зоны:"
        Me.panelCtrlEnabled.ResumeLayout(False)
        Me.panelCtrlEnabled.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.panelForEnabledT24h.ResumeLayout(False)
        Me.panelForEnabledT24h.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents lbRele As System.Windows.Forms.Label
    Friend WithEvents lbSMS As System.Windows.Forms.Label
    Friend WithEvents lbLicenseDelayInOut As System.Windows.Forms.Label
    Friend WithEvents lbOpenDoor As System.Windows.Forms.Label
    Friend WithEvents lbPauseOnExit As System.Windows.Forms.Label
    Friend WithEvents lbAlarmButton As System.Windows.Forms.Label
    Friend WithEvents lbLowAlarm As System.Windows.Forms.Label
    Friend WithEvents lbControlTailOff As System.Windows.Forms.Label
    Friend WithEvents lbAutoset As System.Windows.Forms.Label
    Friend WithEvents lbChb24hour As System.Windows.Forms.Label
    Friend WithEvents panelCtrlEnabled As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents licenseDelayInOut As System.Windows.Forms.CheckBox
    Friend WithEvents openDoor As System.Windows.Forms.RadioButton
    Friend WithEvents pauseOnExit As System.Windows.Forms.RadioButton
    Friend WithEvents alarmButton As System.Windows.Forms.CheckBox
    Friend WithEvents lowAlarm As System.Windows.Forms.CheckBox
    Friend WithEvents controlTailOff As System.Windows.Forms.CheckBox
    Friend WithEvents autoset As System.Windows.Forms.CheckBox
    Friend WithEvents panelForEnabledT24h As System.Windows.Forms.Panel
    Friend WithEvents chb24hour As System.Windows.Forms.CheckBox
    Friend WithEvents valueSMS As System.Windows.Forms.TextBox
    Friend WithEvents numbersRele As System.Windows.Forms.Label
    Friend WithEvents chbRele1 As System.Windows.Forms.CheckBox
    Friend WithEvents chbRele2 As System.Windows.Forms.CheckBox
    Friend WithEvents chbRele3 As System.Windows.Forms.CheckBox
    Friend WithEvents chbRele4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
