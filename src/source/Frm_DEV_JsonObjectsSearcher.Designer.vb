Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_DEV_JsonObjectsSearcher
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
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button_Search = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Button_Minus = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button_Plus = New System.Windows.Forms.Button()
        Me.Button_SavePersonal = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioButton_Везде = New System.Windows.Forms.RadioButton()
        Me.RadioButton_В_значениях = New System.Windows.Forms.RadioButton()
        Me.RadioButton_В_названиях = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RadioButton_Совпадение = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Вхождение = New System.Windows.Forms.RadioButton()
        Me.Button_ПеречитатьТекущийРеплей = New System.Windows.Forms.Button()
        Me.Button_SeeAll = New System.Windows.Forms.Button()
        Me.Button_Filtr = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(95, 41)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(382, 20)
        Me.TextBox1.TabIndex = 0
        '
        'Button_Search
        '
        Me.Button_Search.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Search.Location = New System.Drawing.Point(676, 10)
        Me.Button_Search.Name = "Button_Search"
        Me.Button_Search.Size = New System.Drawing.Size(154, 23)
        Me.Button_Search.TabIndex = 1
        Me.Button_Search.Text = "Найти"
        Me.Button_Search.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.Location = New System.Drawing.Point(13, 67)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(498, 446)
        Me.RichTextBox1.TabIndex = 2
        Me.RichTextBox1.Text = ""
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(517, 67)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(152, 420)
        Me.ListBox1.TabIndex = 3
        '
        'Button_Minus
        '
        Me.Button_Minus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Minus.Location = New System.Drawing.Point(636, 40)
        Me.Button_Minus.Name = "Button_Minus"
        Me.Button_Minus.Size = New System.Drawing.Size(34, 22)
        Me.Button_Minus.TabIndex = 4
        Me.Button_Minus.Text = "---"
        Me.Button_Minus.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(561, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Search history"
        '
        'ListBox2
        '
        Me.ListBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(676, 67)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(152, 420)
        Me.ListBox2.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(722, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "This replay"
        '
        'Button_Plus
        '
        Me.Button_Plus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Plus.Location = New System.Drawing.Point(795, 40)
        Me.Button_Plus.Name = "Button_Plus"
        Me.Button_Plus.Size = New System.Drawing.Size(34, 22)
        Me.Button_Plus.TabIndex = 8
        Me.Button_Plus.Text = "+"
        Me.Button_Plus.UseVisualStyleBackColor = True
        '
        'Button_SavePersonal
        '
        Me.Button_SavePersonal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_SavePersonal.Location = New System.Drawing.Point(517, 490)
        Me.Button_SavePersonal.Name = "Button_SavePersonal"
        Me.Button_SavePersonal.Size = New System.Drawing.Size(153, 23)
        Me.Button_SavePersonal.TabIndex = 9
        Me.Button_SavePersonal.Text = "Save Personal"
        Me.Button_SavePersonal.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.RadioButton_Везде)
        Me.Panel1.Controls.Add(Me.RadioButton_В_значениях)
        Me.Panel1.Controls.Add(Me.RadioButton_В_названиях)
        Me.Panel1.Location = New System.Drawing.Point(13, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(340, 23)
        Me.Panel1.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Где искать"
        '
        'RadioButton_Везде
        '
        Me.RadioButton_Везде.AutoSize = True
        Me.RadioButton_Везде.Location = New System.Drawing.Point(281, 3)
        Me.RadioButton_Везде.Name = "RadioButton_Везде"
        Me.RadioButton_Везде.Size = New System.Drawing.Size(56, 17)
        Me.RadioButton_Везде.TabIndex = 2
        Me.RadioButton_Везде.Text = "Везде"
        Me.RadioButton_Везде.UseVisualStyleBackColor = True
        '
        'RadioButton_В_значениях
        '
        Me.RadioButton_В_значениях.AutoSize = True
        Me.RadioButton_В_значениях.Location = New System.Drawing.Point(180, 3)
        Me.RadioButton_В_значениях.Name = "RadioButton_В_значениях"
        Me.RadioButton_В_значениях.Size = New System.Drawing.Size(87, 17)
        Me.RadioButton_В_значениях.TabIndex = 1
        Me.RadioButton_В_значениях.Text = "В значениях"
        Me.RadioButton_В_значениях.UseVisualStyleBackColor = True
        '
        'RadioButton_В_названиях
        '
        Me.RadioButton_В_названиях.AutoSize = True
        Me.RadioButton_В_названиях.Checked = True
        Me.RadioButton_В_названиях.Location = New System.Drawing.Point(82, 3)
        Me.RadioButton_В_названиях.Name = "RadioButton_В_названиях"
        Me.RadioButton_В_названиях.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton_В_названиях.TabIndex = 0
        Me.RadioButton_В_названиях.TabStop = True
        Me.RadioButton_В_названиях.Text = "В названиях"
        Me.RadioButton_В_названиях.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Что искать"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(359, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Как искать"
        '
        'RadioButton_Совпадение
        '
        Me.RadioButton_Совпадение.AutoSize = True
        Me.RadioButton_Совпадение.Checked = True
        Me.RadioButton_Совпадение.Location = New System.Drawing.Point(427, 3)
        Me.RadioButton_Совпадение.Name = "RadioButton_Совпадение"
        Me.RadioButton_Совпадение.Size = New System.Drawing.Size(86, 17)
        Me.RadioButton_Совпадение.TabIndex = 4
        Me.RadioButton_Совпадение.TabStop = True
        Me.RadioButton_Совпадение.Text = "Совпадение"
        Me.RadioButton_Совпадение.UseVisualStyleBackColor = True
        '
        'RadioButton_Вхождение
        '
        Me.RadioButton_Вхождение.AutoSize = True
        Me.RadioButton_Вхождение.Location = New System.Drawing.Point(427, 20)
        Me.RadioButton_Вхождение.Name = "RadioButton_Вхождение"
        Me.RadioButton_Вхождение.Size = New System.Drawing.Size(81, 17)
        Me.RadioButton_Вхождение.TabIndex = 12
        Me.RadioButton_Вхождение.Text = "Вхождение"
        Me.RadioButton_Вхождение.UseVisualStyleBackColor = True
        '
        'Button_ПеречитатьТекущийРеплей
        '
        Me.Button_ПеречитатьТекущийРеплей.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_ПеречитатьТекущийРеплей.Location = New System.Drawing.Point(676, 490)
        Me.Button_ПеречитатьТекущийРеплей.Name = "Button_ПеречитатьТекущийРеплей"
        Me.Button_ПеречитатьТекущийРеплей.Size = New System.Drawing.Size(152, 23)
        Me.Button_ПеречитатьТекущийРеплей.TabIndex = 13
        Me.Button_ПеречитатьТекущийРеплей.Text = "Перечитать реплей"
        Me.Button_ПеречитатьТекущийРеплей.UseVisualStyleBackColor = True
        '
        'Button_SeeAll
        '
        Me.Button_SeeAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_SeeAll.Location = New System.Drawing.Point(477, 40)
        Me.Button_SeeAll.Name = "Button_SeeAll"
        Me.Button_SeeAll.Size = New System.Drawing.Size(34, 22)
        Me.Button_SeeAll.TabIndex = 14
        Me.Button_SeeAll.Text = "ALL"
        Me.Button_SeeAll.UseVisualStyleBackColor = True
        '
        'Button_Filtr
        '
        Me.Button_Filtr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Filtr.Location = New System.Drawing.Point(455, 70)
        Me.Button_Filtr.Name = "Button_Filtr"
        Me.Button_Filtr.Size = New System.Drawing.Size(23, 22)
        Me.Button_Filtr.TabIndex = 15
        Me.Button_Filtr.Text = "+"
        Me.Button_Filtr.UseVisualStyleBackColor = True
        '
        'Frm_DEV_JsonObjectsSearcher
        '
        Me.AcceptButton = Me.Button_Search
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(842, 523)
        Me.Controls.Add(Me.Button_Filtr)
        Me.Controls.Add(Me.Button_SeeAll)
        Me.Controls.Add(Me.Button_ПеречитатьТекущийРеплей)
        Me.Controls.Add(Me.RadioButton_Вхождение)
        Me.Controls.Add(Me.RadioButton_Совпадение)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button_SavePersonal)
        Me.Controls.Add(Me.Button_Plus)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button_Minus)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Button_Search)
        Me.Controls.Add(Me.TextBox1)
        Me.Name = "Frm_DEV_JsonObjectsSearcher"
        Me.Text = "Анализатор JSON"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button_Search As Button
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Button_Minus As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents ListBox2 As ListBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Button_Plus As Button
    Friend WithEvents Button_SavePersonal As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents RadioButton_Везде As RadioButton
    Friend WithEvents RadioButton_В_значениях As RadioButton
    Friend WithEvents RadioButton_В_названиях As RadioButton
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents RadioButton_Совпадение As RadioButton
    Friend WithEvents RadioButton_Вхождение As RadioButton
    Friend WithEvents Button_ПеречитатьТекущийРеплей As Button
    Friend WithEvents Button_SeeAll As Button
    Friend WithEvents Button_Filtr As Button
End Class
End Namespace
