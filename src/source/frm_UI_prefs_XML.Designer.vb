Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_UI_prefs_XML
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_UI_prefs_XML))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox_Close = New System.Windows.Forms.PictureBox()
        Me.PictureBox_03 = New System.Windows.Forms.PictureBox()
        Me.Label_03 = New System.Windows.Forms.Label()
        Me.PictureBox_01 = New System.Windows.Forms.PictureBox()
        Me.Label_01 = New System.Windows.Forms.Label()
        Me.PictureBox_02 = New System.Windows.Forms.PictureBox()
        Me.Label_02 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label_As_Button1 = New System.Windows.Forms.Label()
        Me.Label_As_Button2 = New System.Windows.Forms.Label()
        CType(Me.PictureBox_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_02, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(35, 97)
        Me.Label1.MaximumSize = New System.Drawing.Size(550, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(549, 135)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(35, 352)
        Me.Label2.MaximumSize = New System.Drawing.Size(550, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(538, 75)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(34, 674)
        Me.Label3.MaximumSize = New System.Drawing.Size(550, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(531, 60)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(148, 652)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(318, 15)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Что будет происходить при включении этой настройки?"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(148, 330)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(318, 15)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Что будет происходить при включении этой настройки?"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label6.Location = New System.Drawing.Point(180, 69)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(252, 17)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Что это за файл такой - preferences.xml?"
        '
        'PictureBox_Close
        '
        Me.PictureBox_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_Close.Location = New System.Drawing.Point(583, 11)
        Me.PictureBox_Close.Name = "PictureBox_Close"
        Me.PictureBox_Close.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox_Close.TabIndex = 12
        Me.PictureBox_Close.TabStop = False
        '
        'PictureBox_03
        '
        Me.PictureBox_03.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PictureBox_03.Location = New System.Drawing.Point(174, 625)
        Me.PictureBox_03.Name = "PictureBox_03"
        Me.PictureBox_03.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox_03.TabIndex = 19
        Me.PictureBox_03.TabStop = False
        '
        'Label_03
        '
        Me.Label_03.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label_03.AutoSize = True
        Me.Label_03.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label_03.Location = New System.Drawing.Point(166, 623)
        Me.Label_03.Name = "Label_03"
        Me.Label_03.Size = New System.Drawing.Size(280, 17)
        Me.Label_03.TabIndex = 18
        Me.Label_03.Text = "      Помнить мои настройки старых клиентов"
        '
        'PictureBox_01
        '
        Me.PictureBox_01.Location = New System.Drawing.Point(100, 303)
        Me.PictureBox_01.Name = "PictureBox_01"
        Me.PictureBox_01.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox_01.TabIndex = 17
        Me.PictureBox_01.TabStop = False
        '
        'Label_01
        '
        Me.Label_01.AutoSize = True
        Me.Label_01.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label_01.Location = New System.Drawing.Point(92, 301)
        Me.Label_01.Name = "Label_01"
        Me.Label_01.Size = New System.Drawing.Size(429, 17)
        Me.Label_01.TabIndex = 16
        Me.Label_01.Text = "      Защитить файл preferences.xml от перезаписи старыми клиентами"
        '
        'PictureBox_02
        '
        Me.PictureBox_02.Location = New System.Drawing.Point(120, 463)
        Me.PictureBox_02.Name = "PictureBox_02"
        Me.PictureBox_02.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox_02.TabIndex = 23
        Me.PictureBox_02.TabStop = False
        '
        'Label_02
        '
        Me.Label_02.AutoSize = True
        Me.Label_02.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label_02.Location = New System.Drawing.Point(112, 461)
        Me.Label_02.Name = "Label_02"
        Me.Label_02.Size = New System.Drawing.Size(389, 17)
        Me.Label_02.TabIndex = 22
        Me.Label_02.Text = "      Использовать стандартные настройки для старых клиентов"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(148, 490)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(318, 15)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Что будет происходить при включении этой настройки?"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.Location = New System.Drawing.Point(35, 512)
        Me.Label9.MaximumSize = New System.Drawing.Size(550, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(539, 75)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = resources.GetString("Label9.Text")
        '
        'Label_As_Button1
        '
        Me.Label_As_Button1.AutoSize = True
        Me.Label_As_Button1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_As_Button1.Location = New System.Drawing.Point(96, 254)
        Me.Label_As_Button1.Name = "Label_As_Button1"
        Me.Label_As_Button1.Size = New System.Drawing.Size(421, 17)
        Me.Label_As_Button1.TabIndex = 25
        Me.Label_As_Button1.Text = "Показать расположение файла preferences.xml на этом компьютере"
        '
        'Label_As_Button2
        '
        Me.Label_As_Button2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label_As_Button2.AutoSize = True
        Me.Label_As_Button2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_As_Button2.Location = New System.Drawing.Point(176, 753)
        Me.Label_As_Button2.Name = "Label_As_Button2"
        Me.Label_As_Button2.Size = New System.Drawing.Size(261, 17)
        Me.Label_As_Button2.TabIndex = 26
        Me.Label_As_Button2.Text = "Сбросить мои настройки старых клиентов"
        '
        'frm_UI_prefs_XML
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 824)
        Me.Controls.Add(Me.Label_As_Button2)
        Me.Controls.Add(Me.Label_As_Button1)
        Me.Controls.Add(Me.PictureBox_02)
        Me.Controls.Add(Me.Label_02)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.PictureBox_03)
        Me.Controls.Add(Me.Label_03)
        Me.Controls.Add(Me.PictureBox_01)
        Me.Controls.Add(Me.Label_01)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox_Close)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_UI_prefs_XML"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frm_UI_prefs_XML"
        CType(Me.PictureBox_Close, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_02, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents PictureBox_Close As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents PictureBox_03 As PictureBox
    Friend WithEvents Label_03 As Label
    Friend WithEvents PictureBox_01 As PictureBox
    Friend WithEvents Label_01 As Label
    Friend WithEvents PictureBox_02 As PictureBox
    Friend WithEvents Label_02 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label_As_Button1 As Label
    Friend WithEvents Label_As_Button2 As Label
End Class
End Namespace
