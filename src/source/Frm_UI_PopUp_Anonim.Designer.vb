Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_UI_PopUp_Anonim
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_Описание = New System.Windows.Forms.Label()
        Me.Label_Заголовок = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label_Описание
        '
        Me.Label_Описание.AutoSize = True
        Me.Label_Описание.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Описание.ForeColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.Label_Описание.Location = New System.Drawing.Point(5, 37)
        Me.Label_Описание.MaximumSize = New System.Drawing.Size(230, 0)
        Me.Label_Описание.MinimumSize = New System.Drawing.Size(230, 0)
        Me.Label_Описание.Name = "Label_Описание"
        Me.Label_Описание.Size = New System.Drawing.Size(230, 15)
        Me.Label_Описание.TabIndex = 10
        Me.Label_Описание.Text = "Label_Описание"
        Me.Label_Описание.Visible = False
        '
        'Label_Заголовок
        '
        Me.Label_Заголовок.AutoSize = True
        Me.Label_Заголовок.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Заголовок.ForeColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Label_Заголовок.Location = New System.Drawing.Point(4, 2)
        Me.Label_Заголовок.Name = "Label_Заголовок"
        Me.Label_Заголовок.Size = New System.Drawing.Size(106, 15)
        Me.Label_Заголовок.TabIndex = 9
        Me.Label_Заголовок.Text = "Label_Заголовок"
        Me.Label_Заголовок.Visible = False
        '
        'Frm_UI_PopUp_Anonim
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(27, Byte), Integer), CType(CType(27, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(251, 85)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label_Описание)
        Me.Controls.Add(Me.Label_Заголовок)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Frm_UI_PopUp_Anonim"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Frm_UI_PopUp_Anonim"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_Описание As System.Windows.Forms.Label
    Friend WithEvents Label_Заголовок As System.Windows.Forms.Label
End Class
End Namespace
