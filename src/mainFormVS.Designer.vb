Partial Class mainFormVS
    Inherits System.Windows.Forms.Form

    'NOTE: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim СellStyle_Dev As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim CellStyleDevDefault As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim CellStyle_CodeDevice As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim CellStyle_DeviceType As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim CellStyle_NameDevice As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim CellStyle_NumPhones As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim CellStyle_CommentDev As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim CellStyleZone_NumZone As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim CellStyleZone_NameZone As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim CellStyle_NumberDivision As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim CellStyleZone_KeysZone As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainFormVS))
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.tableAllDevices = New System.Windows.Forms.DataGridView
        Me.codeDevice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.NameDevice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.numTelDevice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.comment = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ВыходToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.КопияБДToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ФайлToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ВыборТактикиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.УправТеплЗащЗатоплToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ЗагородныйДомToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.НадежнаяОхранаToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ОхранаОтПожараToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ДляДомаИОфисаВариант1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ДляДомаИОфисаВариант2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ДляДомаИОфисаВариант3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.НастройкаToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuImagePro = New System.Windows.Forms.ToolStripMenuItem
        Me.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.КонфигурацияToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ЗаписьПараметровToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.КонтрольТемпературыToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ЖурналСобытийToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ОПрограммеToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.typeZone = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.numberZone = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.codeZone = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnExtraZone = New System.Windows.Forms.Button
        Me.commentTableZones = New System.Windows.Forms.Label
        Me.nameZone = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Parametr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Division = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.sms = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.KeysZone = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToolTipNum1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOkZone = New System.Windows.Forms.Button
        Me.btnOkTelDev = New System.Windows.Forms.Button
        Me.btnCancelTelDev = New System.Windows.Forms.Button
        Me.btnChgTelDev = New System.Windows.Forms.Button
        Me.btnExtraDev = New System.Windows.Forms.Button
        Me.btnDelTelDev = New System.Windows.Forms.Button
        Me.moveRecTelCall = New System.Windows.Forms.Button
        Me.cancelMoveRecTelCall = New System.Windows.Forms.Button
        Me.okMoveRecTelCall = New System.Windows.Forms.Button
        Me.downRecTel = New System.Windows.Forms.Button
        Me.upRecTel = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.КопияБДToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ВыходToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.iconHeatProtectFlooding = New System.Windows.Forms.ToolStripMenuItem
        Me.iconDacha = New System.Windows.Forms.ToolStripMenuItem
        Me.reliableProtection = New System.Windows.Forms.ToolStripMenuItem
        Me.iconGuardFire = New System.Windows.Forms.ToolStripMenuItem
        Me.iconForHomeOffice1 = New System.Windows.Forms.ToolStripMenuItem
        Me.iconForHomeOffice2NotMinZone = New System.Windows.Forms.ToolStripMenuItem
        Me.iconForHomeOffice3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripDropDownButton3 = New System.Windows.Forms.ToolStripDropDownButton
        Me.ВидПрограммыToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbReadConf = New System.Windows.Forms.ToolStripButton
        Me.tsbWriteConf = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.journalEvent = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.btnNewChgDivsn = New System.Windows.Forms.Button
        Me.btnCancelDivsn = New System.Windows.Forms.Button
        Me.commentDivisions = New System.Windows.Forms.Label
        Me.btnOkDevice = New System.Windows.Forms.Button
        Me.btnChgDevice = New System.Windows.Forms.Button
        Me.btnDelAllDevice = New System.Windows.Forms.Button
        Me.newDevice = New System.Windows.Forms.Button
        Me.btnExtraDevices = New System.Windows.Forms.Button
        Me.lbDevices = New System.Windows.Forms.Label
        Me.btnDelDevice = New System.Windows.Forms.Button
        Me.tableTel_GrpEvents = New System.Windows.Forms.DataGridView
        Me.codeTelCall = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.number = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.numberTel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Group1 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Group2 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Group3 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Group4 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Group5 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Group6 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Group7 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Group8 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.ProlongationTelCall = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.numZone = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.abonent = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.onPult = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.SplitHztDevZone = New System.Windows.Forms.SplitContainer
        Me.SplitVtlDevice = New System.Windows.Forms.SplitContainer
        Me.btnCancelDev = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.commentTypeRing = New System.Windows.Forms.Label
        Me.comntValueGroupRing = New System.Windows.Forms.Label
        Me.panelChangeTelCall = New System.Windows.Forms.Panel
        Me.btnDelAllTelDev = New System.Windows.Forms.Button
        Me.panelMoveTelCall = New System.Windows.Forms.Panel
        Me.lbMainParamDev = New System.Windows.Forms.Label
        Me.SplitVtlDivisionZones = New System.Windows.Forms.SplitContainer
        Me.btnDelDivsn = New System.Windows.Forms.Button
        Me.tableDivisions = New System.Windows.Forms.DataGridView
        Me.codeDivis = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.numberDivision = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TypeDivision = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.NameDivision = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.keyDivision = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lbDivisions = New System.Windows.Forms.Label
        Me.btnOkDivsn = New System.Windows.Forms.Button
        Me.btnKeysZone = New System.Windows.Forms.Button
        Me.btnCancelZone = New System.Windows.Forms.Button
        Me.btnNewChgZone = New System.Windows.Forms.Button
        Me.lbZones = New System.Windows.Forms.Label
        Me.tableZones = New System.Windows.Forms.DataGridView
        CType(Me.tableAllDevices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.tableTel_GrpEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitHztDevZone.Panel1.SuspendLayout()
        Me.SplitHztDevZone.Panel2.SuspendLayout()
        Me.SplitHztDevZone.SuspendLayout()
        Me.SplitVtlDevice.Panel1.SuspendLayout()
        Me.SplitVtlDevice.Panel2.SuspendLayout()
        Me.SplitVtlDevice.SuspendLayout()
        Me.panelChangeTelCall.SuspendLayout()
        Me.panelMoveTelCall.SuspendLayout()
        Me.SplitVtlDivisionZones.Panel1.SuspendLayout()
        Me.SplitVtlDivisionZones.Panel2.SuspendLayout()
        Me.SplitVtlDivisionZones.SuspendLayout()
        CType(Me.tableDivisions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tableZones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tableAllDevices
        '
        Me.tableAllDevices.AllowUserToAddRows = False
        Me.tableAllDevices.AllowUserToOrderColumns = True
        Me.tableAllDevices.AllowUserToResizeRows = False
        Me.tableAllDevices.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tableAllDevices.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tableAllDevices.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.tableAllDevices.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        СellStyle_Dev.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        СellStyle_Dev.BackColor = System.Drawing.SystemColors.Control
        СellStyle_Dev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        СellStyle_Dev.ForeColor = System.Drawing.SystemColors.WindowText
        СellStyle_Dev.SelectionBackColor = System.Drawing.SystemColors.Highlight
        СellStyle_Dev.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        СellStyle_Dev.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tableAllDevices.ColumnHeadersDefaultCellStyle = СellStyle_Dev
        Me.tableAllDevices.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tableAllDevices.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codeDevice, Me.DataGridViewTextBoxColumn1, Me.DeviceType, Me.NameDevice, Me.numTelDevice, Me.comment})
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle46.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle46.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle46.SelectionBackColor = System.Drawing.SystemColors.Info
        DataGridViewCellStyle46.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle46.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tableAllDevices.DefaultCellStyle = DataGridViewCellStyle46
        Me.tableAllDevices.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.tableAllDevices.GridColor = System.Drawing.Color.DarkKhaki
        Me.tableAllDevices.Location = New System.Drawing.Point(10, 33)
        Me.tableAllDevices.MultiSelect = False
        Me.tableAllDevices.Name = "tableAllDevices"
        CellStyleDevDefault.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        CellStyleDevDefault.BackColor = System.Drawing.SystemColors.Control
        CellStyleDevDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CellStyleDevDefault.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyleDevDefault.SelectionBackColor = System.Drawing.SystemColors.Highlight
        CellStyleDevDefault.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        CellStyleDevDefault.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tableAllDevices.RowHeadersDefaultCellStyle = CellStyleDevDefault
        Me.tableAllDevices.RowHeadersVisible = False
        Me.tableAllDevices.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.PaleTurquoise
        Me.tableAllDevices.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.tableAllDevices.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tableAllDevices.Size = New System.Drawing.Size(679, 141)
        Me.tableAllDevices.StandardTab = True
        Me.tableAllDevices.TabIndex = 24
        '
        'codeDevice
        '
        CellStyle_CodeDevice.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.codeDevice.DefaultCellStyle = CellStyle_CodeDevice
        Me.codeDevice.Frozen = True
        Me.codeDevice.HeaderText = "кодПрибора"
        Me.codeDevice.Name = "codeDevice"
        Me.codeDevice.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "№"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 20
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.ToolTipText = "Порядковый номер"
        Me.DataGridViewTextBoxColumn1.Width = 20
        '
        'DeviceType
        '
        Me.DeviceType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        CellStyle_DeviceType.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DeviceType.DefaultCellStyle = CellStyle_DeviceType
        Me.DeviceType.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DeviceType.HeaderText = "Тип прибора"
        Me.DeviceType.Items.AddRange(New Object() {"MIRAVIO - ДОМ GSM"})
        Me.DeviceType.MinimumWidth = 120
        Me.DeviceType.Name = "DeviceType"
        Me.DeviceType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DeviceType.ToolTipText = "Тип прибора"
        Me.DeviceType.Width = 165
        '
        'NameDevice
        '
        CellStyle_NameDevice.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NameDevice.DefaultCellStyle = CellStyle_NameDevice
        Me.NameDevice.HeaderText = "Номер прибора"
        Me.NameDevice.MaxInputLength = 2
        Me.NameDevice.MinimumWidth = 120
        Me.NameDevice.Name = "NameDevice"
        Me.NameDevice.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NameDevice.ToolTipText = "Наименование прибора, его номер, так как он будет произноситься при дозвоне на т" & _
            "елефон."
        '
        'numTelDevice
        '
        CellStyle_NumPhones.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.numTelDevice.DefaultCellStyle = CellStyle_NumPhones
        Me.numTelDevice.HeaderText = "№ телефона прибора"
        Me.numTelDevice.MaxInputLength = 20
        Me.numTelDevice.MinimumWidth = 120
        Me.numTelDevice.Name = "numTelDevice"
        Me.numTelDevice.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.numTelDevice.ToolTipText = "Номер телефона с префиксом"
        '
        'comment
        '
        CellStyle_CommentDev.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.comment.DefaultCellStyle = CellStyle_CommentDev
        Me.comment.HeaderText = "Примечание"
        Me.comment.MaxInputLength = 250
        Me.comment.MinimumWidth = 120
        Me.comment.Name = "comment"
        Me.comment.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.comment.ToolTipText = "Пояснения к прибору"
        '
        'ВыходToolStripMenuItem
        '
        Me.ВыходToolStripMenuItem.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ВыходToolStripMenuItem.Name = "ВыходToolStripMenuItem"
        Me.ВыходToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.ВыходToolStripMenuItem.Text = "Выход"
        '
        'КопияБДToolStripMenuItem
        '
        Me.КопияБДToolStripMenuItem.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.КопияБДToolStripMenuItem.Name = "КопияБДToolStripMenuItem"
        Me.КопияБДToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.КопияБДToolStripMenuItem.Text = "Копия (резервирование) БД"
        Me.КопияБДToolStripMenuItem.Visible = False
        '
        'ФайлToolStripMenuItem
        '
        Me.ФайлToolStripMenuItem.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ФайлToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.КопияБДToolStripMenuItem, Me.ВыходToolStripMenuItem})
        Me.ФайлToolStripMenuItem.Name = "ФайлToolStripMenuItem"
        Me.ФайлToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ФайлToolStripMenuItem.Text = "Файл"
        Me.ФайлToolStripMenuItem.ToolTipText = "Выход из программы"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.MediumAquamarine
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ФайлToolStripMenuItem, Me.ВыборТактикиToolStripMenuItem, Me.НастройкаToolStripMenuItem, Me.КонфигурацияToolStripMenuItem, Me.ЗаписьПараметровToolStripMenuItem1, Me.КонтрольТемпературыToolStripMenuItem1, Me.ЖурналСобытийToolStripMenuItem, Me.ОПрограммеToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 25)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1282, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ВыборТактикиToolStripMenuItem
        '
        Me.ВыборТактикиToolStripMenuItem.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.ВыборТактикиToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.УправТеплЗащЗатоплToolStripMenuItem, Me.ЗагородныйДомToolStripMenuItem, Me.НадежнаяОхранаToolStripMenuItem, Me.ОхранаОтПожараToolStripMenuItem, Me.ДляДомаИОфисаВариант1ToolStripMenuItem, Me.ДляДомаИОфисаВариант2ToolStripMenuItem, Me.ДляДомаИОфисаВариант3ToolStripMenuItem})
        Me.ВыборТактикиToolStripMenuItem.Name = "ВыборТактикиToolStripMenuItem"
        Me.ВыборТактикиToolStripMenuItem.Size = New System.Drawing.Size(101, 20)
        Me.ВыборТактикиToolStripMenuItem.Text = "Конфигурации"
        Me.ВыборТактикиToolStripMenuItem.ToolTipText = "Установка новой конфигурации"
        '
        'УправТеплЗащЗатоплToolStripMenuItem
        '
        Me.УправТеплЗащЗатоплToolStripMenuItem.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.УправТеплЗащЗатоплToolStripMenuItem.Name = "УправТеплЗащЗатоплToolStripMenuItem"
        Me.УправТеплЗащЗатоплToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.УправТеплЗащЗатоплToolStripMenuItem.Text = "1) «Управление теплом, защита от затопления»"
        '
        'ЗагородныйДомToolStripMenuItem
        '
        Me.ЗагородныйДомToolStripMenuItem.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.ЗагородныйДомToolStripMenuItem.Name = "ЗагородныйДомToolStripMenuItem"
        Me.ЗагородныйДомToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.ЗагородныйДомToolStripMenuItem.Text = "2) «Загородный дом»"
        '
        'НадежнаяОхранаToolStripMenuItem
        '
        Me.НадежнаяОхранаToolStripMenuItem.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.НадежнаяОхранаToolStripMenuItem.Name = "НадежнаяОхранаToolStripMenuItem"
        Me.НадежнаяОхранаToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.НадежнаяОхранаToolStripMenuItem.Text = "3) «Надежная охрана»"
        '
        'ОхранаОтПожараToolStripMenuItem
        '
        Me.ОхранаОтПожараToolStripMenuItem.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.ОхранаОтПожараToolStripMenuItem.Name = "ОхранаОтПожараToolStripMenuItem"
        Me.ОхранаОтПожараToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.ОхранаОтПожараToolStripMenuItem.Text = "4) «Охрана от пожара»"
        '
        'ДляДомаИОфисаВариант1ToolStripMenuItem
        '
        Me.ДляДомаИОфисаВариант1ToolStripMenuItem.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.ДляДомаИОфисаВариант1ToolStripMenuItem.Name = "ДляДомаИОфисаВариант1ToolStripMenuItem"
        Me.ДляДомаИОфисаВариант1ToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.ДляДомаИОфисаВариант1ToolStripMenuItem.Text = "5) ""Для дома и офиса"" вариант 1"
        '
        'ДляДомаИОфисаВариант2ToolStripMenuItem
        '
        Me.ДляДомаИОфисаВариант2ToolStripMenuItem.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.ДляДомаИОфисаВариант2ToolStripMenuItem.Name = "ДляДомаИОфисаВариант2ToolStripMenuItem"
        Me.ДляДомаИОфисаВариант2ToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.ДляДомаИОфисаВариант2ToolStripMenuItem.Text = "6) ""Для дома и офиса"" вариант 2"
        '
        'ДляДомаИОфисаВариант3ToolStripMenuItem
        '
        Me.ДляДомаИОфисаВариант3ToolStripMenuItem.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.ДляДомаИОфисаВариант3ToolStripMenuItem.Name = "ДляДомаИОфисаВариант3ToolStripMenuItem"
        Me.ДляДомаИОфисаВариант3ToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.ДляДомаИОфисаВариант3ToolStripMenuItem.Text = "7) ""Для дома и офиса"" вариант 3"
        '
        'НастройкаToolStripMenuItem
        '
        Me.НастройкаToolStripMenuItem.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.НастройкаToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuImagePro, Me.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem})
        Me.НастройкаToolStripMenuItem.Name = "НастройкаToolStripMenuItem"
        Me.НастройкаToolStripMenuItem.Size = New System.Drawing.Size(78, 20)
        Me.НастройкаToolStripMenuItem.Text = "Настройка"
        Me.НастройкаToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.НастройкаToolStripMenuItem.ToolTipText = "Вспомогательные функции"
        '
        'menuImagePro
        '
        Me.menuImagePro.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.menuImagePro.Name = "menuImagePro"
        Me.menuImagePro.Size = New System.Drawing.Size(328, 22)
        Me.menuImagePro.Text = "Вид программы"
        '
        'УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem
        '
        Me.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem.Name = "УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem"
        Me.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem.Text = "Установка часов реального времени прибора"
        '
        'КонфигурацияToolStripMenuItem
        '
        Me.КонфигурацияToolStripMenuItem.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.КонфигурацияToolStripMenuItem.ForeColor = System.Drawing.Color.SaddleBrown
        Me.КонфигурацияToolStripMenuItem.Name = "КонфигурацияToolStripMenuItem"
        Me.КонфигурацияToolStripMenuItem.Size = New System.Drawing.Size(127, 20)
        Me.КонфигурацияToolStripMenuItem.Text = "Чтение параметров"
        Me.КонфигурацияToolStripMenuItem.ToolTipText = "Чтение параметров из прибора"
        '
        'ЗаписьПараметровToolStripMenuItem1
        '
        Me.ЗаписьПараметровToolStripMenuItem1.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.ЗаписьПараметровToolStripMenuItem1.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ЗаписьПараметровToolStripMenuItem1.Name = "ЗаписьПараметровToolStripMenuItem1"
        Me.ЗаписьПараметровToolStripMenuItem1.Size = New System.Drawing.Size(127, 20)
        Me.ЗаписьПараметровToolStripMenuItem1.Text = "Запись параметров"
        Me.ЗаписьПараметровToolStripMenuItem1.ToolTipText = "Запись параметров в прибор"
        '
        'КонтрольТемпературыToolStripMenuItem1
        '
        Me.КонтрольТемпературыToolStripMenuItem1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.КонтрольТемпературыToolStripMenuItem1.Name = "КонтрольТемпературыToolStripMenuItem1"
        Me.КонтрольТемпературыToolStripMenuItem1.Size = New System.Drawing.Size(148, 20)
        Me.КонтрольТемпературыToolStripMenuItem1.Text = "Контроль температуры"
        Me.КонтрольТемпературыToolStripMenuItem1.ToolTipText = "Контроль температуры: просмотр и установка значений термодатчиков"
        '
        'ЖурналСобытийToolStripMenuItem
        '
        Me.ЖурналСобытийToolStripMenuItem.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.ЖурналСобытийToolStripMenuItem.Name = "ЖурналСобытийToolStripMenuItem"
        Me.ЖурналСобытийToolStripMenuItem.Size = New System.Drawing.Size(114, 20)
        Me.ЖурналСобытийToolStripMenuItem.Text = "Журнал событий"
        Me.ЖурналСобытийToolStripMenuItem.ToolTipText = "Зафиксированные на приборе события, и прочтённые из него."
        '
        'ОПрограммеToolStripMenuItem
        '
        Me.ОПрограммеToolStripMenuItem.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ОПрограммеToolStripMenuItem.Name = "ОПрограммеToolStripMenuItem"
        Me.ОПрограммеToolStripMenuItem.Size = New System.Drawing.Size(94, 20)
        Me.ОПрограммеToolStripMenuItem.Text = "О программе"
        Me.ОПрограммеToolStripMenuItem.ToolTipText = "Сведения о программе"
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn6.HeaderText = "Примечание"
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 120
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Пояснения к прибору"
        Me.DataGridViewTextBoxColumn6.Width = 120
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle39
        Me.DataGridViewTextBoxColumn5.HeaderText = "№ телефона прибора"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 120
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Номер телефона с префиксом"
        Me.DataGridViewTextBoxColumn5.Width = 120
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn4.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 120
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Наименование прибора"
        Me.DataGridViewTextBoxColumn4.Width = 120
        '
        'typeZone
        '
        Me.typeZone.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.typeZone.DefaultCellStyle = DataGridViewCellStyle1
        Me.typeZone.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.typeZone.HeaderText = "Тип"
        Me.typeZone.MinimumWidth = 120
        Me.typeZone.Name = "typeZone"
        Me.typeZone.ReadOnly = True
        Me.typeZone.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.typeZone.ToolTipText = "Тип зоны"
        Me.typeZone.Width = 120
        '
        'numberZone
        '
        Me.numberZone.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        CellStyleZone_NumZone.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.numberZone.DefaultCellStyle = CellStyleZone_NumZone
        Me.numberZone.HeaderText = "№"
        Me.numberZone.MinimumWidth = 20
        Me.numberZone.Name = "numberZone"
        Me.numberZone.ReadOnly = True
        Me.numberZone.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.numberZone.ToolTipText = "Порядковый номер"
        Me.numberZone.Width = 20
        '
        'codeZone
        '
        Me.codeZone.HeaderText = "Код зоны"
        Me.codeZone.Name = "codeZone"
        Me.codeZone.ReadOnly = True
        Me.codeZone.Visible = False
        '
        'btnExtraZone
        '
        Me.btnExtraZone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExtraZone.Location = New System.Drawing.Point(333, 357)
        Me.btnExtraZone.Name = "btnExtraZone"
        Me.btnExtraZone.Size = New System.Drawing.Size(101, 36)
        Me.btnExtraZone.TabIndex = 71
        Me.btnExtraZone.Text = "Дополнительно"
        Me.btnExtraZone.UseVisualStyleBackColor = True
        '
        'commentTableZones
        '
        Me.commentTableZones.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.commentTableZones.AutoSize = True
        Me.commentTableZones.Location = New System.Drawing.Point(7, 338)
        Me.commentTableZones.Name = "commentTableZones"
        Me.commentTableZones.Size = New System.Drawing.Size(358, 13)
        Me.commentTableZones.TabIndex = 38
        Me.commentTableZones.Text = "Типы зон: Охранная, Пожарная, Технологическая, Неиспользуемая "
        '
        'nameZone
        '
        Me.nameZone.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        CellStyleZone_NameZone.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.nameZone.DefaultCellStyle = CellStyleZone_NameZone
        Me.nameZone.HeaderText = "Наименование "
        Me.nameZone.MaxInputLength = 100
        Me.nameZone.MinimumWidth = 120
        Me.nameZone.Name = "nameZone"
        Me.nameZone.ReadOnly = True
        Me.nameZone.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.nameZone.ToolTipText = "Наименование зоны"
        Me.nameZone.Visible = False
        Me.nameZone.Width = 120
        '
        'Parametr
        '
        Me.Parametr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Parametr.DefaultCellStyle = DataGridViewCellStyle15
        Me.Parametr.HeaderText = "Параметры"
        Me.Parametr.MinimumWidth = 100
        Me.Parametr.Name = "Parametr"
        Me.Parametr.ReadOnly = True
        Me.Parametr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Parametr.ToolTipText = "Дополнительные параметры зоны - отображение только установленных тактик, значени" & _
            "е текста СМС сообщение и значение реле"
        Me.Parametr.Visible = False
        '
        'Division
        '
        Me.Division.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Division.DefaultCellStyle = DataGridViewCellStyle16
        Me.Division.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Division.HeaderText = "Раздел"
        Me.Division.MinimumWidth = 45
        Me.Division.Name = "Division"
        Me.Division.ReadOnly = True
        Me.Division.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Division.ToolTipText = "Номер раздела, в который входит зона (список номеров в один из которых может вой" & _
            "ти зона)"
        Me.Division.Width = 45
        '
        'DataGridViewComboBoxColumn1
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewComboBoxColumn1.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewComboBoxColumn1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DataGridViewComboBoxColumn1.HeaderText = "Прибор"
        Me.DataGridViewComboBoxColumn1.Items.AddRange(New Object() {"ВС-ПК2 GSM", "ВС-ПК4 GSM", "ВС-ПК8 GSM"})
        Me.DataGridViewComboBoxColumn1.MinimumWidth = 120
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn1.ToolTipText = "Тип прибора"
        Me.DataGridViewComboBoxColumn1.Width = 120
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        CellStyle_NumberDivision.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = CellStyle_NumberDivision
        Me.DataGridViewTextBoxColumn3.Frozen = True
        Me.DataGridViewTextBoxColumn3.HeaderText = "№"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 35
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Порядковый номер"
        Me.DataGridViewTextBoxColumn3.Width = 35
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "кодПрибора"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Visible = False
        '
        'sms
        '
        Me.sms.HeaderText = "Текст SMS"
        Me.sms.MaxInputLength = 15
        Me.sms.Name = "sms"
        Me.sms.ReadOnly = True
        '
        'KeysZone
        '
        CellStyleZone_KeysZone.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.KeysZone.DefaultCellStyle = CellStyleZone_KeysZone
        Me.KeysZone.HeaderText = "Ключи"
        Me.KeysZone.MinimumWidth = 35
        Me.KeysZone.Name = "KeysZone"
        Me.KeysZone.ReadOnly = True
        Me.KeysZone.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.KeysZone.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.KeysZone.ToolTipText = "Ключи зоны (номера ключей в приборе)"
        '
        'ToolTipNum1
        '
        Me.ToolTipNum1.ShowAlways = True
        Me.ToolTipNum1.UseFading = False
        '
        'btnOkZone
        '
        Me.btnOkZone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOkZone.Enabled = False
        Me.btnOkZone.Location = New System.Drawing.Point(166, 357)
        Me.btnOkZone.Name = "btnOkZone"
        Me.btnOkZone.Size = New System.Drawing.Size(75, 36)
        Me.btnOkZone.TabIndex = 69
        Me.btnOkZone.Text = "Применить"
        Me.ToolTipNum1.SetToolTip(Me.btnOkZone, "При смене охранного типа зоны на другой, сведения о ключах стираются!")
        Me.btnOkZone.UseVisualStyleBackColor = True
        '
        'btnOkTelDev
        '
        Me.btnOkTelDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOkTelDev.Enabled = False
        Me.btnOkTelDev.Location = New System.Drawing.Point(158, 2)
        Me.btnOkTelDev.Name = "btnOkTelDev"
        Me.btnOkTelDev.Size = New System.Drawing.Size(75, 36)
        Me.btnOkTelDev.TabIndex = 100
        Me.btnOkTelDev.Text = "Применить"
        Me.ToolTipNum1.SetToolTip(Me.btnOkTelDev, "Подтвердить изменения таблицы ""Параметры дозвона""")
        Me.btnOkTelDev.UseVisualStyleBackColor = True
        '
        'btnCancelTelDev
        '
        Me.btnCancelTelDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelTelDev.Enabled = False
        Me.btnCancelTelDev.Location = New System.Drawing.Point(80, 2)
        Me.btnCancelTelDev.Name = "btnCancelTelDev"
        Me.btnCancelTelDev.Size = New System.Drawing.Size(74, 36)
        Me.btnCancelTelDev.TabIndex = 99
        Me.btnCancelTelDev.Text = "Отменить"
        Me.ToolTipNum1.SetToolTip(Me.btnCancelTelDev, "Отменить изменения таблицы ""Параметры дозвона""")
        Me.btnCancelTelDev.UseVisualStyleBackColor = True
        '
        'btnChgTelDev
        '
        Me.btnChgTelDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnChgTelDev.Location = New System.Drawing.Point(0, 2)
        Me.btnChgTelDev.Name = "btnChgTelDev"
        Me.btnChgTelDev.Size = New System.Drawing.Size(74, 36)
        Me.btnChgTelDev.TabIndex = 98
        Me.btnChgTelDev.Text = "Изменить (добавить)"
        Me.ToolTipNum1.SetToolTip(Me.btnChgTelDev, "Приступить к изменению таблицы ""Параметры дозвона""")
        Me.btnChgTelDev.UseVisualStyleBackColor = True
        '
        'btnExtraDev
        '
        Me.btnExtraDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExtraDev.Location = New System.Drawing.Point(368, 3)
        Me.btnExtraDev.Name = "btnExtraDev"
        Me.btnExtraDev.Size = New System.Drawing.Size(96, 36)
        Me.btnExtraDev.TabIndex = 102
        Me.btnExtraDev.Text = "Дополнительно"
        Me.ToolTipNum1.SetToolTip(Me.btnExtraDev, "Дополнительные параметры настройки телефонов дозвона")
        Me.btnExtraDev.UseVisualStyleBackColor = True
        '
        'btnDelTelDev
        '
        Me.btnDelTelDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelTelDev.Location = New System.Drawing.Point(472, 3)
        Me.btnDelTelDev.Name = "btnDelTelDev"
        Me.btnDelTelDev.Size = New System.Drawing.Size(96, 36)
        Me.btnDelTelDev.TabIndex = 101
        Me.btnDelTelDev.Text = "Удалить телефон"
        Me.ToolTipNum1.SetToolTip(Me.btnDelTelDev, "Удалить телефон из таблицы (базы данных)")
        Me.btnDelTelDev.UseVisualStyleBackColor = True
        '
        'moveRecTelCall
        '
        Me.moveRecTelCall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.moveRecTelCall.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.moveRecTelCall.Location = New System.Drawing.Point(7, 6)
        Me.moveRecTelCall.Name = "moveRecTelCall"
        Me.moveRecTelCall.Size = New System.Drawing.Size(74, 22)
        Me.moveRecTelCall.TabIndex = 121
        Me.moveRecTelCall.Text = "Переместить"
        Me.ToolTipNum1.SetToolTip(Me.moveRecTelCall, "Изменить порядок следования телефонов внутри таблицы ""Параметры дозвона""")
        Me.moveRecTelCall.UseVisualStyleBackColor = True
        '
        'cancelMoveRecTelCall
        '
        Me.cancelMoveRecTelCall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cancelMoveRecTelCall.Enabled = False
        Me.cancelMoveRecTelCall.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cancelMoveRecTelCall.Location = New System.Drawing.Point(87, 6)
        Me.cancelMoveRecTelCall.Name = "cancelMoveRecTelCall"
        Me.cancelMoveRecTelCall.Size = New System.Drawing.Size(56, 22)
        Me.cancelMoveRecTelCall.TabIndex = 119
        Me.cancelMoveRecTelCall.Text = "Отменить"
        Me.ToolTipNum1.SetToolTip(Me.cancelMoveRecTelCall, "Отменить перемещения телефонов")
        Me.cancelMoveRecTelCall.UseVisualStyleBackColor = True
        '
        'okMoveRecTelCall
        '
        Me.okMoveRecTelCall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.okMoveRecTelCall.Enabled = False
        Me.okMoveRecTelCall.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.okMoveRecTelCall.Location = New System.Drawing.Point(149, 6)
        Me.okMoveRecTelCall.Name = "okMoveRecTelCall"
        Me.okMoveRecTelCall.Size = New System.Drawing.Size(63, 22)
        Me.okMoveRecTelCall.TabIndex = 120
        Me.okMoveRecTelCall.Text = "Применить"
        Me.ToolTipNum1.SetToolTip(Me.okMoveRecTelCall, "Подтвердить смену порядка следования телефонов")
        Me.okMoveRecTelCall.UseVisualStyleBackColor = True
        '
        'downRecTel
        '
        Me.downRecTel.Enabled = False
        Me.downRecTel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.downRecTel.Image = CType(resources.GetObject("downRecTel.Image"), System.Drawing.Image)
        Me.downRecTel.Location = New System.Drawing.Point(257, 5)
        Me.downRecTel.Name = "downRecTel"
        Me.downRecTel.Size = New System.Drawing.Size(34, 22)
        Me.downRecTel.TabIndex = 118
        Me.ToolTipNum1.SetToolTip(Me.downRecTel, "Переместить телефон ниже на позицию")
        '
        'upRecTel
        '
        Me.upRecTel.Enabled = False
        Me.upRecTel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.upRecTel.Image = CType(resources.GetObject("upRecTel.Image"), System.Drawing.Image)
        Me.upRecTel.Location = New System.Drawing.Point(218, 5)
        Me.upRecTel.Name = "upRecTel"
        Me.upRecTel.Size = New System.Drawing.Size(33, 22)
        Me.upRecTel.TabIndex = 117
        Me.ToolTipNum1.SetToolTip(Me.upRecTel, "Поднять телефон выше на позицию")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.YellowGreen
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1, Me.ToolStripMenuItem1, Me.ToolStripDropDownButton3, Me.tsbReadConf, Me.tsbWriteConf, Me.ToolStripButton5, Me.journalEvent, Me.ToolStripButton6})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1282, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.BackColor = System.Drawing.Color.YellowGreen
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.КопияБДToolStripMenuItem1, Me.ВыходToolStripMenuItem1})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripDropDownButton1.Text = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.ToolTipText = "Файл"
        '
        'КопияБДToolStripMenuItem1
        '
        Me.КопияБДToolStripMenuItem1.BackColor = System.Drawing.Color.YellowGreen
        Me.КопияБДToolStripMenuItem1.Name = "КопияБДToolStripMenuItem1"
        Me.КопияБДToolStripMenuItem1.Size = New System.Drawing.Size(227, 22)
        Me.КопияБДToolStripMenuItem1.Text = "Копия (резервирование) БД"
        Me.КопияБДToolStripMenuItem1.Visible = False
        '
        'ВыходToolStripMenuItem1
        '
        Me.ВыходToolStripMenuItem1.BackColor = System.Drawing.Color.YellowGreen
        Me.ВыходToolStripMenuItem1.Name = "ВыходToolStripMenuItem1"
        Me.ВыходToolStripMenuItem1.Size = New System.Drawing.Size(227, 22)
        Me.ВыходToolStripMenuItem1.Text = "Выход"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.BackColor = System.Drawing.Color.YellowGreen
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.iconHeatProtectFlooding, Me.iconDacha, Me.reliableProtection, Me.iconGuardFire, Me.iconForHomeOffice1, Me.iconForHomeOffice2NotMinZone, Me.iconForHomeOffice3})
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(28, 25)
        Me.ToolStripMenuItem1.ToolTipText = "Установка новой конфигурации"
        '
        'iconHeatProtectFlooding
        '
        Me.iconHeatProtectFlooding.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.iconHeatProtectFlooding.Name = "iconHeatProtectFlooding"
        Me.iconHeatProtectFlooding.Size = New System.Drawing.Size(336, 22)
        Me.iconHeatProtectFlooding.Text = "1) «Управление теплом, защита от затопления»"
        '
        'iconDacha
        '
        Me.iconDacha.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.iconDacha.Name = "iconDacha"
        Me.iconDacha.Size = New System.Drawing.Size(336, 22)
        Me.iconDacha.Text = "2) «Загородный дом»"
        '
        'reliableProtection
        '
        Me.reliableProtection.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.reliableProtection.Name = "reliableProtection"
        Me.reliableProtection.Size = New System.Drawing.Size(336, 22)
        Me.reliableProtection.Text = "3) «Надежная охрана»"
        '
        'iconGuardFire
        '
        Me.iconGuardFire.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.iconGuardFire.Name = "iconGuardFire"
        Me.iconGuardFire.Size = New System.Drawing.Size(336, 22)
        Me.iconGuardFire.Text = "4) «Охрана от пожара»"
        '
        'iconForHomeOffice1
        '
        Me.iconForHomeOffice1.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.iconForHomeOffice1.Name = "iconForHomeOffice1"
        Me.iconForHomeOffice1.Size = New System.Drawing.Size(336, 22)
        Me.iconForHomeOffice1.Text = "5) ""Для дома и офиса"" вариант 1"
        '
        'iconForHomeOffice2NotMinZone
        '
        Me.iconForHomeOffice2NotMinZone.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.iconForHomeOffice2NotMinZone.Name = "iconForHomeOffice2NotMinZone"
        Me.iconForHomeOffice2NotMinZone.Size = New System.Drawing.Size(336, 22)
        Me.iconForHomeOffice2NotMinZone.Text = "6) ""Для дома и офиса"" вариант 2"
        '
        'iconForHomeOffice3
        '
        Me.iconForHomeOffice3.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.iconForHomeOffice3.Name = "iconForHomeOffice3"
        Me.iconForHomeOffice3.Size = New System.Drawing.Size(336, 22)
        Me.iconForHomeOffice3.Text = "7) ""Для дома и офиса"" вариант 3"
        '
        'ToolStripDropDownButton3
        '
        Me.ToolStripDropDownButton3.BackColor = System.Drawing.Color.YellowGreen
        Me.ToolStripDropDownButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ВидПрограммыToolStripMenuItem, Me.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem1})
        Me.ToolStripDropDownButton3.Image = CType(resources.GetObject("ToolStripDropDownButton3.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        Me.ToolStripDropDownButton3.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripDropDownButton3.Text = "ToolStripDropDownButton3"
        Me.ToolStripDropDownButton3.ToolTipText = "Настройка - вспомогательные функции"
        '
        'ВидПрограммыToolStripMenuItem
        '
        Me.ВидПрограммыToolStripMenuItem.BackColor = System.Drawing.Color.YellowGreen
        Me.ВидПрограммыToolStripMenuItem.Name = "ВидПрограммыToolStripMenuItem"
        Me.ВидПрограммыToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.ВидПрограммыToolStripMenuItem.Text = "Вид программы"
        '
        'УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem1
        '
        Me.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem1.BackColor = System.Drawing.Color.YellowGreen
        Me.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem1.Name = "УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem1"
        Me.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem1.Size = New System.Drawing.Size(328, 22)
        Me.УстановкаЧасовРеальногоВремениПрибораToolStripMenuItem1.Text = "Установка часов реального времени прибора"
        '
        'tsbReadConf
        '
        Me.tsbReadConf.BackColor = System.Drawing.Color.YellowGreen
        Me.tsbReadConf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbReadConf.Image = CType(resources.GetObject("tsbReadConf.Image"), System.Drawing.Image)
        Me.tsbReadConf.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReadConf.Name = "tsbReadConf"
        Me.tsbReadConf.Size = New System.Drawing.Size(23, 22)
        Me.tsbReadConf.Text = "Чтение параметров"
        Me.tsbReadConf.ToolTipText = "Чтение параметров из прибора"
        '
        'tsbWriteConf
        '
        Me.tsbWriteConf.BackColor = System.Drawing.Color.YellowGreen
        Me.tsbWriteConf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbWriteConf.Image = CType(resources.GetObject("tsbWriteConf.Image"), System.Drawing.Image)
        Me.tsbWriteConf.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbWriteConf.Name = "tsbWriteConf"
        Me.tsbWriteConf.Size = New System.Drawing.Size(23, 22)
        Me.tsbWriteConf.Text = "Запись параметров"
        Me.tsbWriteConf.ToolTipText = "Запись параметров в прибор"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.BackColor = System.Drawing.Color.YellowGreen
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton5.Text = "ToolStripButton5"
        Me.ToolStripButton5.ToolTipText = "Контроль температуры: просмотр и установка значений термодатчиков"
        '
        'journalEvent
        '
        Me.journalEvent.BackColor = System.Drawing.Color.YellowGreen
        Me.journalEvent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.journalEvent.Image = CType(resources.GetObject("journalEvent.Image"), System.Drawing.Image)
        Me.journalEvent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.journalEvent.Name = "journalEvent"
        Me.journalEvent.Size = New System.Drawing.Size(23, 22)
        Me.journalEvent.Text = "Журнал событий"
        Me.journalEvent.ToolTipText = "Зафиксированные на приборе события, и прочтённые из него."
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.BackColor = System.Drawing.Color.YellowGreen
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Text = "ToolStripButton6"
        Me.ToolStripButton6.ToolTipText = "О программе"
        '
        'btnNewChgDivsn
        '
        Me.btnNewChgDivsn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewChgDivsn.Location = New System.Drawing.Point(6, 197)
        Me.btnNewChgDivsn.Name = "btnNewChgDivsn"
        Me.btnNewChgDivsn.Size = New System.Drawing.Size(74, 36)
        Me.btnNewChgDivsn.TabIndex = 107
        Me.btnNewChgDivsn.Text = "Изменить (добавить)"
        Me.btnNewChgDivsn.UseVisualStyleBackColor = True
        '
        'btnCancelDivsn
        '
        Me.btnCancelDivsn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelDivsn.Enabled = False
        Me.btnCancelDivsn.Location = New System.Drawing.Point(86, 197)
        Me.btnCancelDivsn.Name = "btnCancelDivsn"
        Me.btnCancelDivsn.Size = New System.Drawing.Size(74, 36)
        Me.btnCancelDivsn.TabIndex = 108
        Me.btnCancelDivsn.Text = "Отменить"
        Me.btnCancelDivsn.UseVisualStyleBackColor = True
        '
        'commentDivisions
        '
        Me.commentDivisions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.commentDivisions.AutoSize = True
        Me.commentDivisions.Location = New System.Drawing.Point(5, 178)
        Me.commentDivisions.Name = "commentDivisions"
        Me.commentDivisions.Size = New System.Drawing.Size(435, 13)
        Me.commentDivisions.TabIndex = 106
        Me.commentDivisions.Text = "Типы разделов: Охранный, Охранный - Точка доступа, Пожарный, Технологический"
        '
        'btnOkDevice
        '
        Me.btnOkDevice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOkDevice.Enabled = False
        Me.btnOkDevice.Location = New System.Drawing.Point(244, 198)
        Me.btnOkDevice.Name = "btnOkDevice"
        Me.btnOkDevice.Size = New System.Drawing.Size(75, 35)
        Me.btnOkDevice.TabIndex = 28
        Me.btnOkDevice.Text = "Применить"
        Me.btnOkDevice.UseVisualStyleBackColor = True
        '
        'btnChgDevice
        '
        Me.btnChgDevice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnChgDevice.Location = New System.Drawing.Point(10, 197)
        Me.btnChgDevice.Name = "btnChgDevice"
        Me.btnChgDevice.Size = New System.Drawing.Size(74, 36)
        Me.btnChgDevice.TabIndex = 26
        Me.btnChgDevice.Text = "Изменить"
        Me.btnChgDevice.UseVisualStyleBackColor = True
        '
        'btnDelAllDevice
        '
        Me.btnDelAllDevice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelAllDevice.Location = New System.Drawing.Point(600, 197)
        Me.btnDelAllDevice.Name = "btnDelAllDevice"
        Me.btnDelAllDevice.Size = New System.Drawing.Size(83, 36)
        Me.btnDelAllDevice.TabIndex = 155
        Me.btnDelAllDevice.Text = "Удалить все приборы"
        Me.btnDelAllDevice.UseVisualStyleBackColor = True
        '
        'newDevice
        '
        Me.newDevice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.newDevice.Location = New System.Drawing.Point(88, 198)
        Me.newDevice.Name = "newDevice"
        Me.newDevice.Size = New System.Drawing.Size(74, 35)
        Me.newDevice.TabIndex = 154
        Me.newDevice.Text = "Новый"
        Me.newDevice.UseVisualStyleBackColor = True
        '
        'btnExtraDevices
        '
        Me.btnExtraDevices.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExtraDevices.Location = New System.Drawing.Point(372, 197)
        Me.btnExtraDevices.Name = "btnExtraDevices"
        Me.btnExtraDevices.Size = New System.Drawing.Size(96, 36)
        Me.btnExtraDevices.TabIndex = 30
        Me.btnExtraDevices.Text = "Дополнительно"
        Me.btnExtraDevices.UseVisualStyleBackColor = True
        '
        'lbDevices
        '
        Me.lbDevices.AutoSize = True
        Me.lbDevices.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbDevices.Location = New System.Drawing.Point(7, 3)
        Me.lbDevices.Name = "lbDevices"
        Me.lbDevices.Size = New System.Drawing.Size(74, 16)
        Me.lbDevices.TabIndex = 25
        Me.lbDevices.Text = "Приборы"
        '
        'btnDelDevice
        '
        Me.btnDelDevice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelDevice.Location = New System.Drawing.Point(504, 197)
        Me.btnDelDevice.Name = "btnDelDevice"
        Me.btnDelDevice.Size = New System.Drawing.Size(83, 36)
        Me.btnDelDevice.TabIndex = 29
        Me.btnDelDevice.Text = "Удалить прибор"
        Me.btnDelDevice.UseVisualStyleBackColor = True
        '
        'tableTel_GrpEvents
        '
        Me.tableTel_GrpEvents.AllowUserToAddRows = False
        Me.tableTel_GrpEvents.AllowUserToOrderColumns = True
        Me.tableTel_GrpEvents.AllowUserToResizeRows = False
        Me.tableTel_GrpEvents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tableTel_GrpEvents.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tableTel_GrpEvents.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.tableTel_GrpEvents.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tableTel_GrpEvents.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.tableTel_GrpEvents.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tableTel_GrpEvents.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codeTelCall, Me.number, Me.numberTel, Me.Group1, Me.Group2, Me.Group3, Me.Group4, Me.Group5, Me.Group6, Me.Group7, Me.Group8, Me.ProlongationTelCall, Me.numZone, Me.abonent, Me.onPult})
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tableTel_GrpEvents.DefaultCellStyle = DataGridViewCellStyle34
        Me.tableTel_GrpEvents.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.tableTel_GrpEvents.GridColor = System.Drawing.Color.DarkKhaki
        Me.tableTel_GrpEvents.Location = New System.Drawing.Point(7, 26)
        Me.tableTel_GrpEvents.MultiSelect = False
        Me.tableTel_GrpEvents.Name = "tableTel_GrpEvents"
        Me.tableTel_GrpEvents.ReadOnly = True
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle35.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle35.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle35.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle35.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tableTel_GrpEvents.RowHeadersDefaultCellStyle = DataGridViewCellStyle35
        Me.tableTel_GrpEvents.RowHeadersVisible = False
        Me.tableTel_GrpEvents.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.PaleTurquoise
        Me.tableTel_GrpEvents.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.tableTel_GrpEvents.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tableTel_GrpEvents.Size = New System.Drawing.Size(680, 219)
        Me.tableTel_GrpEvents.TabIndex = 105
        '
        'codeTelCall
        '
        Me.codeTelCall.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.codeTelCall.Frozen = True
        Me.codeTelCall.HeaderText = "КодТелефонаДозвона"
        Me.codeTelCall.Name = "codeTelCall"
        Me.codeTelCall.ReadOnly = True
        Me.codeTelCall.Visible = False
        '
        'number
        '
        Me.number.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.number.DefaultCellStyle = DataGridViewCellStyle44
        Me.number.Frozen = True
        Me.number.HeaderText = "№"
        Me.number.MinimumWidth = 20
        Me.number.Name = "number"
        Me.number.ReadOnly = True
        Me.number.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.number.ToolTipText = "Порядковый номер"
        Me.number.Width = 20
        '
        'numberTel
        '
        Me.numberTel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle45.NullValue = Nothing
        Me.numberTel.DefaultCellStyle = DataGridViewCellStyle45
        Me.numberTel.Frozen = True
        Me.numberTel.HeaderText = "Номер телефона"
        Me.numberTel.MaxInputLength = 20
        Me.numberTel.MinimumWidth = 100
        Me.numberTel.Name = "numberTel"
        Me.numberTel.ReadOnly = True
        Me.numberTel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.numberTel.ToolTipText = "Номер телефона с префиксом "
        '
        'Group1
        '
        Me.Group1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Group1.DefaultCellStyle = DataGridViewCellStyle30
        Me.Group1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Group1.Frozen = True
        Me.Group1.HeaderText = "Гр.1"
        Me.Group1.Items.AddRange(New Object() {"S", "V", "W", "-"})
        Me.Group1.MinimumWidth = 39
        Me.Group1.Name = "Group1"
        Me.Group1.ReadOnly = True
        Me.Group1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Group1.ToolTipText = "Группа - «Постановка на охрану, снятие с охраны»"
        Me.Group1.Width = 40
        '
        'Group2
        '
        Me.Group2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Group2.DefaultCellStyle = DataGridViewCellStyle19
        Me.Group2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Group2.Frozen = True
        Me.Group2.HeaderText = "Гр.2"
        Me.Group2.Items.AddRange(New Object() {"S", "V", "W", "-"})
        Me.Group2.MinimumWidth = 39
        Me.Group2.Name = "Group2"
        Me.Group2.ReadOnly = True
        Me.Group2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Group2.ToolTipText = "Группа - «Тревожная»"
        Me.Group2.Width = 39
        '
        'Group3
        '
        Me.Group3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Group3.DefaultCellStyle = DataGridViewCellStyle33
        Me.Group3.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Group3.Frozen = True
        Me.Group3.HeaderText = "Гр.3"
        Me.Group3.Items.AddRange(New Object() {"S", "V", "W", "-"})
        Me.Group3.MinimumWidth = 39
        Me.Group3.Name = "Group3"
        Me.Group3.ReadOnly = True
        Me.Group3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Group3.ToolTipText = "Группа - «Пожарная 1 »"
        Me.Group3.Width = 39
        '
        'Group4
        '
        Me.Group4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Group4.DefaultCellStyle = DataGridViewCellStyle31
        Me.Group4.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Group4.Frozen = True
        Me.Group4.HeaderText = "Гр.4"
        Me.Group4.Items.AddRange(New Object() {"S", "V", "W", "-"})
        Me.Group4.MinimumWidth = 39
        Me.Group4.Name = "Group4"
        Me.Group4.ReadOnly = True
        Me.Group4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Group4.ToolTipText = "Группа - «Пожарная 2 »"
        Me.Group4.Width = 39
        '
        'Group5
        '
        Me.Group5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Group5.DefaultCellStyle = DataGridViewCellStyle32
        Me.Group5.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Group5.Frozen = True
        Me.Group5.HeaderText = "Гр.5"
        Me.Group5.Items.AddRange(New Object() {"S", "V", "W", "-"})
        Me.Group5.MinimumWidth = 39
        Me.Group5.Name = "Group5"
        Me.Group5.ReadOnly = True
        Me.Group5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Group5.ToolTipText = "Группа - «Техническая »"
        Me.Group5.Width = 39
        '
        'Group6
        '
        Me.Group6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Group6.DefaultCellStyle = DataGridViewCellStyle2
        Me.Group6.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Group6.Frozen = True
        Me.Group6.HeaderText = "Гр.6"
        Me.Group6.Items.AddRange(New Object() {"S", "V", "W", "-"})
        Me.Group6.MinimumWidth = 39
        Me.Group6.Name = "Group6"
        Me.Group6.ReadOnly = True
        Me.Group6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Group6.ToolTipText = "Группа - «Состояние сети питания »"
        Me.Group6.Width = 39
        '
        'Group7
        '
        Me.Group7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Group7.DefaultCellStyle = DataGridViewCellStyle3
        Me.Group7.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Group7.Frozen = True
        Me.Group7.HeaderText = "Гр.7"
        Me.Group7.Items.AddRange(New Object() {"S", "V", "W", "-"})
        Me.Group7.MinimumWidth = 39
        Me.Group7.Name = "Group7"
        Me.Group7.ReadOnly = True
        Me.Group7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Group7.ToolTipText = "Группа - «Состояние аккумулятора »"
        Me.Group7.Width = 39
        '
        'Group8
        '
        Me.Group8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Group8.DefaultCellStyle = DataGridViewCellStyle4
        Me.Group8.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Group8.Frozen = True
        Me.Group8.HeaderText = "Гр.8"
        Me.Group8.Items.AddRange(New Object() {"S", "-"})
        Me.Group8.MinimumWidth = 35
        Me.Group8.Name = "Group8"
        Me.Group8.ReadOnly = True
        Me.Group8.ToolTipText = "Группа - «Ответы на запросы »"
        Me.Group8.Width = 35
        '
        'ProlongationTelCall
        '
        Me.ProlongationTelCall.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ProlongationTelCall.Frozen = True
        Me.ProlongationTelCall.HeaderText = "Обяз. доставка"
        Me.ProlongationTelCall.MinimumWidth = 95
        Me.ProlongationTelCall.Name = "ProlongationTelCall"
        Me.ProlongationTelCall.ReadOnly = True
        Me.ProlongationTelCall.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProlongationTelCall.ToolTipText = "Продолжать или нет дозвон"
        '
        'numZone
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.numZone.DefaultCellStyle = DataGridViewCellStyle9
        Me.numZone.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.numZone.HeaderText = "№зоны"
        Me.numZone.Items.AddRange(New Object() {"-", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.numZone.Name = "numZone"
        Me.numZone.ReadOnly = True
        Me.numZone.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.numZone.ToolTipText = "№зоны - зона срабатывание на которой события, приведет к звонку на указанный тел" & _
            "ефон."
        '
        'abonent
        '
        Me.abonent.HeaderText = "Абонент"
        Me.abonent.MaxInputLength = 100
        Me.abonent.MinimumWidth = 40
        Me.abonent.Name = "abonent"
        Me.abonent.ReadOnly = True
        Me.abonent.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.abonent.ToolTipText = "'Кому' или 'куда' звонить"
        '
        'onPult
        '
        Me.onPult.HeaderText = "На пульт"
        Me.onPult.Name = "onPult"
        Me.onPult.ReadOnly = True
        Me.onPult.Visible = False
        '
        'SplitHztDevZone
        '
        Me.SplitHztDevZone.BackColor = System.Drawing.Color.MediumAquamarine
        Me.SplitHztDevZone.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitHztDevZone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitHztDevZone.Location = New System.Drawing.Point(0, 49)
        Me.SplitHztDevZone.Margin = New System.Windows.Forms.Padding(5)
        Me.SplitHztDevZone.Name = "SplitHztDevZone"
        '
        'SplitHztDevZone.Panel1
        '
        Me.SplitHztDevZone.Panel1.Controls.Add(Me.SplitVtlDevice)
        '
        'SplitHztDevZone.Panel2
        '
        Me.SplitHztDevZone.Panel2.Controls.Add(Me.SplitVtlDivisionZones)
        Me.SplitHztDevZone.Size = New System.Drawing.Size(1282, 653)
        Me.SplitHztDevZone.SplitterDistance = 697
        Me.SplitHztDevZone.TabIndex = 3
        '
        'SplitVtlDevice
        '
        Me.SplitVtlDevice.BackColor = System.Drawing.Color.MediumAquamarine
        Me.SplitVtlDevice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitVtlDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitVtlDevice.Location = New System.Drawing.Point(0, 0)
        Me.SplitVtlDevice.Name = "SplitVtlDevice"
        Me.SplitVtlDevice.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitVtlDevice.Panel1
        '
        Me.SplitVtlDevice.Panel1.BackColor = System.Drawing.Color.PaleTurquoise
        Me.SplitVtlDevice.Panel1.Controls.Add(Me.btnDelAllDevice)
        Me.SplitVtlDevice.Panel1.Controls.Add(Me.newDevice)
        Me.SplitVtlDevice.Panel1.Controls.Add(Me.btnExtraDevices)
        Me.SplitVtlDevice.Panel1.Controls.Add(Me.lbDevices)
        Me.SplitVtlDevice.Panel1.Controls.Add(Me.btnDelDevice)
        Me.SplitVtlDevice.Panel1.Controls.Add(Me.tableAllDevices)
        Me.SplitVtlDevice.Panel1.Controls.Add(Me.btnOkDevice)
        Me.SplitVtlDevice.Panel1.Controls.Add(Me.btnChgDevice)
        Me.SplitVtlDevice.Panel1.Controls.Add(Me.btnCancelDev)
        Me.SplitVtlDevice.Panel1MinSize = 122
        '
        'SplitVtlDevice.Panel2
        '
        Me.SplitVtlDevice.Panel2.BackColor = System.Drawing.Color.PaleTurquoise
        Me.SplitVtlDevice.Panel2.Controls.Add(Me.Label3)
        Me.SplitVtlDevice.Panel2.Controls.Add(Me.Label2)
        Me.SplitVtlDevice.Panel2.Controls.Add(Me.tableTel_GrpEvents)
        Me.SplitVtlDevice.Panel2.Controls.Add(Me.commentTypeRing)
        Me.SplitVtlDevice.Panel2.Controls.Add(Me.comntValueGroupRing)
        Me.SplitVtlDevice.Panel2.Controls.Add(Me.panelChangeTelCall)
        Me.SplitVtlDevice.Panel2.Controls.Add(Me.panelMoveTelCall)
        Me.SplitVtlDevice.Panel2.Controls.Add(Me.lbMainParamDev)
        Me.SplitVtlDevice.Panel2MinSize = 150
        Me.SplitVtlDevice.Size = New System.Drawing.Size(697, 653)
        Me.SplitVtlDevice.SplitterDistance = 241
        Me.SplitVtlDevice.SplitterIncrement = 22
        Me.SplitVtlDevice.TabIndex = 0
        '
        'btnCancelDev
        '
        Me.btnCancelDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelDev.Enabled = False
        Me.btnCancelDev.Location = New System.Drawing.Point(166, 198)
        Me.btnCancelDev.Name = "btnCancelDev"
        Me.btnCancelDev.Size = New System.Drawing.Size(74, 35)
        Me.btnCancelDev.TabIndex = 27
        Me.btnCancelDev.Text = "Отменить"
        Me.btnCancelDev.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 329)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(350, 13)
        Me.Label3.TabIndex = 122
        Me.Label3.Text = "Номер сотового телефона вводится с префиксом. Для России: +7;"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 342)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(306, 13)
        Me.Label2.TabIndex = 121
        Me.Label2.Text = "Например: +7912-345-6789. Разделители в номере: "" "", ""-""."
        '
        'commentTypeRing
        '
        Me.commentTypeRing.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.commentTypeRing.AutoSize = True
        Me.commentTypeRing.Location = New System.Drawing.Point(5, 302)
        Me.commentTypeRing.Name = "commentTypeRing"
        Me.commentTypeRing.Size = New System.Drawing.Size(515, 13)
        Me.commentTypeRing.TabIndex = 119
        Me.commentTypeRing.Text = "S - SMS;   V - Речевое сообщение;   W - SMS и Речевое сообщение; "" - "" - сообщени" & _
            "я не передаются"
        '
        'comntValueGroupRing
        '
        Me.comntValueGroupRing.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comntValueGroupRing.AutoSize = True
        Me.comntValueGroupRing.Location = New System.Drawing.Point(5, 315)
        Me.comntValueGroupRing.Name = "comntValueGroupRing"
        Me.comntValueGroupRing.Size = New System.Drawing.Size(375, 13)
        Me.comntValueGroupRing.TabIndex = 118
        Me.comntValueGroupRing.Text = "События групп { Гр.1, Гр.2 ... Гр.8 } смотри во всплывающих подсказках"
        '
        'panelChangeTelCall
        '
        Me.panelChangeTelCall.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelChangeTelCall.Controls.Add(Me.btnDelAllTelDev)
        Me.panelChangeTelCall.Controls.Add(Me.btnOkTelDev)
        Me.panelChangeTelCall.Controls.Add(Me.btnCancelTelDev)
        Me.panelChangeTelCall.Controls.Add(Me.btnChgTelDev)
        Me.panelChangeTelCall.Controls.Add(Me.btnExtraDev)
        Me.panelChangeTelCall.Controls.Add(Me.btnDelTelDev)
        Me.panelChangeTelCall.Location = New System.Drawing.Point(4, 357)
        Me.panelChangeTelCall.Name = "panelChangeTelCall"
        Me.panelChangeTelCall.Size = New System.Drawing.Size(679, 42)
        Me.panelChangeTelCall.TabIndex = 72
        '
        'btnDelAllTelDev
        '
        Me.btnDelAllTelDev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelAllTelDev.Location = New System.Drawing.Point(576, 3)
        Me.btnDelAllTelDev.Name = "btnDelAllTelDev"
        Me.btnDelAllTelDev.Size = New System.Drawing.Size(96, 36)
        Me.btnDelAllTelDev.TabIndex = 105
        Me.btnDelAllTelDev.Text = "Удалить все телефоны"
        Me.btnDelAllTelDev.UseVisualStyleBackColor = True
        '
        'panelMoveTelCall
        '
        Me.panelMoveTelCall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelMoveTelCall.Controls.Add(Me.moveRecTelCall)
        Me.panelMoveTelCall.Controls.Add(Me.cancelMoveRecTelCall)
        Me.panelMoveTelCall.Controls.Add(Me.okMoveRecTelCall)
        Me.panelMoveTelCall.Controls.Add(Me.downRecTel)
        Me.panelMoveTelCall.Controls.Add(Me.upRecTel)
        Me.panelMoveTelCall.Location = New System.Drawing.Point(384, 326)
        Me.panelMoveTelCall.Name = "panelMoveTelCall"
        Me.panelMoveTelCall.Size = New System.Drawing.Size(299, 36)
        Me.panelMoveTelCall.TabIndex = 117
        '
        'lbMainParamDev
        '
        Me.lbMainParamDev.AutoSize = True
        Me.lbMainParamDev.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbMainParamDev.Location = New System.Drawing.Point(7, 6)
        Me.lbMainParamDev.Name = "lbMainParamDev"
        Me.lbMainParamDev.Size = New System.Drawing.Size(159, 16)
        Me.lbMainParamDev.TabIndex = 104
        Me.lbMainParamDev.Text = "Параметры дозвона"
        '
        'SplitVtlDivisionZones
        '
        Me.SplitVtlDivisionZones.BackColor = System.Drawing.Color.MediumAquamarine
        Me.SplitVtlDivisionZones.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitVtlDivisionZones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitVtlDivisionZones.Location = New System.Drawing.Point(0, 0)
        Me.SplitVtlDivisionZones.Name = "SplitVtlDivisionZones"
        Me.SplitVtlDivisionZones.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitVtlDivisionZones.Panel1
        '
        Me.SplitVtlDivisionZones.Panel1.BackColor = System.Drawing.Color.PaleTurquoise
        Me.SplitVtlDivisionZones.Panel1.Controls.Add(Me.btnDelDivsn)
        Me.SplitVtlDivisionZones.Panel1.Controls.Add(Me.tableDivisions)
        Me.SplitVtlDivisionZones.Panel1.Controls.Add(Me.lbDivisions)
        Me.SplitVtlDivisionZones.Panel1.Controls.Add(Me.btnOkDivsn)
        Me.SplitVtlDivisionZones.Panel1.Controls.Add(Me.commentDivisions)
        Me.SplitVtlDivisionZones.Panel1.Controls.Add(Me.btnCancelDivsn)
        Me.SplitVtlDivisionZones.Panel1.Controls.Add(Me.btnNewChgDivsn)
        Me.SplitVtlDivisionZones.Panel1MinSize = 200
        '
        'SplitVtlDivisionZones.Panel2
        '
        Me.SplitVtlDivisionZones.Panel2.BackColor = System.Drawing.Color.PaleTurquoise
        Me.SplitVtlDivisionZones.Panel2.Controls.Add(Me.btnExtraZone)
        Me.SplitVtlDivisionZones.Panel2.Controls.Add(Me.commentTableZones)
        Me.SplitVtlDivisionZones.Panel2.Controls.Add(Me.btnKeysZone)
        Me.SplitVtlDivisionZones.Panel2.Controls.Add(Me.btnOkZone)
        Me.SplitVtlDivisionZones.Panel2.Controls.Add(Me.btnCancelZone)
        Me.SplitVtlDivisionZones.Panel2.Controls.Add(Me.btnNewChgZone)
        Me.SplitVtlDivisionZones.Panel2.Controls.Add(Me.lbZones)
        Me.SplitVtlDivisionZones.Panel2.Controls.Add(Me.tableZones)
        Me.SplitVtlDivisionZones.Panel2MinSize = 150
        Me.SplitVtlDivisionZones.Size = New System.Drawing.Size(581, 653)
        Me.SplitVtlDivisionZones.SplitterDistance = 241
        Me.SplitVtlDivisionZones.SplitterIncrement = 22
        Me.SplitVtlDivisionZones.TabIndex = 0
        '
        'btnDelDivsn
        '
        Me.btnDelDivsn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelDivsn.Location = New System.Drawing.Point(460, 197)
        Me.btnDelDivsn.Name = "btnDelDivsn"
        Me.btnDelDivsn.Size = New System.Drawing.Size(97, 36)
        Me.btnDelDivsn.TabIndex = 111
        Me.btnDelDivsn.Text = "Удалить раздел"
        Me.btnDelDivsn.UseVisualStyleBackColor = True
        '
        'tableDivisions
        '
        Me.tableDivisions.AllowUserToAddRows = False
        Me.tableDivisions.AllowUserToOrderColumns = True
        Me.tableDivisions.AllowUserToResizeRows = False
        Me.tableDivisions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tableDivisions.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tableDivisions.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.tableDivisions.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle36.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle36.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle36.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle36.SelectionForeColor = System.Drawing.SystemColors.ButtonHighlight
        DataGridViewCellStyle36.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tableDivisions.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle36
        Me.tableDivisions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tableDivisions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codeDivis, Me.numberDivision, Me.TypeDivision, Me.NameDivision, Me.keyDivision})
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.MenuHighlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tableDivisions.DefaultCellStyle = DataGridViewCellStyle29
        Me.tableDivisions.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.tableDivisions.GridColor = System.Drawing.Color.DarkKhaki
        Me.tableDivisions.Location = New System.Drawing.Point(6, 33)
        Me.tableDivisions.MultiSelect = False
        Me.tableDivisions.Name = "tableDivisions"
        Me.tableDivisions.ReadOnly = True
        Me.tableDivisions.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle38.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle38.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tableDivisions.RowHeadersDefaultCellStyle = DataGridViewCellStyle38
        Me.tableDivisions.RowHeadersVisible = False
        Me.tableDivisions.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.PaleTurquoise
        Me.tableDivisions.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.tableDivisions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tableDivisions.Size = New System.Drawing.Size(569, 141)
        Me.tableDivisions.TabIndex = 104
        '
        'codeDivis
        '
        Me.codeDivis.Frozen = True
        Me.codeDivis.HeaderText = "Код Раздела"
        Me.codeDivis.Name = "codeDivis"
        Me.codeDivis.ReadOnly = True
        Me.codeDivis.Visible = False
        '
        'numberDivision
        '
        Me.numberDivision.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.numberDivision.DefaultCellStyle = DataGridViewCellStyle37
        Me.numberDivision.Frozen = True
        Me.numberDivision.HeaderText = "№"
        Me.numberDivision.MinimumWidth = 20
        Me.numberDivision.Name = "numberDivision"
        Me.numberDivision.ReadOnly = True
        Me.numberDivision.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.numberDivision.ToolTipText = "Порядковый номер"
        Me.numberDivision.Width = 20
        '
        'TypeDivision
        '
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle41.NullValue = "-"
        Me.TypeDivision.DefaultCellStyle = DataGridViewCellStyle41
        Me.TypeDivision.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.TypeDivision.HeaderText = "Тип"
        Me.TypeDivision.Items.AddRange(New Object() {"Охранный", "Пожарный", "Технологический", "Неиспользуемый"})
        Me.TypeDivision.MinimumWidth = 120
        Me.TypeDivision.Name = "TypeDivision"
        Me.TypeDivision.ReadOnly = True
        Me.TypeDivision.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TypeDivision.ToolTipText = "Тип раздела"
        '
        'NameDivision
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NameDivision.DefaultCellStyle = DataGridViewCellStyle20
        Me.NameDivision.HeaderText = "Наименование"
        Me.NameDivision.MaxInputLength = 100
        Me.NameDivision.MinimumWidth = 150
        Me.NameDivision.Name = "NameDivision"
        Me.NameDivision.ReadOnly = True
        Me.NameDivision.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NameDivision.ToolTipText = "Наименование раздела"
        '
        'keyDivision
        '
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.keyDivision.DefaultCellStyle = DataGridViewCellStyle42
        Me.keyDivision.HeaderText = "Ключи"
        Me.keyDivision.MinimumWidth = 184
        Me.keyDivision.Name = "keyDivision"
        Me.keyDivision.ReadOnly = True
        Me.keyDivision.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.keyDivision.ToolTipText = "Ключи раздела (номера ключей - всех зон входящих в раздел)"
        '
        'lbDivisions
        '
        Me.lbDivisions.AutoSize = True
        Me.lbDivisions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbDivisions.Location = New System.Drawing.Point(3, 3)
        Me.lbDivisions.Name = "lbDivisions"
        Me.lbDivisions.Size = New System.Drawing.Size(73, 16)
        Me.lbDivisions.TabIndex = 105
        Me.lbDivisions.Text = "Разделы"
        '
        'btnOkDivsn
        '
        Me.btnOkDivsn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOkDivsn.Enabled = False
        Me.btnOkDivsn.Location = New System.Drawing.Point(166, 197)
        Me.btnOkDivsn.Name = "btnOkDivsn"
        Me.btnOkDivsn.Size = New System.Drawing.Size(75, 36)
        Me.btnOkDivsn.TabIndex = 109
        Me.btnOkDivsn.Text = "Применить"
        Me.btnOkDivsn.UseVisualStyleBackColor = True
        '
        'btnKeysZone
        '
        Me.btnKeysZone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnKeysZone.Location = New System.Drawing.Point(460, 357)
        Me.btnKeysZone.Name = "btnKeysZone"
        Me.btnKeysZone.Size = New System.Drawing.Size(97, 36)
        Me.btnKeysZone.TabIndex = 70
        Me.btnKeysZone.Text = "Ключи"
        Me.btnKeysZone.UseVisualStyleBackColor = True
        '
        'btnCancelZone
        '
        Me.btnCancelZone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelZone.Enabled = False
        Me.btnCancelZone.Location = New System.Drawing.Point(88, 357)
        Me.btnCancelZone.Name = "btnCancelZone"
        Me.btnCancelZone.Size = New System.Drawing.Size(74, 36)
        Me.btnCancelZone.TabIndex = 68
        Me.btnCancelZone.Text = "Отменить"
        Me.btnCancelZone.UseVisualStyleBackColor = True
        '
        'btnNewChgZone
        '
        Me.btnNewChgZone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewChgZone.Location = New System.Drawing.Point(8, 357)
        Me.btnNewChgZone.Name = "btnNewChgZone"
        Me.btnNewChgZone.Size = New System.Drawing.Size(73, 36)
        Me.btnNewChgZone.TabIndex = 67
        Me.btnNewChgZone.Text = "Изменить (добавить)"
        Me.btnNewChgZone.UseVisualStyleBackColor = True
        '
        'lbZones
        '
        Me.lbZones.AutoSize = True
        Me.lbZones.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbZones.Location = New System.Drawing.Point(5, 7)
        Me.lbZones.Name = "lbZones"
        Me.lbZones.Size = New System.Drawing.Size(46, 16)
        Me.lbZones.TabIndex = 66
        Me.lbZones.Text = "Зоны"
        '
        'tableZones
        '
        Me.tableZones.AllowUserToAddRows = False
        Me.tableZones.AllowUserToOrderColumns = True
        Me.tableZones.AllowUserToResizeRows = False
        Me.tableZones.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tableZones.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tableZones.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.tableZones.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tableZones.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.tableZones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tableZones.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.codeZone, Me.numberZone, Me.typeZone, Me.nameZone, Me.Parametr, Me.Division, Me.KeysZone, Me.sms})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tableZones.DefaultCellStyle = DataGridViewCellStyle12
        Me.tableZones.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.tableZones.GridColor = System.Drawing.Color.DarkKhaki
        Me.tableZones.Location = New System.Drawing.Point(6, 26)
        Me.tableZones.MultiSelect = False
        Me.tableZones.Name = "tableZones"
        Me.tableZones.ReadOnly = True
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tableZones.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.tableZones.RowHeadersVisible = False
        Me.tableZones.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.PaleTurquoise
        Me.tableZones.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.tableZones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tableZones.Size = New System.Drawing.Size(565, 158)
        Me.tableZones.TabIndex = 65
        '
        'mainFormVS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Green
        Me.ClientSize = New System.Drawing.Size(1282, 702)
        Me.Controls.Add(Me.SplitHztDevZone)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "mainFormVS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "КОНФИГУРАТОР программа конфигурирования прибора «ZALRETIA ДОМ - GSM"""
        CType(Me.tableAllDevices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.tableTel_GrpEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitHztDevZone.Panel1.ResumeLayout(False)
        Me.SplitHztDevZone.Panel2.ResumeLayout(False)
        Me.SplitHztDevZone.ResumeLayout(False)
        Me.SplitVtlDevice.Panel1.ResumeLayout(False)
        Me.SplitVtlDevice.Panel1.PerformLayout()
        Me.SplitVtlDevice.Panel2.ResumeLayout(False)
        Me.SplitVtlDevice.Panel2.PerformLayout()
        Me.SplitVtlDevice.ResumeLayout(False)
        Me.panelChangeTelCall.ResumeLayout(False)
        Me.panelMoveTelCall.ResumeLayout(False)
        Me.SplitVtlDivisionZones.Panel1.ResumeLayout(False)
        Me.SplitVtlDivisionZones.Panel1.PerformLayout()
        Me.SplitVtlDivisionZones.Panel2.ResumeLayout(False)
        Me.SplitVtlDivisionZones.Panel2.PerformLayout()
        Me.SplitVtlDivisionZones.ResumeLayout(False)
        CType(Me.tableDivisions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tableZones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
