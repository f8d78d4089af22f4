<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main_Form))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btOpenRel = New System.Windows.Forms.Button()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.BtClean = New System.Windows.Forms.Button()
        Me.TextBoxCmd = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFileSaveMod = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnFileSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFileRestart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnModel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnModelAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnModelRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnModelTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnModelTest2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCalcs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCalcsCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHalp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHalpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHalpManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHalpLic = New System.Windows.Forms.ToolStripMenuItem()
        Me.DGV_out = New System.Windows.Forms.DataGridView()
        Me.Col1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btDelMod = New System.Windows.Forms.Button()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.ColZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btSave = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.btLeft = New System.Windows.Forms.Button()
        Me.btRight = New System.Windows.Forms.Button()
        Me.btCalc = New System.Windows.Forms.Button()
        Me.PicBox2 = New System.Windows.Forms.PictureBox()
        Me.PicBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.GroupBox1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DGV_out, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PicBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(59, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(162, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "GravModel 2D"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btOpenRel)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TextBox5)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 51)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(261, 181)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Данные профиля"
        '
        'btOpenRel
        '
        Me.btOpenRel.Location = New System.Drawing.Point(169, 13)
        Me.btOpenRel.Name = "btOpenRel"
        Me.btOpenRel.Size = New System.Drawing.Size(75, 23)
        Me.btOpenRel.TabIndex = 19
        Me.btOpenRel.Text = "Профиль"
        Me.btOpenRel.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(93, 17)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(68, 17)
        Me.RadioButton2.TabIndex = 18
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "В точках"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(9, 17)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(67, 17)
        Me.RadioButton1.TabIndex = 15
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "с шагом"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 154)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Z0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "X0"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(186, 151)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(58, 20)
        Me.TextBox5.TabIndex = 8
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(186, 125)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(58, 20)
        Me.TextBox4.TabIndex = 7
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(107, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Длина профиля, км"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Шаг по профилю, км"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Количество точек профиля"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(186, 99)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(58, 20)
        Me.TextBox3.TabIndex = 2
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(186, 73)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(58, 20)
        Me.TextBox2.TabIndex = 1
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(186, 47)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(58, 20)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtClean
        '
        Me.BtClean.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtClean.Location = New System.Drawing.Point(101, 605)
        Me.BtClean.Name = "BtClean"
        Me.BtClean.Size = New System.Drawing.Size(79, 34)
        Me.BtClean.TabIndex = 3
        Me.BtClean.Text = "С&брос"
        Me.BtClean.UseVisualStyleBackColor = True
        '
        'TextBoxCmd
        '
        Me.TextBoxCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TextBoxCmd.Location = New System.Drawing.Point(0, 645)
        Me.TextBoxCmd.Multiline = True
        Me.TextBoxCmd.Name = "TextBoxCmd"
        Me.TextBoxCmd.Size = New System.Drawing.Size(898, 36)
        Me.TextBoxCmd.TabIndex = 4
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFile, Me.mnModel, Me.mnCalcs, Me.mnHalp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(898, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnFile
        '
        Me.mnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFileSave, Me.mnFileOpen, Me.mnFileSaveMod, Me.ToolStripSeparator3, Me.mnFileSetting, Me.mnFileRestart, Me.mnFileExit})
        Me.mnFile.Name = "mnFile"
        Me.mnFile.Size = New System.Drawing.Size(45, 20)
        Me.mnFile.Text = "Файл"
        '
        'mnFileSave
        '
        Me.mnFileSave.Image = CType(resources.GetObject("mnFileSave.Image"), System.Drawing.Image)
        Me.mnFileSave.Name = "mnFileSave"
        Me.mnFileSave.Size = New System.Drawing.Size(196, 22)
        Me.mnFileSave.Text = "Сохранить результат"
        '
        'mnFileOpen
        '
        Me.mnFileOpen.Image = CType(resources.GetObject("mnFileOpen.Image"), System.Drawing.Image)
        Me.mnFileOpen.Name = "mnFileOpen"
        Me.mnFileOpen.Size = New System.Drawing.Size(196, 22)
        Me.mnFileOpen.Text = "Открыть модель"
        '
        'mnFileSaveMod
        '
        Me.mnFileSaveMod.Image = CType(resources.GetObject("mnFileSaveMod.Image"), System.Drawing.Image)
        Me.mnFileSaveMod.Name = "mnFileSaveMod"
        Me.mnFileSaveMod.Size = New System.Drawing.Size(196, 22)
        Me.mnFileSaveMod.Text = "Сохранить модель"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(193, 6)
        '
        'mnFileSetting
        '
        Me.mnFileSetting.Image = CType(resources.GetObject("mnFileSetting.Image"), System.Drawing.Image)
        Me.mnFileSetting.Name = "mnFileSetting"
        Me.mnFileSetting.Size = New System.Drawing.Size(196, 22)
        Me.mnFileSetting.Text = "Настройки"
        '
        'mnFileRestart
        '
        Me.mnFileRestart.Image = CType(resources.GetObject("mnFileRestart.Image"), System.Drawing.Image)
        Me.mnFileRestart.Name = "mnFileRestart"
        Me.mnFileRestart.Size = New System.Drawing.Size(196, 22)
        Me.mnFileRestart.Text = "Перезапуск"
        '
        'mnFileExit
        '
        Me.mnFileExit.Name = "mnFileExit"
        Me.mnFileExit.Size = New System.Drawing.Size(196, 22)
        Me.mnFileExit.Text = "Выход"
        '
        'mnModel
        '
        Me.mnModel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnModelAdd, Me.mnModelRemove, Me.ToolStripSeparator1, Me.mnModelTest, Me.mnModelTest2})
        Me.mnModel.Name = "mnModel"
        Me.mnModel.Size = New System.Drawing.Size(58, 20)
        Me.mnModel.Text = "Модель"
        '
        'mnModelAdd
        '
        Me.mnModelAdd.Image = CType(resources.GetObject("mnModelAdd.Image"), System.Drawing.Image)
        Me.mnModelAdd.Name = "mnModelAdd"
        Me.mnModelAdd.Size = New System.Drawing.Size(178, 22)
        Me.mnModelAdd.Text = "Добавить тело"
        '
        'mnModelRemove
        '
        Me.mnModelRemove.Image = CType(resources.GetObject("mnModelRemove.Image"), System.Drawing.Image)
        Me.mnModelRemove.Name = "mnModelRemove"
        Me.mnModelRemove.Size = New System.Drawing.Size(178, 22)
        Me.mnModelRemove.Text = "Удалить тело"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(175, 6)
        '
        'mnModelTest
        '
        Me.mnModelTest.Name = "mnModelTest"
        Me.mnModelTest.Size = New System.Drawing.Size(178, 22)
        Me.mnModelTest.Text = "Тестовая модель1"
        '
        'mnModelTest2
        '
        Me.mnModelTest2.Name = "mnModelTest2"
        Me.mnModelTest2.Size = New System.Drawing.Size(178, 22)
        Me.mnModelTest2.Text = "Тестовая модель2"
        '
        'mnCalcs
        '
        Me.mnCalcs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnCalcsCalc})
        Me.mnCalcs.Name = "mnCalcs"
        Me.mnCalcs.Size = New System.Drawing.Size(62, 20)
        Me.mnCalcs.Text = "Расчеты"
        '
        'mnCalcsCalc
        '
        Me.mnCalcsCalc.Image = CType(resources.GetObject("mnCalcsCalc.Image"), System.Drawing.Image)
        Me.mnCalcsCalc.Name = "mnCalcsCalc"
        Me.mnCalcsCalc.Size = New System.Drawing.Size(110, 22)
        Me.mnCalcsCalc.Text = "Счет"
        '
        'mnHalp
        '
        Me.mnHalp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnHalpLic, Me.mnHalpManual, Me.ToolStripSeparator2, Me.mnHalpAbout})
        Me.mnHalp.Name = "mnHalp"
        Me.mnHalp.Size = New System.Drawing.Size(59, 20)
        Me.mnHalp.Text = "Помощь"
        '
        'mnHalpAbout
        '
        Me.mnHalpAbout.Name = "mnHalpAbout"
        Me.mnHalpAbout.Size = New System.Drawing.Size(225, 22)
        Me.mnHalpAbout.Text = "О программе"
        '
        'mnHalpManual
        '
        Me.mnHalpManual.Name = "mnHalpManual"
        Me.mnHalpManual.Size = New System.Drawing.Size(225, 22)
        Me.mnHalpManual.Text = "Руководство пользователя"
        '
        'mnHalpLic
        '
        Me.mnHalpLic.Name = "mnHalpLic"
        Me.mnHalpLic.Size = New System.Drawing.Size(225, 22)
        Me.mnHalpLic.Text = "Лицензия"
        '
        'DGV_out
        '
        Me.DGV_out.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_out.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col1, Me.Col2})
        Me.DGV_out.Location = New System.Drawing.Point(6, 16)
        Me.DGV_out.Name = "DGV_out"
        Me.DGV_out.Size = New System.Drawing.Size(249, 208)
        Me.DGV_out.TabIndex = 7
        '
        'Col1
        '
        Me.Col1.HeaderText = "Точки профиля"
        Me.Col1.Name = "Col1"
        '
        'Col2
        '
        Me.Col2.HeaderText = "g, мГал"
        Me.Col2.Name = "Col2"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DGV_out)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 369)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(261, 230)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Результаты расчетов"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(12, 238)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(260, 130)
        Me.TabControl1.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btDelMod)
        Me.TabPage1.Controls.Add(Me.btAdd)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(252, 104)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Тело 1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btDelMod
        '
        Me.btDelMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btDelMod.Image = CType(resources.GetObject("btDelMod.Image"), System.Drawing.Image)
        Me.btDelMod.Location = New System.Drawing.Point(188, 78)
        Me.btDelMod.Name = "btDelMod"
        Me.btDelMod.Size = New System.Drawing.Size(31, 26)
        Me.btDelMod.TabIndex = 11
        Me.btDelMod.UseVisualStyleBackColor = True
        '
        'btAdd
        '
        Me.btAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btAdd.Image = CType(resources.GetObject("btAdd.Image"), System.Drawing.Image)
        Me.btAdd.Location = New System.Drawing.Point(221, 78)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(31, 26)
        Me.btAdd.TabIndex = 10
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'ColZ
        '
        Me.ColZ.HeaderText = "Z"
        Me.ColZ.Name = "ColZ"
        Me.ColZ.Width = 50
        '
        'ColX
        '
        Me.ColX.HeaderText = "X"
        Me.ColX.Name = "ColX"
        Me.ColX.Width = 50
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(496, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Label7"
        '
        'btSave
        '
        Me.btSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSave.Location = New System.Drawing.Point(186, 605)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(79, 34)
        Me.btSave.TabIndex = 14
        Me.btSave.Text = "Со&хранить"
        Me.btSave.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label8.Location = New System.Drawing.Point(752, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(146, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Telnenex K.V. 2011-2012"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(279, 30)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox1.TabIndex = 16
        '
        'btLeft
        '
        Me.btLeft.Image = CType(resources.GetObject("btLeft.Image"), System.Drawing.Image)
        Me.btLeft.Location = New System.Drawing.Point(406, 30)
        Me.btLeft.Name = "btLeft"
        Me.btLeft.Size = New System.Drawing.Size(39, 23)
        Me.btLeft.TabIndex = 18
        Me.btLeft.UseVisualStyleBackColor = True
        '
        'btRight
        '
        Me.btRight.Image = CType(resources.GetObject("btRight.Image"), System.Drawing.Image)
        Me.btRight.Location = New System.Drawing.Point(451, 30)
        Me.btRight.Name = "btRight"
        Me.btRight.Size = New System.Drawing.Size(39, 23)
        Me.btRight.TabIndex = 17
        Me.btRight.UseVisualStyleBackColor = True
        '
        'btCalc
        '
        Me.btCalc.Image = CType(resources.GetObject("btCalc.Image"), System.Drawing.Image)
        Me.btCalc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCalc.Location = New System.Drawing.Point(16, 605)
        Me.btCalc.Name = "btCalc"
        Me.btCalc.Size = New System.Drawing.Size(79, 34)
        Me.btCalc.TabIndex = 13
        Me.btCalc.Text = "&Счет"
        Me.btCalc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btCalc.UseVisualStyleBackColor = True
        '
        'PicBox2
        '
        Me.PicBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicBox2.Location = New System.Drawing.Point(279, 424)
        Me.PicBox2.Name = "PicBox2"
        Me.PicBox2.Size = New System.Drawing.Size(619, 218)
        Me.PicBox2.TabIndex = 12
        Me.PicBox2.TabStop = False
        '
        'PicBox1
        '
        Me.PicBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicBox1.Location = New System.Drawing.Point(279, 57)
        Me.PicBox1.Name = "PicBox1"
        Me.PicBox1.Size = New System.Drawing.Size(619, 368)
        Me.PicBox1.TabIndex = 11
        Me.PicBox1.TabStop = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(222, 6)
        '
        'Main_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(898, 682)
        Me.Controls.Add(Me.btLeft)
        Me.Controls.Add(Me.btRight)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btSave)
        Me.Controls.Add(Me.btCalc)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PicBox2)
        Me.Controls.Add(Me.PicBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TextBoxCmd)
        Me.Controls.Add(Me.BtClean)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 10)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximumSize = New System.Drawing.Size(906, 709)
        Me.Name = "Main_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DGV_out, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.PicBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BtClean As System.Windows.Forms.Button
    Friend WithEvents TextBoxCmd As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnCalcs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnHalp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DGV_out As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ColZ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mnModel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnModelAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnCalcsCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnHalpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnModelTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Col1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents mnFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnModelTest2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnHalpManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btCalc As System.Windows.Forms.Button
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents btDelMod As System.Windows.Forms.Button
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents btOpenRel As System.Windows.Forms.Button
    Friend WithEvents mnFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnFileRestart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnModelRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents mnHalpLic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnFileSaveMod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnFileSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents btRight As System.Windows.Forms.Button
    Friend WithEvents btLeft As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
End Class
