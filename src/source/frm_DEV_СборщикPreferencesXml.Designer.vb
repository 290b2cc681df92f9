Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_DEV_СборщикPreferencesXml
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
        Me.Button_SaveBackup = New System.Windows.Forms.Button()
        Me.Button_SaveAnalitic = New System.Windows.Forms.Button()
        Me.Button_OpenFolder = New System.Windows.Forms.Button()
        Me.Button_Delete = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'Button_SaveBackup
        '
        Me.Button_SaveBackup.Location = New System.Drawing.Point(13, 85)
        Me.Button_SaveBackup.Name = "Button_SaveBackup"
        Me.Button_SaveBackup.Size = New System.Drawing.Size(103, 28)
        Me.Button_SaveBackup.TabIndex = 1
        Me.Button_SaveBackup.Text = "Save Backup"
        Me.Button_SaveBackup.UseVisualStyleBackColor = True
        '
        'Button_SaveAnalitic
        '
        Me.Button_SaveAnalitic.Location = New System.Drawing.Point(122, 85)
        Me.Button_SaveAnalitic.Name = "Button_SaveAnalitic"
        Me.Button_SaveAnalitic.Size = New System.Drawing.Size(101, 28)
        Me.Button_SaveAnalitic.TabIndex = 2
        Me.Button_SaveAnalitic.Text = "Save Analitic"
        Me.Button_SaveAnalitic.UseVisualStyleBackColor = True
        '
        'Button_OpenFolder
        '
        Me.Button_OpenFolder.Location = New System.Drawing.Point(229, 85)
        Me.Button_OpenFolder.Name = "Button_OpenFolder"
        Me.Button_OpenFolder.Size = New System.Drawing.Size(101, 28)
        Me.Button_OpenFolder.TabIndex = 3
        Me.Button_OpenFolder.Text = "Open Folder"
        Me.Button_OpenFolder.UseVisualStyleBackColor = True
        '
        'Button_Delete
        '
        Me.Button_Delete.Location = New System.Drawing.Point(229, 24)
        Me.Button_Delete.Name = "Button_Delete"
        Me.Button_Delete.Size = New System.Drawing.Size(101, 28)
        Me.Button_Delete.TabIndex = 4
        Me.Button_Delete.Text = "Delete"
        Me.Button_Delete.UseVisualStyleBackColor = True
        '
        'frm_DEV_СборщикPreferencesXml
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 124)
        Me.Controls.Add(Me.Button_Delete)
        Me.Controls.Add(Me.Button_OpenFolder)
        Me.Controls.Add(Me.Button_SaveAnalitic)
        Me.Controls.Add(Me.Button_SaveBackup)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frm_DEV_СборщикPreferencesXml"
        Me.Text = "frm_DEV_СборщикPreferencesXml"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Button_SaveBackup As Button
    Friend WithEvents Button_SaveAnalitic As Button
    Friend WithEvents Button_OpenFolder As Button
    Friend WithEvents Button_Delete As Button
End Class
End Namespace
