Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_UI_PopUp_Badge
    Inherits System.Windows.Forms.Form

    'Форма переопределяет метод Dispose для очистки списка компонентов.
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_Описание
        '
        Me.Label_Описание.AutoSize = True
        Me.Label_Описание.Font = New System.Drawing.Font("Cuprum", 11.0!)
        Me.Label_Описание.ForeColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.Label_Описание.Location = New System.Drawing.Point(107, 45)
        Me.Label_Описание.MaximumSize = New System.Drawing.Size(230, 0)
        Me.Label_Описание.MinimumSize = New System.Drawing.Size(230, 0)
        Me.Label_Описание.Name = "Label_Описание"
        Me.Label_Описание.Size = New System.Drawing.Size(230, 17)
        Me.Label_Описание.TabIndex = 8
        Me.Label_Описание.Text = "Label_Описание"
        '
        'Label_Заголовок
        '
        Me.Label_Заголовок.AutoSize = True
        Me.Label_Заголовок.Font = New System.Drawing.Font("Cuprum", 11.0!)
        Me.Label_Заголовок.ForeColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Label_Заголовок.Location = New System.Drawing.Point(107, 21)
        Me.Label_Заголовок.Name = "Label_Заголовок"
        Me.Label_Заголовок.Size = New System.Drawing.Size(101, 17)
        Me.Label_Заголовок.TabIndex = 7
        Me.Label_Заголовок.Text = "Label_Заголовок"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(18, 21)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(80, 80)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'frm_UI_BadgePopUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(27, Byte), Integer), CType(CType(27, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(358, 120)
        Me.Controls.Add(Me.Label_Описание)
        Me.Controls.Add(Me.Label_Заголовок)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_UI_BadgePopUp"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "frm_BadgePopUp"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label_Описание As Label
    Friend WithEvents Label_Заголовок As Label
    Friend WithEvents PictureBox1 As PictureBox
End Class
End Namespace
