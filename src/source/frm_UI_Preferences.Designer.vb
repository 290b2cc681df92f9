Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_UI_Preferences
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
        Me.Label_01 = New System.Windows.Forms.Label()
        Me.Label_02 = New System.Windows.Forms.Label()
        Me.Label_03 = New System.Windows.Forms.Label()
        Me.Label_04 = New System.Windows.Forms.Label()
        Me.Label_05 = New System.Windows.Forms.Label()
        Me.PictureBox_Close = New System.Windows.Forms.PictureBox()
        Me.PictureBox_05 = New System.Windows.Forms.PictureBox()
        Me.PictureBox_04 = New System.Windows.Forms.PictureBox()
        Me.PictureBox_03 = New System.Windows.Forms.PictureBox()
        Me.PictureBox_02 = New System.Windows.Forms.PictureBox()
        Me.PictureBox_01 = New System.Windows.Forms.PictureBox()
        Me.PictureBox_06 = New System.Windows.Forms.PictureBox()
        Me.Label_06 = New System.Windows.Forms.Label()
        CType(Me.PictureBox_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_06, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_01
        '
        Me.Label_01.AutoSize = True
        Me.Label_01.Location = New System.Drawing.Point(20, 71)
        Me.Label_01.Name = "Label_01"
        Me.Label_01.Size = New System.Drawing.Size(142, 13)
        Me.Label_01.TabIndex = 0
        Me.Label_01.Text = "      Кликни для изменения"
        '
        'Label_02
        '
        Me.Label_02.AutoSize = True
        Me.Label_02.Location = New System.Drawing.Point(20, 99)
        Me.Label_02.Name = "Label_02"
        Me.Label_02.Size = New System.Drawing.Size(142, 13)
        Me.Label_02.TabIndex = 2
        Me.Label_02.Text = "      Кликни для изменения"
        '
        'Label_03
        '
        Me.Label_03.AutoSize = True
        Me.Label_03.Location = New System.Drawing.Point(20, 127)
        Me.Label_03.Name = "Label_03"
        Me.Label_03.Size = New System.Drawing.Size(142, 13)
        Me.Label_03.TabIndex = 5
        Me.Label_03.Text = "      Кликни для изменения"
        '
        'Label_04
        '
        Me.Label_04.AutoSize = True
        Me.Label_04.Location = New System.Drawing.Point(20, 155)
        Me.Label_04.Name = "Label_04"
        Me.Label_04.Size = New System.Drawing.Size(142, 13)
        Me.Label_04.TabIndex = 7
        Me.Label_04.Text = "      Кликни для изменения"
        '
        'Label_05
        '
        Me.Label_05.AutoSize = True
        Me.Label_05.Location = New System.Drawing.Point(20, 183)
        Me.Label_05.Name = "Label_05"
        Me.Label_05.Size = New System.Drawing.Size(142, 13)
        Me.Label_05.TabIndex = 9
        Me.Label_05.Text = "      Кликни для изменения"
        '
        'PictureBox_Close
        '
        Me.PictureBox_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_Close.Location = New System.Drawing.Point(274, 11)
        Me.PictureBox_Close.Name = "PictureBox_Close"
        Me.PictureBox_Close.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox_Close.TabIndex = 11
        Me.PictureBox_Close.TabStop = False
        '
        'PictureBox_05
        '
        Me.PictureBox_05.Location = New System.Drawing.Point(23, 183)
        Me.PictureBox_05.Name = "PictureBox_05"
        Me.PictureBox_05.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox_05.TabIndex = 10
        Me.PictureBox_05.TabStop = False
        '
        'PictureBox_04
        '
        Me.PictureBox_04.Location = New System.Drawing.Point(23, 155)
        Me.PictureBox_04.Name = "PictureBox_04"
        Me.PictureBox_04.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox_04.TabIndex = 8
        Me.PictureBox_04.TabStop = False
        '
        'PictureBox_03
        '
        Me.PictureBox_03.Location = New System.Drawing.Point(23, 127)
        Me.PictureBox_03.Name = "PictureBox_03"
        Me.PictureBox_03.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox_03.TabIndex = 6
        Me.PictureBox_03.TabStop = False
        '
        'PictureBox_02
        '
        Me.PictureBox_02.Location = New System.Drawing.Point(23, 99)
        Me.PictureBox_02.Name = "PictureBox_02"
        Me.PictureBox_02.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox_02.TabIndex = 3
        Me.PictureBox_02.TabStop = False
        '
        'PictureBox_01
        '
        Me.PictureBox_01.Location = New System.Drawing.Point(23, 71)
        Me.PictureBox_01.Name = "PictureBox_01"
        Me.PictureBox_01.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox_01.TabIndex = 1
        Me.PictureBox_01.TabStop = False
        '
        'PictureBox_06
        '
        Me.PictureBox_06.Location = New System.Drawing.Point(23, 211)
        Me.PictureBox_06.Name = "PictureBox_06"
        Me.PictureBox_06.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox_06.TabIndex = 13
        Me.PictureBox_06.TabStop = False
        '
        'Label_06
        '
        Me.Label_06.AutoSize = True
        Me.Label_06.Location = New System.Drawing.Point(20, 211)
        Me.Label_06.Name = "Label_06"
        Me.Label_06.Size = New System.Drawing.Size(142, 13)
        Me.Label_06.TabIndex = 12
        Me.Label_06.Text = "      Кликни для изменения"
        '
        'frm_UI_Preferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(303, 267)
        Me.Controls.Add(Me.PictureBox_06)
        Me.Controls.Add(Me.Label_06)
        Me.Controls.Add(Me.PictureBox_Close)
        Me.Controls.Add(Me.PictureBox_05)
        Me.Controls.Add(Me.Label_05)
        Me.Controls.Add(Me.PictureBox_04)
        Me.Controls.Add(Me.Label_04)
        Me.Controls.Add(Me.PictureBox_03)
        Me.Controls.Add(Me.Label_03)
        Me.Controls.Add(Me.PictureBox_02)
        Me.Controls.Add(Me.Label_02)
        Me.Controls.Add(Me.PictureBox_01)
        Me.Controls.Add(Me.Label_01)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_UI_Preferences"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frm_UI_Preferences"
        CType(Me.PictureBox_Close, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_06, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label_01 As Label
    Friend WithEvents PictureBox_01 As PictureBox
    Friend WithEvents PictureBox_02 As PictureBox
    Friend WithEvents Label_02 As Label
    Friend WithEvents PictureBox_03 As PictureBox
    Friend WithEvents Label_03 As Label
    Friend WithEvents PictureBox_04 As PictureBox
    Friend WithEvents Label_04 As Label
    Friend WithEvents PictureBox_05 As PictureBox
    Friend WithEvents Label_05 As Label
    Friend WithEvents PictureBox_Close As PictureBox
    Friend WithEvents PictureBox_06 As PictureBox
    Friend WithEvents Label_06 As Label
End Class
End Namespace
