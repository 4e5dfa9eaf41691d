<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cycleInputKeyViaDevice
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cycleInputKeyViaDevice))
        Me.Label_ = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label_
        '
        Me.Label_.AutoSize = True
        Me.Label_.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_.ForeColor = System.Drawing.Color.Red
        Me.Label_.Location = New System.Drawing.Point(33, 30)
        Me.Label_.Name = "Label_"
        Me.Label_.Size = New System.Drawing.Size(329, 16)
        Me.Label_.TabIndex = 16
        Me.Label_.Text = "Выполняется чтение ключа (ключей) из прибора."
        '
        'cycleInputKeyViaDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 75)
        Me.Controls.Add(Me.Label_)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "cycleInputKeyViaDevice"
        Me.Text = "Циклическое чтение ключей (+30 секунд)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_ As System.Windows.Forms.Label
End Class
