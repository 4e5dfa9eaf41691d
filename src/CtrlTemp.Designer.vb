<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlTemp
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
        Me.components = New System.ComponentModel.Container()
        Dim ComponentResourceManager1 As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtrlTemp))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbZonaTemprCtrl = New System.Windows.Forms.GroupBox()
        Me.gbThermosensor2 = New System.Windows.Forms.GroupBox()
        Me.isThermosensor2 = New System.Windows.Forms.CheckBox()
        Me.plForZoneTCtrl2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.limMaxTemp2 = New System.Windows.Forms.TextBox()
        Me.limMinTemp2 = New System.Windows.Forms.TextBox()
        Me.tbZone2TmprCtrlMax = New System.Windows.Forms.TrackBar()
        Me.tbZone2TmprCtrlMin = New System.Windows.Forms.TrackBar()
        Me.gbThermosensor3 = New System.Windows.Forms.GroupBox()
        Me.isThermosensor3 = New System.Windows.Forms.CheckBox()
        Me.plForZoneTCtrl3 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.limMaxTemp3 = New System.Windows.Forms.TextBox()
        Me.limMinTemp3 = New System.Windows.Forms.TextBox()
        Me.tbZone3TmprCtrlMax = New System.Windows.Forms.TrackBar()
        Me.tbZone3TmprCtrlMin = New System.Windows.Forms.TrackBar()
        Me.gbThermosensor1 = New System.Windows.Forms.GroupBox()
        Me.isThermosensor1 = New System.Windows.Forms.CheckBox()
        Me.plForZoneTCtrl1 = New System.Windows.Forms.Panel()
        Me.lbMax = New System.Windows.Forms.Label()
        Me.limMaxTemp1 = New System.Windows.Forms.TextBox()
        Me.limMinTemp1 = New System.Windows.Forms.TextBox()
        Me.lbMin = New System.Windows.Forms.Label()
        Me.tbZone1TmprCtrlMax = New System.Windows.Forms.TrackBar()
        Me.tbZone1TmprCtrlMin = New System.Windows.Forms.TrackBar()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.gbrZoneThermostabilization = New System.Windows.Forms.GroupBox()
        Me.isThermostabilisation = New System.Windows.Forms.CheckBox()
        Me.gbPeggingZoneTemprCtrl = New System.Windows.Forms.Panel()
        Me.plChoiceHeatingCooling1 = New System.Windows.Forms.Panel()
        Me.thermostabilizationValue1 = New System.Windows.Forms.TextBox()
        Me.temprUp1 = New System.Windows.Forms.Button()
        Me.temprDown1 = New System.Windows.Forms.Button()
        Me.tbZoneThermostabilization = New System.Windows.Forms.TrackBar()
        Me.rbPeggingZone2 = New System.Windows.Forms.RadioButton()
        Me.rbPeggingZone3 = New System.Windows.Forms.RadioButton()
        Me.rbPeggingZone1 = New System.Windows.Forms.RadioButton()
        Me.gbZonaTemprCtrl.SuspendLayout()
        Me.gbThermosensor2.SuspendLayout()
        Me.plForZoneTCtrl2.SuspendLayout()
        CType(Me.tbZone2TmprCtrlMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbZone2TmprCtrlMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbThermosensor3.SuspendLayout()
        Me.plForZoneTCtrl3.SuspendLayout()
        CType(Me.tbZone3TmprCtrlMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbZone3TmprCtrlMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbThermosensor1.SuspendLayout()
        Me.plForZoneTCtrl1.SuspendLayout()
        CType(Me.tbZone1TmprCtrlMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbZone1TmprCtrlMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbrZoneThermostabilization.SuspendLayout()
        Me.gbPeggingZoneTemprCtrl.SuspendLayout()
        Me.plChoiceHeatingCooling1.SuspendLayout()
        CType(Me.tbZoneThermostabilization, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ShowAlways = True
        Me.ToolTip1.UseFading = False
        '
        'gbZonaTemprCtrl
        '
        Me.gbZonaTemprCtrl.Controls.Add(Me.gbThermosensor2)
        Me.gbZonaTemprCtrl.Controls.Add(Me.gbThermosensor3)
        Me.gbZonaTemprCtrl.Controls.Add(Me.gbThermosensor1)
        Me.gbZonaTemprCtrl.Enabled = False
        Me.gbZonaTemprCtrl.Location = New System.Drawing.Point(12, 12)
        Me.gbZonaTemprCtrl.Name = "gbZonaTemprCtrl"
        Me.gbZonaTemprCtrl.Size = New System.Drawing.Size(449, 584)
        Me.gbZonaTemprCtrl.TabIndex = 206
        Me.gbZonaTemprCtrl.TabStop = False
        Me.gbZonaTemprCtrl.Text = "Зоны температурного контроля"
        '
        'gbThermosensor2
        '
        Me.gbThermosensor2.Controls.Add(Me.isThermosensor2)
        Me.gbThermosensor2.Controls.Add(Me.plForZoneTCtrl2)
        Me.gbThermosensor2.Location = New System.Drawing.Point(167, 48)
        Me.gbThermosensor2.Name = "gbThermosensor2"
        Me.gbThermosensor2.Size = New System.Drawing.Size(118, 530)
        Me.gbThermosensor2.TabIndex = 260
        Me.gbThermosensor2.TabStop = False
        '
        'isThermosensor2
        '
        Me.isThermosensor2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.isThermosensor2.AutoSize = True
        Me.isThermosensor2.Checked = True
        Me.isThermosensor2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.isThermosensor2.Location = New System.Drawing.Point(32, 15)
        Me.isThermosensor2.Name = "isThermosensor2"
        Me.isThermosensor2.Size = New System.Drawing.Size(60, 17)
        Me.isThermosensor2.TabIndex = 252
        Me.isThermosensor2.Text = "Зона 2"
        Me.isThermosensor2.UseVisualStyleBackColor = True
        '
        'plForZoneTCtrl2
        '
        Me.plForZoneTCtrl2.Controls.Add(Me.Label1)
        Me.plForZoneTCtrl2.Controls.Add(Me.Label2)
        Me.plForZoneTCtrl2.Controls.Add(Me.limMaxTemp2)
        Me.plForZoneTCtrl2.Controls.Add(Me.limMinTemp2)
        Me.plForZoneTCtrl2.Controls.Add(Me.tbZone2TmprCtrlMax)
        Me.plForZoneTCtrl2.Controls.Add(Me.tbZone2TmprCtrlMin)
        Me.plForZoneTCtrl2.Location = New System.Drawing.Point(6, 36)
        Me.plForZoneTCtrl2.Name = "plForZoneTCtrl2"
        Me.plForZoneTCtrl2.Size = New System.Drawing.Size(103, 488)
        Me.plForZoneTCtrl2.TabIndex = 257
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(73, 471)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 267
        Me.Label1.Text = "max"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 471)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 266
        Me.Label2.Text = "min"
        '
        'limMaxTemp2
        '
        Me.limMaxTemp2.Location = New System.Drawing.Point(54, 7)
        Me.limMaxTemp2.MaxLength = 3
        Me.limMaxTemp2.Name = "limMaxTemp2"
        Me.limMaxTemp2.ReadOnly = True
        Me.limMaxTemp2.Size = New System.Drawing.Size(45, 20)
        Me.limMaxTemp2.TabIndex = 265
        Me.limMaxTemp2.Text = "0"
        Me.limMaxTemp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'limMinTemp2
        '
        Me.limMinTemp2.Location = New System.Drawing.Point(3, 7)
        Me.limMinTemp2.MaxLength = 3
        Me.limMinTemp2.Name = "limMinTemp2"
        Me.limMinTemp2.ReadOnly = True
        Me.limMinTemp2.Size = New System.Drawing.Size(45, 20)
        Me.limMinTemp2.TabIndex = 264
        Me.limMinTemp2.Text = "0"
        Me.limMinTemp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbZone2TmprCtrlMax
        '
        Me.tbZone2TmprCtrlMax.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tbZone2TmprCtrlMax.BackColor = System.Drawing.Color.Salmon
        Me.tbZone2TmprCtrlMax.Location = New System.Drawing.Point(54, 29)
        Me.tbZone2TmprCtrlMax.Maximum = 99
        Me.tbZone2TmprCtrlMax.Minimum = -55
        Me.tbZone2TmprCtrlMax.Name = "tbZone2TmprCtrlMax"
        Me.tbZone2TmprCtrlMax.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbZone2TmprCtrlMax.Size = New System.Drawing.Size(45, 442)
        Me.tbZone2TmprCtrlMax.TabIndex = 255
        Me.tbZone2TmprCtrlMax.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'tbZone2TmprCtrlMin
        '
        Me.tbZone2TmprCtrlMin.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tbZone2TmprCtrlMin.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tbZone2TmprCtrlMin.Location = New System.Drawing.Point(3, 29)
        Me.tbZone2TmprCtrlMin.Maximum = 99
        Me.tbZone2TmprCtrlMin.Minimum = -55
        Me.tbZone2TmprCtrlMin.Name = "tbZone2TmprCtrlMin"
        Me.tbZone2TmprCtrlMin.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbZone2TmprCtrlMin.Size = New System.Drawing.Size(45, 442)
        Me.tbZone2TmprCtrlMin.TabIndex = 254
        Me.tbZone2TmprCtrlMin.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'gbThermosensor3
        '
        Me.gbThermosensor3.Controls.Add(Me.isThermosensor3)
        Me.gbThermosensor3.Controls.Add(Me.plForZoneTCtrl3)
        Me.gbThermosensor3.Location = New System.Drawing.Point(310, 45)
        Me.gbThermosensor3.Name = "gbThermosensor3"
        Me.gbThermosensor3.Size = New System.Drawing.Size(118, 533)
        Me.gbThermosensor3.TabIndex = 260
        Me.gbThermosensor3.TabStop = False
        '
        'isThermosensor3
        '
        Me.isThermosensor3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.isThermosensor3.AutoSize = True
        Me.isThermosensor3.Checked = True
        Me.isThermosensor3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.isThermosensor3.Location = New System.Drawing.Point(35, 18)
        Me.isThermosensor3.Name = "isThermosensor3"
        Me.isThermosensor3.Size = New System.Drawing.Size(60, 17)
        Me.isThermosensor3.TabIndex = 258
        Me.isThermosensor3.Text = "Зона 3"
        Me.isThermosensor3.UseVisualStyleBackColor = True
        '
        'plForZoneTCtrl3
        '
        Me.plForZoneTCtrl3.Controls.Add(Me.Label3)
        Me.plForZoneTCtrl3.Controls.Add(Me.Label4)
        Me.plForZoneTCtrl3.Controls.Add(Me.limMaxTemp3)
        Me.plForZoneTCtrl3.Controls.Add(Me.limMinTemp3)
        Me.plForZoneTCtrl3.Controls.Add(Me.tbZone3TmprCtrlMax)
        Me.plForZoneTCtrl3.Controls.Add(Me.tbZone3TmprCtrlMin)
        Me.plForZoneTCtrl3.Location = New System.Drawing.Point(9, 39)
        Me.plForZoneTCtrl3.Name = "plForZoneTCtrl3"
        Me.plForZoneTCtrl3.Size = New System.Drawing.Size(103, 488)
        Me.plForZoneTCtrl3.TabIndex = 211
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(60, 471)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 269
        Me.Label3.Text = "max"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 471)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 13)
        Me.Label4.TabIndex = 268
        Me.Label4.Text = "min"
        '
        'limMaxTemp3
        '
        Me.limMaxTemp3.Location = New System.Drawing.Point(55, 7)
        Me.limMaxTemp3.MaxLength = 3
        Me.limMaxTemp3.Name = "limMaxTemp3"
        Me.limMaxTemp3.ReadOnly = True
        Me.limMaxTemp3.Size = New System.Drawing.Size(45, 20)
        Me.limMaxTemp3.TabIndex = 265
        Me.limMaxTemp3.Text = "0"
        Me.limMaxTemp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'limMinTemp3
        '
        Me.limMinTemp3.Location = New System.Drawing.Point(4, 7)
        Me.limMinTemp3.MaxLength = 3
        Me.limMinTemp3.Name = "limMinTemp3"
        Me.limMinTemp3.ReadOnly = True
        Me.limMinTemp3.Size = New System.Drawing.Size(45, 20)
        Me.limMinTemp3.TabIndex = 264
        Me.limMinTemp3.Text = "0"
        Me.limMinTemp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbZone3TmprCtrlMax
        '
        Me.tbZone3TmprCtrlMax.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tbZone3TmprCtrlMax.BackColor = System.Drawing.Color.Salmon
        Me.tbZone3TmprCtrlMax.Location = New System.Drawing.Point(55, 28)
        Me.tbZone3TmprCtrlMax.Maximum = 99
        Me.tbZone3TmprCtrlMax.Minimum = -55
        Me.tbZone3TmprCtrlMax.Name = "tbZone3TmprCtrlMax"
        Me.tbZone3TmprCtrlMax.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbZone3TmprCtrlMax.Size = New System.Drawing.Size(45, 443)
        Me.tbZone3TmprCtrlMax.TabIndex = 260
        Me.tbZone3TmprCtrlMax.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'tbZone3TmprCtrlMin
        '
        Me.tbZone3TmprCtrlMin.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tbZone3TmprCtrlMin.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tbZone3TmprCtrlMin.Location = New System.Drawing.Point(4, 28)
        Me.tbZone3TmprCtrlMin.Maximum = 99
        Me.tbZone3TmprCtrlMin.Minimum = -55
        Me.tbZone3TmprCtrlMin.Name = "tbZone3TmprCtrlMin"
        Me.tbZone3TmprCtrlMin.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbZone3TmprCtrlMin.Size = New System.Drawing.Size(45, 443)
        Me.tbZone3TmprCtrlMin.TabIndex = 259
        Me.tbZone3TmprCtrlMin.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'gbThermosensor1
        '
        Me.gbThermosensor1.BackColor = System.Drawing.Color.PaleTurquoise
        Me.gbThermosensor1.Controls.Add(Me.isThermosensor1)
        Me.gbThermosensor1.Controls.Add(Me.plForZoneTCtrl1)
        Me.gbThermosensor1.Location = New System.Drawing.Point(21, 48)
        Me.gbThermosensor1.Name = "gbThermosensor1"
        Me.gbThermosensor1.Size = New System.Drawing.Size(118, 530)
        Me.gbThermosensor1.TabIndex = 259
        Me.gbThermosensor1.TabStop = False
        '
        'isThermosensor1
        '
        Me.isThermosensor1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.isThermosensor1.AutoSize = True
        Me.isThermosensor1.Checked = True
        Me.isThermosensor1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.isThermosensor1.Location = New System.Drawing.Point(27, 16)
        Me.isThermosensor1.Name = "isThermosensor1"
        Me.isThermosensor1.Size = New System.Drawing.Size(60, 17)
        Me.isThermosensor1.TabIndex = 250
        Me.isThermosensor1.Text = "Зона 1"
        Me.isThermosensor1.UseVisualStyleBackColor = True
        '
        'plForZoneTCtrl1
        '
        Me.plForZoneTCtrl1.Controls.Add(Me.lbMax)
        Me.plForZoneTCtrl1.Controls.Add(Me.limMaxTemp1)
        Me.plForZoneTCtrl1.Controls.Add(Me.limMinTemp1)
        Me.plForZoneTCtrl1.Controls.Add(Me.lbMin)
        Me.plForZoneTCtrl1.Controls.Add(Me.tbZone1TmprCtrlMax)
        Me.plForZoneTCtrl1.Controls.Add(Me.tbZone1TmprCtrlMin)
        Me.plForZoneTCtrl1.Location = New System.Drawing.Point(6, 35)
        Me.plForZoneTCtrl1.Name = "plForZoneTCtrl1"
        Me.plForZoneTCtrl1.Size = New System.Drawing.Size(103, 489)
        Me.plForZoneTCtrl1.TabIndex = 250
        '
        'lbMax
        '
        Me.lbMax.AutoSize = True
        Me.lbMax.Location = New System.Drawing.Point(65, 472)
        Me.lbMax.Name = "lbMax"
        Me.lbMax.Size = New System.Drawing.Size(26, 13)
        Me.lbMax.TabIndex = 264
        Me.lbMax.Text = "max"
        '
        'limMaxTemp1
        '
        Me.limMaxTemp1.Location = New System.Drawing.Point(54, 8)
        Me.limMaxTemp1.MaxLength = 3
        Me.limMaxTemp1.Name = "limMaxTemp1"
        Me.limMaxTemp1.ReadOnly = True
        Me.limMaxTemp1.Size = New System.Drawing.Size(45, 20)
        Me.limMaxTemp1.TabIndex = 263
        Me.limMaxTemp1.Text = "0"
        Me.limMaxTemp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'limMinTemp1
        '
        Me.limMinTemp1.BackColor = System.Drawing.SystemColors.Window
        Me.limMinTemp1.Location = New System.Drawing.Point(5, 8)
        Me.limMinTemp1.MaxLength = 3
        Me.limMinTemp1.Name = "limMinTemp1"
        Me.limMinTemp1.ReadOnly = True
        Me.limMinTemp1.Size = New System.Drawing.Size(45, 20)
        Me.limMinTemp1.TabIndex = 261
        Me.limMinTemp1.Text = "0"
        Me.limMinTemp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbMin
        '
        Me.lbMin.AutoSize = True
        Me.lbMin.Location = New System.Drawing.Point(18, 472)
        Me.lbMin.Name = "lbMin"
        Me.lbMin.Size = New System.Drawing.Size(23, 13)
        Me.lbMin.TabIndex = 263
        Me.lbMin.Text = "min"
        '
        'tbZone1TmprCtrlMax
        '
        Me.tbZone1TmprCtrlMax.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tbZone1TmprCtrlMax.BackColor = System.Drawing.Color.Salmon
        Me.tbZone1TmprCtrlMax.Location = New System.Drawing.Point(54, 29)
        Me.tbZone1TmprCtrlMax.Maximum = 99
        Me.tbZone1TmprCtrlMax.Minimum = -55
        Me.tbZone1TmprCtrlMax.Name = "tbZone1TmprCtrlMax"
        Me.tbZone1TmprCtrlMax.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbZone1TmprCtrlMax.Size = New System.Drawing.Size(45, 443)
        Me.tbZone1TmprCtrlMax.TabIndex = 250
        Me.tbZone1TmprCtrlMax.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'tbZone1TmprCtrlMin
        '
        Me.tbZone1TmprCtrlMin.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.tbZone1TmprCtrlMin.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tbZone1TmprCtrlMin.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tbZone1TmprCtrlMin.Location = New System.Drawing.Point(5, 30)
        Me.tbZone1TmprCtrlMin.Maximum = 99
        Me.tbZone1TmprCtrlMin.Minimum = -55
        Me.tbZone1TmprCtrlMin.Name = "tbZone1TmprCtrlMin"
        Me.tbZone1TmprCtrlMin.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbZone1TmprCtrlMin.Size = New System.Drawing.Size(45, 442)
        Me.tbZone1TmprCtrlMin.TabIndex = 249
        Me.tbZone1TmprCtrlMin.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'btnChange
        '
        Me.btnChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnChange.Location = New System.Drawing.Point(12, 618)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(74, 36)
        Me.btnChange.TabIndex = 209
        Me.btnChange.Text = "Изменить (добавить)"
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Enabled = False
        Me.btnCancel.Location = New System.Drawing.Point(138, 618)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(74, 36)
        Me.btnCancel.TabIndex = 210
        Me.btnCancel.Text = "Отменить"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDefault
        '
        Me.btnDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDefault.Location = New System.Drawing.Point(386, 618)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(75, 36)
        Me.btnDefault.TabIndex = 212
        Me.btnDefault.Text = "Исходные значения"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Enabled = False
        Me.btnOk.Location = New System.Drawing.Point(261, 618)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 36)
        Me.btnOk.TabIndex = 211
        Me.btnOk.Text = "Применить"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'gbrZoneThermostabilization
        '
        Me.gbrZoneThermostabilization.Controls.Add(Me.isThermostabilisation)
        Me.gbrZoneThermostabilization.Controls.Add(Me.gbPeggingZoneTemprCtrl)
        Me.gbrZoneThermostabilization.Enabled = False
        Me.gbrZoneThermostabilization.Location = New System.Drawing.Point(467, 12)
        Me.gbrZoneThermostabilization.Name = "gbrZoneThermostabilization"
        Me.gbrZoneThermostabilization.Size = New System.Drawing.Size(199, 584)
        Me.gbrZoneThermostabilization.TabIndex = 246
        Me.gbrZoneThermostabilization.TabStop = False
        '
        'isThermostabilisation
        '
        Me.isThermostabilisation.AutoSize = True
        Me.isThermostabilisation.Checked = True
        Me.isThermostabilisation.CheckState = System.Windows.Forms.CheckState.Checked
        Me.isThermostabilisation.Location = New System.Drawing.Point(20, 19)
        Me.isThermostabilisation.Name = "isThermostabilisation"
        Me.isThermostabilisation.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.isThermostabilisation.Size = New System.Drawing.Size(156, 17)
        Me.isThermostabilisation.TabIndex = 247
        Me.isThermostabilisation.Text = "Зона термостабилизации"
        Me.isThermostabilisation.UseVisualStyleBackColor = True
        '
        'gbPeggingZoneTemprCtrl
        '
        Me.gbPeggingZoneTemprCtrl.Controls.Add(Me.plChoiceHeatingCooling1)
        Me.gbPeggingZoneTemprCtrl.Controls.Add(Me.rbPeggingZone2)
        Me.gbPeggingZoneTemprCtrl.Controls.Add(Me.rbPeggingZone3)
        Me.gbPeggingZoneTemprCtrl.Controls.Add(Me.rbPeggingZone1)
        Me.gbPeggingZoneTemprCtrl.Location = New System.Drawing.Point(20, 45)
        Me.gbPeggingZoneTemprCtrl.Name = "gbPeggingZoneTemprCtrl"
        Me.gbPeggingZoneTemprCtrl.Size = New System.Drawing.Size(156, 533)
        Me.gbPeggingZoneTemprCtrl.TabIndex = 262
        '
        'plChoiceHeatingCooling1
        '
        Me.plChoiceHeatingCooling1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plChoiceHeatingCooling1.Controls.Add(Me.thermostabilizationValue1)
        Me.plChoiceHeatingCooling1.Controls.Add(Me.temprUp1)
        Me.plChoiceHeatingCooling1.Controls.Add(Me.temprDown1)
        Me.plChoiceHeatingCooling1.Controls.Add(Me.tbZoneThermostabilization)
        Me.plChoiceHeatingCooling1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.plChoiceHeatingCooling1.Location = New System.Drawing.Point(12, 39)
        Me.plChoiceHeatingCooling1.Name = "plChoiceHeatingCooling1"
        Me.plChoiceHeatingCooling1.Size = New System.Drawing.Size(141, 491)
        Me.plChoiceHeatingCooling1.TabIndex = 250
        '
        'thermostabilizationValue1
        '
        Me.thermostabilizationValue1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.thermostabilizationValue1.Location = New System.Drawing.Point(22, 6)
        Me.thermostabilizationValue1.MaxLength = 3
        Me.thermostabilizationValue1.Name = "thermostabilizationValue1"
        Me.thermostabilizationValue1.Size = New System.Drawing.Size(45, 20)
        Me.thermostabilizationValue1.TabIndex = 264
        Me.thermostabilizationValue1.Text = "0"
        Me.thermostabilizationValue1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'temprUp1
        '
        Me.temprUp1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.temprUp1.BackColor = System.Drawing.Color.Gainsboro
        Me.temprUp1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.temprUp1.Image = CType(ComponentResourceManager1.GetObject("temprUp1.Image"), System.Drawing.Image)
        Me.temprUp1.Location = New System.Drawing.Point(88, 6)
        Me.temprUp1.Name = "temprUp1"
        Me.temprUp1.Size = New System.Drawing.Size(34, 40)
        Me.temprUp1.TabIndex = 259
        Me.temprUp1.UseVisualStyleBackColor = False
        '
        'temprDown1
        '
        Me.temprDown1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.temprDown1.BackColor = System.Drawing.Color.Gray
        Me.temprDown1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.temprDown1.Image = CType(ComponentResourceManager1.GetObject("temprDown1.Image"), System.Drawing.Image)
        Me.temprDown1.Location = New System.Drawing.Point(88, 6)
        Me.temprDown1.Name = "temprDown1"
        Me.temprDown1.Size = New System.Drawing.Size(34, 40)
        Me.temprDown1.TabIndex = 258
        Me.temprDown1.UseVisualStyleBackColor = False
        '
        'tbZoneThermostabilization
        '
        Me.tbZoneThermostabilization.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.tbZoneThermostabilization.BackColor = System.Drawing.Color.Gainsboro
        Me.tbZoneThermostabilization.Location = New System.Drawing.Point(22, 28)
        Me.tbZoneThermostabilization.Maximum = 99
        Me.tbZoneThermostabilization.Minimum = -55
        Me.tbZoneThermostabilization.Name = "tbZoneThermostabilization"
        Me.tbZoneThermostabilization.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbZoneThermostabilization.Size = New System.Drawing.Size(45, 459)
        Me.tbZoneThermostabilization.TabIndex = 256
        Me.tbZoneThermostabilization.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'rbPeggingZone2
        '
        Me.rbPeggingZone2.AutoSize = True
        Me.rbPeggingZone2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbPeggingZone2.Location = New System.Drawing.Point(69, 17)
        Me.rbPeggingZone2.Name = "rbPeggingZone2"
        Me.rbPeggingZone2.Size = New System.Drawing.Size(31, 17)
        Me.rbPeggingZone2.TabIndex = 175
        Me.rbPeggingZone2.Text = "2"
        Me.rbPeggingZone2.UseVisualStyleBackColor = True
        '
        'rbPeggingZone3
        '
        Me.rbPeggingZone3.AutoSize = True
        Me.rbPeggingZone3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbPeggingZone3.Location = New System.Drawing.Point(113, 18)
        Me.rbPeggingZone3.Name = "rbPeggingZone3"
        Me.rbPeggingZone3.Size = New System.Drawing.Size(31, 17)
        Me.rbPeggingZone3.TabIndex = 176
        Me.rbPeggingZone3.Text = "3"
        Me.rbPeggingZone3.UseVisualStyleBackColor = True
        '
        'rbPeggingZone1
        '
        Me.rbPeggingZone1.AutoSize = True
        Me.rbPeggingZone1.Checked = True
        Me.rbPeggingZone1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbPeggingZone1.Location = New System.Drawing.Point(25, 17)
        Me.rbPeggingZone1.Name = "rbPeggingZone1"
        Me.rbPeggingZone1.Size = New System.Drawing.Size(31, 17)
        Me.rbPeggingZone1.TabIndex = 174
        Me.rbPeggingZone1.TabStop = True
        Me.rbPeggingZone1.Text = "1"
        Me.rbPeggingZone1.UseVisualStyleBackColor = True
        '
        'CtrlTemp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ClientSize = New System.Drawing.Size(684, 666)
        Me.Controls.Add(Me.gbrZoneThermostabilization)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gbZonaTemprCtrl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(ComponentResourceManager1.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CtrlTemp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Контроль температуры"
        Me.gbZonaTemprCtrl.ResumeLayout(False)
        Me.gbThermosensor2.ResumeLayout(False)
        Me.gbThermosensor2.PerformLayout()
        Me.plForZoneTCtrl2.ResumeLayout(False)
        Me.plForZoneTCtrl2.PerformLayout()
        CType(Me.tbZone2TmprCtrlMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbZone2TmprCtrlMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbThermosensor3.ResumeLayout(False)
        Me.gbThermosensor3.PerformLayout()
        Me.plForZoneTCtrl3.ResumeLayout(False)
        Me.plForZoneTCtrl3.PerformLayout()
        CType(Me.tbZone3TmprCtrlMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbZone3TmprCtrlMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbThermosensor1.ResumeLayout(False)
        Me.gbThermosensor1.PerformLayout()
        Me.plForZoneTCtrl1.ResumeLayout(False)
        Me.plForZoneTCtrl1.PerformLayout()
        CType(Me.tbZone1TmprCtrlMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbZone1TmprCtrlMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbrZoneThermostabilization.ResumeLayout(False)
        Me.gbrZoneThermostabilization.PerformLayout()
        Me.gbPeggingZoneTemprCtrl.ResumeLayout(False)
        Me.gbPeggingZoneTemprCtrl.PerformLayout()
        Me.plChoiceHeatingCooling1.ResumeLayout(False)
        Me.plChoiceHeatingCooling1.PerformLayout()
        CType(Me.tbZoneThermostabilization, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gbZonaTemprCtrl As System.Windows.Forms.GroupBox
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents gbrZoneThermostabilization As System.Windows.Forms.GroupBox
    Friend WithEvents rbPeggingZone3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbPeggingZone2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbPeggingZone1 As System.Windows.Forms.RadioButton
    Friend WithEvents isThermostabilisation As System.Windows.Forms.CheckBox
    Friend WithEvents isThermosensor2 As System.Windows.Forms.CheckBox
    Friend WithEvents isThermosensor1 As System.Windows.Forms.CheckBox
    Friend WithEvents plForZoneTCtrl2 As System.Windows.Forms.Panel
    Friend WithEvents tbZone2TmprCtrlMax As System.Windows.Forms.TrackBar
    Friend WithEvents tbZone2TmprCtrlMin As System.Windows.Forms.TrackBar
    Friend WithEvents plForZoneTCtrl1 As System.Windows.Forms.Panel
    Friend WithEvents tbZone1TmprCtrlMax As System.Windows.Forms.TrackBar
    Friend WithEvents tbZone1TmprCtrlMin As System.Windows.Forms.TrackBar
    Friend WithEvents plForZoneTCtrl3 As System.Windows.Forms.Panel
    Friend WithEvents isThermosensor3 As System.Windows.Forms.CheckBox
    Friend WithEvents tbZone3TmprCtrlMax As System.Windows.Forms.TrackBar
    Friend WithEvents tbZone3TmprCtrlMin As System.Windows.Forms.TrackBar
    Friend WithEvents plChoiceHeatingCooling1 As System.Windows.Forms.Panel
    Friend WithEvents temprUp1 As System.Windows.Forms.Button
    Friend WithEvents temprDown1 As System.Windows.Forms.Button
    Friend WithEvents tbZoneThermostabilization As System.Windows.Forms.TrackBar
    Friend WithEvents gbThermosensor1 As System.Windows.Forms.GroupBox
    Friend WithEvents gbThermosensor2 As System.Windows.Forms.GroupBox
    Friend WithEvents gbThermosensor3 As System.Windows.Forms.GroupBox
    Friend WithEvents gbPeggingZoneTemprCtrl As System.Windows.Forms.Panel
    Friend WithEvents limMaxTemp2 As System.Windows.Forms.TextBox
    Friend WithEvents limMinTemp2 As System.Windows.Forms.TextBox
    Friend WithEvents limMaxTemp3 As System.Windows.Forms.TextBox
    Friend WithEvents limMinTemp3 As System.Windows.Forms.TextBox
    Friend WithEvents limMaxTemp1 As System.Windows.Forms.TextBox
    Friend WithEvents limMinTemp1 As System.Windows.Forms.TextBox
    Friend WithEvents thermostabilizationValue1 As System.Windows.Forms.TextBox
    Friend WithEvents lbMin As System.Windows.Forms.Label
    Friend WithEvents lbMax As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
