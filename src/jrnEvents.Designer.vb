<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class jrnEvents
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(jrnEvents))
        Me.lvJournal = New System.Windows.Forms.ListView()
        Me.chDateTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chEvent = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lbEmpty = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvJournal
        '
        Me.lvJournal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvJournal.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chDateTime, Me.chEvent})
        Me.lvJournal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lvJournal.FullRowSelect = True
        Me.lvJournal.GridLines = True
        Me.lvJournal.HideSelection = False
        Me.lvJournal.Location = New System.Drawing.Point(12, 12)
        Me.lvJournal.MultiSelect = False
        Me.lvJournal.Name = "lvJournal"
        Me.lvJournal.Size = New System.Drawing.Size(576, 336)
        Me.lvJournal.TabIndex = 0
        Me.lvJournal.UseCompatibleStateImageBehavior = False
        Me.lvJournal.View = System.Windows.Forms.View.Details
        '
        'chDateTime
        '
        Me.chDateTime.Text = "Дата и время"
        Me.chDateTime.Width = 130
        '
        'chEvent
        '
        Me.chEvent.Text = "Событие"
        Me.chEvent.Width = 420
        '
        'lbEmpty
        '
        Me.lbEmpty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbEmpty.AutoSize = True
        Me.lbEmpty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbEmpty.ForeColor = System.Drawing.Color.Red
        Me.lbEmpty.Location = New System.Drawing.Point(12, 363)
        Me.lbEmpty.Name = "lbEmpty"
        Me.lbEmpty.Size = New System.Drawing.Size(196, 16)
        Me.lbEmpty.TabIndex = 2
        Me.lbEmpty.Text = "Журнал событий прибора пуст."
        Me.lbEmpty.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(498, 358)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 28)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Закрыть"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'jrnEvents
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(600, 398)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lbEmpty)
        Me.Controls.Add(Me.lvJournal)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 250)
        Me.Name = "jrnEvents"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Журнал событий прибора"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvJournal As System.Windows.Forms.ListView
    Friend WithEvents chDateTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents chEvent As System.Windows.Forms.ColumnHeader
    Friend WithEvents lbEmpty As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
