<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class extraParmTelCallDev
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(extraParmTelCallDev))
        Me.defaultExtraParmDev = New System.Windows.Forms.Button
        Me.okExtraParmDev = New System.Windows.Forms.Button
        Me.cancelExtraParmDev = New System.Windows.Forms.Button
        Me.chgExtraParmDev = New System.Windows.Forms.Button
        Me.panelCtrlEnabled = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbUSSD = New System.Windows.Forms.Label
        Me.uSSD = New System.Windows.Forms.TextBox
        Me.lbYesInputRing = New System.Windows.Forms.Label
        Me.lbRepeatRings = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lbRepeatPassword = New System.Windows.Forms.Label
        Me.lbPassword = New System.Windows.Forms.Label
        Me.valueRepeatPasswd = New System.Windows.Forms.MaskedTextBox
        Me.valuePassword = New System.Windows.Forms.MaskedTextBox
        Me.yesInputRing = New System.Windows.Forms.CheckBox
        Me.valueRepeatRings = New System.Windows.Forms.ListBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.messageWarning = New System.Windows.Forms.RichTextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grbCtrlEnabled2 = New System.Windows.Forms.GroupBox
        Me.grpTransmission2 = New System.Windows.Forms.GroupBox
        Me.lbTrans3 = New System.Windows.Forms.Label
        Me.lbTrans4 = New System.Windows.Forms.Label
        Me.lbTrans2 = New System.Windows.Forms.Label
        Me.valueTransMints = New System.Windows.Forms.NumericUpDown
        Me.lbTrans1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.telForPult2 = New System.Windows.Forms.TextBox
        Me.telForPult1 = New System.Windows.Forms.TextBox
        Me.isVetta50GSM = New System.Windows.Forms.CheckBox
        Me.panelCtrlEnabled.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grbCtrlEnabled2.SuspendLayout()
        Me.grpTransmission2.SuspendLayout()
        CType(Me.valueTransMints, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'defaultExtraParmDev
        '
        Me.defaultExtraParmDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.defaultExtraParmDev.Location = New System.Drawing.Point(332, 496)
        Me.defaultExtraParmDev.Name = "defaultExtraParmDev"
        Me.defaultExtraParmDev.Size = New System.Drawing.Size(72, 36)
        Me.defaultExtraParmDev.TabIndex = 114
        Me.defaultExtraParmDev.Text = "Исходные значения"
        Me.defaultExtraParmDev.UseVisualStyleBackColor = True
        '
        'okExtraParmDev
        '
        Me.okExtraParmDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.okExtraParmDev.Enabled = False
        Me.okExtraParmDev.Location = New System.Drawing.Point(224, 496)
        Me.okExtraParmDev.Name = "okExtraParmDev"
        Me.okExtraParmDev.Size = New System.Drawing.Size(72, 36)
        Me.okExtraParmDev.TabIndex = 113
        Me.okExtraParmDev.Text = "Применить"
        Me.okExtraParmDev.UseVisualStyleBackColor = True
        '
        'cancelExtraParmDev
        '
        Me.cancelExtraParmDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cancelExtraParmDev.Enabled = False
        Me.cancelExtraParmDev.Location = New System.Drawing.Point(107, 496)
        Me.cancelExtraParmDev.Name = "cancelExtraParmDev"
        Me.cancelExtraParmDev.Size = New System.Drawing.Size(74, 36)
        Me.cancelExtraParmDev.TabIndex = 112
        Me.cancelExtraParmDev.Text = "Отменить"
        Me.cancelExtraParmDev.UseVisualStyleBackColor = True
        '
        'chgExtraParmDev
        '
        Me.chgExtraParmDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chgExtraParmDev.Location = New System.Drawing.Point(12, 496)
        Me.chgExtraParmDev.Name = "chgExtraParmDev"
        Me.chgExtraParmDev.Size = New System.Drawing.Size(74, 36)
        Me.chgExtraParmDev.TabIndex = 111
        Me.chgExtraParmDev.Text = "Изменить (добавить)"
        Me.chgExtraParmDev.UseVisualStyleBackColor = True
        '
        'panelCtrlEnabled
        '
        Me.panelCtrlEnabled.Controls.Add(Me.GroupBox1)
        Me.panelCtrlEnabled.Controls.Add(Me.lbYesInputRing)
        Me.panelCtrlEnabled.Controls.Add(Me.lbRepeatRings)
        Me.panelCtrlEnabled.Controls.Add(Me.GroupBox2)
        Me.panelCtrlEnabled.Controls.Add(Me.yesInputRing)
        Me.panelCtrlEnabled.Controls.Add(Me.valueRepeatRings)
        Me.panelCtrlEnabled.Enabled = False
        Me.panelCtrlEnabled.Location = New System.Drawing.Point(1, 12)
        Me.panelCtrlEnabled.Name = "panelCtrlEnabled"
        Me.panelCtrlEnabled.Size = New System.Drawing.Size(422, 225)
        Me.panelCtrlEnabled.TabIndex = 132
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox1.Controls.Add(Me.lbUSSD)
        Me.GroupBox1.Controls.Add(Me.uSSD)
        Me.GroupBox1.Location = New System.Drawing.Point(21, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(382, 62)
        Me.GroupBox1.TabIndex = 142
        Me.GroupBox1.TabStop = False
        '
        'lbUSSD
        '
        Me.lbUSSD.AutoSize = True
        Me.lbUSSD.Location = New System.Drawing.Point(2, 27)
        Me.lbUSSD.Name = "lbUSSD"
        Me.lbUSSD.Size = New System.Drawing.Size(155, 13)
        Me.lbUSSD.TabIndex = 143
        Me.lbUSSD.Text = "Код запроса баланса (USSD)"
        '
        'uSSD
        '
        Me.uSSD.Location = New System.Drawing.Point(296, 24)
        Me.uSSD.MaxLength = 5000
        Me.uSSD.Name = "uSSD"
        Me.uSSD.Size = New System.Drawing.Size(65, 20)
        Me.uSSD.TabIndex = 142
        '
        'lbYesInputRing
        '
        Me.lbYesInputRing.AutoSize = True
        Me.lbYesInputRing.Location = New System.Drawing.Point(23, 10)
        Me.lbYesInputRing.Name = "lbYesInputRing"
        Me.lbYesInputRing.Size = New System.Drawing.Size(167, 13)
        Me.lbYesInputRing.TabIndex = 140
        Me.lbYesInputRing.Text = "Разрешение входящих звонков"
        '
        'lbRepeatRings
        '
        Me.lbRepeatRings.AutoSize = True
        Me.lbRepeatRings.Location = New System.Drawing.Point(23, 129)
        Me.lbRepeatRings.Name = "lbRepeatRings"
        Me.lbRepeatRings.Size = New System.Drawing.Size(89, 13)
        Me.lbRepeatRings.TabIndex = 138
        Me.lbRepeatRings.Text = "Повтор звонков"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox2.Controls.Add(Me.lbRepeatPassword)
        Me.GroupBox2.Controls.Add(Me.lbPassword)
        Me.GroupBox2.Controls.Add(Me.valueRepeatPasswd)
        Me.GroupBox2.Controls.Add(Me.valuePassword)
        Me.GroupBox2.Location = New System.Drawing.Point(21, 29)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(382, 77)
        Me.GroupBox2.TabIndex = 137
        Me.GroupBox2.TabStop = False
        '
        'lbRepeatPassword
        '
        Me.lbRepeatPassword.AutoSize = True
        Me.lbRepeatPassword.Location = New System.Drawing.Point(2, 53)
        Me.lbRepeatPassword.Name = "lbRepeatPassword"
        Me.lbRepeatPassword.Size = New System.Drawing.Size(83, 13)
        Me.lbRepeatPassword.TabIndex = 112
        Me.lbRepeatPassword.Text = "Повтор пароля"
        '
        'lbPassword
        '
        Me.lbPassword.AutoSize = True
        Me.lbPassword.Location = New System.Drawing.Point(2, 14)
        Me.lbPassword.Name = "lbPassword"
        Me.lbPassword.Size = New System.Drawing.Size(80, 13)
        Me.lbPassword.TabIndex = 110
        Me.lbPassword.Text = "Новый пароль"
        '
        'valueRepeatPasswd
        '
        Me.valueRepeatPasswd.Location = New System.Drawing.Point(296, 50)
        Me.valueRepeatPasswd.Mask = "00000"
        Me.valueRepeatPasswd.Name = "valueRepeatPasswd"
        Me.valueRepeatPasswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.valueRepeatPasswd.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.valueRepeatPasswd.Size = New System.Drawing.Size(65, 20)
        Me.valueRepeatPasswd.TabIndex = 138
        Me.valueRepeatPasswd.ValidatingType = GetType(Integer)
        '
        'valuePassword
        '
        Me.valuePassword.Location = New System.Drawing.Point(296, 11)
        Me.valuePassword.Mask = "00000"
        Me.valuePassword.Name = "valuePassword"
        Me.valuePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.valuePassword.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.valuePassword.Size = New System.Drawing.Size(65, 20)
        Me.valuePassword.TabIndex = 137
        Me.valuePassword.ValidatingType = GetType(Integer)
        '
        'yesInputRing
        '
        Me.yesInputRing.AutoSize = True
        Me.yesInputRing.BackColor = System.Drawing.SystemColors.Window
        Me.yesInputRing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.yesInputRing.Location = New System.Drawing.Point(339, 10)
        Me.yesInputRing.Name = "yesInputRing"
        Me.yesInputRing.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.yesInputRing.Size = New System.Drawing.Size(15, 14)
        Me.yesInputRing.TabIndex = 130
        Me.yesInputRing.UseVisualStyleBackColor = False
        '
        'valueRepeatRings
        '
        Me.valueRepeatRings.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.valueRepeatRings.FormattingEnabled = True
        Me.valueRepeatRings.ItemHeight = 31
        Me.valueRepeatRings.Items.AddRange(New Object() {"3", "2", "1"})
        Me.valueRepeatRings.Location = New System.Drawing.Point(317, 117)
        Me.valueRepeatRings.Name = "valueRepeatRings"
        Me.valueRepeatRings.Size = New System.Drawing.Size(61, 35)
        Me.valueRepeatRings.TabIndex = 128
        '
        'messageWarning
        '
        Me.messageWarning.BackColor = System.Drawing.SystemColors.Control
        Me.messageWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.messageWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.messageWarning.Location = New System.Drawing.Point(23, 357)
        Me.messageWarning.Name = "messageWarning"
        Me.messageWarning.ReadOnly = True
        Me.messageWarning.Size = New System.Drawing.Size(381, 50)
        Me.messageWarning.TabIndex = 220
        Me.messageWarning.Text = ""
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grbCtrlEnabled2)
        Me.Panel1.Location = New System.Drawing.Point(2, 252)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(422, 209)
        Me.Panel1.TabIndex = 221
        '
        'grbCtrlEnabled2
        '
        Me.grbCtrlEnabled2.BackColor = System.Drawing.SystemColors.Control
        Me.grbCtrlEnabled2.Controls.Add(Me.grpTransmission2)
        Me.grbCtrlEnabled2.Controls.Add(Me.Label4)
        Me.grbCtrlEnabled2.Controls.Add(Me.Label2)
        Me.grbCtrlEnabled2.Controls.Add(Me.telForPult2)
        Me.grbCtrlEnabled2.Controls.Add(Me.telForPult1)
        Me.grbCtrlEnabled2.Controls.Add(Me.isVetta50GSM)
        Me.grbCtrlEnabled2.Location = New System.Drawing.Point(20, 14)
        Me.grbCtrlEnabled2.Name = "grbCtrlEnabled2"
        Me.grbCtrlEnabled2.Size = New System.Drawing.Size(382, 191)
        Me.grbCtrlEnabled2.TabIndex = 217
        Me.grbCtrlEnabled2.TabStop = False
        '
        'grpTransmission2
        '
        Me.grpTransmission2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grpTransmission2.Controls.Add(Me.lbTrans3)
        Me.grpTransmission2.Controls.Add(Me.lbTrans4)
        Me.grpTransmission2.Controls.Add(Me.lbTrans2)
        Me.grpTransmission2.Controls.Add(Me.valueTransMints)
        Me.grpTransmission2.Controls.Add(Me.lbTrans1)
        Me.grpTransmission2.Location = New System.Drawing.Point(5, 120)
        Me.grpTransmission2.Name = "grpTransmission2"
        Me.grpTransmission2.Size = New System.Drawing.Size(371, 65)
        Me.grpTransmission2.TabIndex = 220
        Me.grpTransmission2.TabStop = False
        '
        'lbTrans3
        '
        Me.lbTrans3.AutoSize = True
        Me.lbTrans3.Location = New System.Drawing.Point(5, 46)
        Me.lbTrans3.Name = "lbTrans3"
        Me.lbTrans3.Size = New System.Drawing.Size(102, 13)
        Me.lbTrans3.TabIndex = 139
        Me.lbTrans3.Text = """прибор работает"""
        '
        'lbTrans4
        '
        Me.lbTrans4.AutoSize = True
        Me.lbTrans4.Location = New System.Drawing.Point(280, 46)
        Me.lbTrans4.Name = "lbTrans4"
        Me.lbTrans4.Size = New System.Drawing.Size(46, 13)
        Me.lbTrans4.TabIndex = 219
        Me.lbTrans4.Text = "Минуты"
        '
        'lbTrans2
        '
        Me.lbTrans2.AutoSize = True
        Me.lbTrans2.Location = New System.Drawing.Point(8, 31)
        Me.lbTrans2.Name = "lbTrans2"
        Me.lbTrans2.Size = New System.Drawing.Size(64, 13)
        Me.lbTrans2.TabIndex = 138
        Me.lbTrans2.Text = "сообщения"
        '
        'valueTransMints
        '
        Me.valueTransMints.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.valueTransMints.Enabled = False
        Me.valueTransMints.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.valueTransMints.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.valueTransMints.Location = New System.Drawing.Point(271, 13)
        Me.valueTransMints.Maximum = New Decimal(New Integer() {2550, 0, 0, 0})
        Me.valueTransMints.Name = "valueTransMints"
        Me.valueTransMints.ReadOnly = True
        Me.valueTransMints.Size = New System.Drawing.Size(75, 31)
        Me.valueTransMints.TabIndex = 220
        Me.valueTransMints.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbTrans1
        '
        Me.lbTrans1.AutoSize = True
        Me.lbTrans1.Location = New System.Drawing.Point(8, 16)
        Me.lbTrans1.Name = "lbTrans1"
        Me.lbTrans1.Size = New System.Drawing.Size(106, 13)
        Me.lbTrans1.TabIndex = 137
        Me.lbTrans1.Text = "Интервал передачи"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Location = New System.Drawing.Point(7, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 13)
        Me.Label4.TabIndex = 140
        Me.Label4.Text = "телефон №1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(7, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 141
        Me.Label2.Text = "телефон №2"
        '
        'telForPult2
        '
        Me.telForPult2.Enabled = False
        Me.telForPult2.Location = New System.Drawing.Point(243, 77)
        Me.telForPult2.Name = "telForPult2"
        Me.telForPult2.Size = New System.Drawing.Size(100, 20)
        Me.telForPult2.TabIndex = 219
        '
        'telForPult1
        '
        Me.telForPult1.Enabled = False
        Me.telForPult1.Location = New System.Drawing.Point(243, 46)
        Me.telForPult1.Name = "telForPult1"
        Me.telForPult1.Size = New System.Drawing.Size(100, 20)
        Me.telForPult1.TabIndex = 218
        '
        'isVetta50GSM
        '
        Me.isVetta50GSM.AutoSize = True
        Me.isVetta50GSM.Enabled = False
        Me.isVetta50GSM.Location = New System.Drawing.Point(163, 23)
        Me.isVetta50GSM.Name = "isVetta50GSM"
        Me.isVetta50GSM.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.isVetta50GSM.Size = New System.Drawing.Size(213, 17)
        Me.isVetta50GSM.TabIndex = 0
        Me.isVetta50GSM.Text = "Передавать на пульт ВЕТТА 50 GSM"
        Me.isVetta50GSM.UseVisualStyleBackColor = True
        '
        'extraParmTelCallDev
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(426, 547)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.messageWarning)
        Me.Controls.Add(Me.panelCtrlEnabled)
        Me.Controls.Add(Me.defaultExtraParmDev)
        Me.Controls.Add(Me.okExtraParmDev)
        Me.Controls.Add(Me.cancelExtraParmDev)
        Me.Controls.Add(Me.chgExtraParmDev)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "extraParmTelCallDev"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Дополнительные параметры дозвона"
        Me.panelCtrlEnabled.ResumeLayout(False)
        Me.panelCtrlEnabled.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.grbCtrlEnabled2.ResumeLayout(False)
        Me.grbCtrlEnabled2.PerformLayout()
        Me.grpTransmission2.ResumeLayout(False)
        Me.grpTransmission2.PerformLayout()
        CType(Me.valueTransMints, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents defaultExtraParmDev As System.Windows.Forms.Button
    Friend WithEvents okExtraParmDev As System.Windows.Forms.Button
    Friend WithEvents cancelExtraParmDev As System.Windows.Forms.Button
    Friend WithEvents chgExtraParmDev As System.Windows.Forms.Button
    Friend WithEvents panelCtrlEnabled As System.Windows.Forms.Panel
    Friend WithEvents yesInputRing As System.Windows.Forms.CheckBox
    Friend WithEvents valueRepeatRings As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents valueRepeatPasswd As System.Windows.Forms.MaskedTextBox
    Friend WithEvents valuePassword As System.Windows.Forms.MaskedTextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lbYesInputRing As System.Windows.Forms.Label
    Friend WithEvents lbRepeatPassword As System.Windows.Forms.Label
    Friend WithEvents lbPassword As System.Windows.Forms.Label
    Friend WithEvents lbRepeatRings As System.Windows.Forms.Label
    Friend WithEvents messageWarning As System.Windows.Forms.RichTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grbCtrlEnabled2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents telForPult2 As System.Windows.Forms.TextBox
    Friend WithEvents telForPult1 As System.Windows.Forms.TextBox
    Friend WithEvents isVetta50GSM As System.Windows.Forms.CheckBox
    Friend WithEvents grpTransmission2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbTrans3 As System.Windows.Forms.Label
    Friend WithEvents lbTrans4 As System.Windows.Forms.Label
    Friend WithEvents lbTrans2 As System.Windows.Forms.Label
    Friend WithEvents valueTransMints As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbTrans1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbUSSD As System.Windows.Forms.Label
    Friend WithEvents uSSD As System.Windows.Forms.TextBox
End Class
