Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_DEV_MiniMapScreenshoter
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label_info = New System.Windows.Forms.Label()
        Me.Label_HotKeys = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(287, 60)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Для снятия скриншота с экрана " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ис" &
    "пользуйте сочетание клавиш " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Shift+Z"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(0, 81)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(156, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Развернуть окно клиента"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(155, 81)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(72, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "1024х768"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(226, 81)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(84, 23)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "1792х768"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label_info
        '
        Me.Label_info.AutoSize = True
        Me.Label_info.Location = New System.Drawing.Point(5, 2)
        Me.Label_info.MinimumSize = New System.Drawing.Size(300, 0)
        Me.Label_info.Name = "Label_info"
        Me.Label_info.Size = New System.Drawing.Size(300, 13)
        Me.Label_info.TabIndex = 4
        Me.Label_info.Text = "Label2"
        Me.Label_info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_HotKeys
        '
        Me.Label_HotKeys.AutoSize = True
        Me.Label_HotKeys.Location = New System.Drawing.Point(6, 103)
        Me.Label_HotKeys.MinimumSize = New System.Drawing.Size(300, 0)
        Me.Label_HotKeys.Name = "Label_HotKeys"
        Me.Label_HotKeys.Size = New System.Drawing.Size(300, 13)
        Me.Label_HotKeys.TabIndex = 5
        Me.Label_HotKeys.Text = "           Shift+1                            Shift+2               Shift+3"
        Me.Label_HotKeys.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_DEV_MiniMapScreenshoter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(310, 117)
        Me.Controls.Add(Me.Label_info)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label_HotKeys)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frm_DEV_MiniMapScreenshoter"
        Me.Text = "Миникарты: Скриншотер"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Label_info As Label
    Friend WithEvents Label_HotKeys As Label
End Class
End Namespace
