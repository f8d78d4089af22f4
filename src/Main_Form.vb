' Builds a 2D gravity model from one or more polygonal bodies, each entered as an X/Z vertex grid
' with an excess-density box on its own tab page. btCalc_Click computes each body's values along a
' profile, either at a fixed step or at points loaded by btOpenRel_Click, and stores them in the
' shared arrays x, z, gz, g and telo. OutDat, graph1, graphSol and btSave_Click then read those
' arrays, with ComboBox1 choosing the column of g to show. The paint handlers are attached only
' after a successful calculation and are detached before the arrays are rebuilt or cleared. Models
' and results are read and written as space-delimited text, using folders kept in a settings file.
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO

Public Class Main_Form

    ''' <summary>
    ''' Number of live bodies. Only indices 0 to Ntel - 1 of DGV_in and sigma are in use; telo
    ''' holds the bodies of the last computation.
    ''' After a removal the arrays keep their old length and the disposed slot is overwritten by the
    ''' next Clone.
    ''' </summary>
    Dim Ntel As Integer = 0
    ''' <summary>
    ''' One vertex grid per body, with X in column 0 and Z in column 1; Clone places it on the tab
    ''' page with the same index.
    ''' </summary>
    Dim DGV_in() As DataGridView
    ''' <summary>
    ''' Density text for each body, parsed with CDbl only when btCalc_Click runs, so an unparsable
    ''' entry fails the whole calculation.
    ''' </summary>
    Dim sigma() As System.Windows.Forms.TextBox
    ''' <summary>
    ''' x holds the X of every output point and is shared by the output table, both plots and the
    ''' saved result; z stays Nothing unless a profile file has been read.
    ''' </summary>
    Dim x() As Double, z() As Double
    ''' <summary>
    ''' Summed value at each profile point; its length sets the number of lines btSave_Click writes,
    ''' and its range gives the amplitude label.
    ''' </summary>
    Dim gz() As Double
    ''' <summary>
    ''' Sized (n - 1, Ntel): column 0 is the sum of all bodies and column j + 1 is body j. For 2
    ''' bodies and 10 points that is 10 rows by 3 columns, and a ComboBox1 index selects the column
    ''' directly.
    ''' </summary>
    Dim g(,) As Double
    ''' <summary>
    ''' Rebuilt on each calculation from the same vertex arrays; graphSol reads the outlines back
    ''' through SetX and SetZ.
    ''' </summary>
    Private telo() As telo
    Dim apppath As String = Application.StartupPath

    Dim modpath As String, relpath As String, respath As String

#Region "Инциализация"
    ' Стартовая форма
    Public Sub New()

        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False 'Отключение максимизации

        ' Вызов метода инициализации компонентов
        Me.InitializeComponent()


        ' Добавление инициализации после вызова InitializeComponent
        Me.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.PicBox1.BackColor = Color.FromKnownColor(KnownColor.Info)
        Me.PicBox2.BackColor = Color.FromKnownColor(KnownColor.Info)

        ' TextBox1 is the point count, TextBox2 the step, and TextBox4 and TextBox5 the start X
        ' and Z; btCalc_Click reads them in fixed-step mode.
        Me.Text = "GravModel2D v.1.5"
        Me.Label5.Text = "Начальная координата X, км"
        Me.Label6.Text = "Начальная координата Z, км"
        Me.TextBox1.Text = "10"
        Me.TextBox2.Text = "1"
        Me.TextBox4.Text = "0"
        Me.TextBox5.Text = "0"
        Me.Label7.Text = ""
        Me.TextBoxCmd.BackColor = Color.FromKnownColor(KnownColor.Info)
        Me.TextBoxCmd.ReadOnly = True
        Me.TextBoxCmd.Multiline = True
        Me.TextBoxCmd.ForeColor = Color.DarkRed
        ' The same hint text is restored by BtClean_Click, so the two copies must be changed
        ' together.
        Me.TextBoxCmd.Text = "Ввод координат тела осуществляется строго по часовой стрелке. Все размеры в километрах! Плотность в г/см^3. Ось Z направлена вниз!" & vbCrLf & "Разделитель целой и дроброй части задан системой."
        ' RadioButton1 selects fixed-step mode, and its CheckedChanged handler disables the
        ' profile-file button.
        Me.RadioButton1.Checked = True
        ' Item 0 is permanent and maps to column 0 of g, the sum. Item k maps to g column k and to
        ' telo(k - 1).
        ComboBox1.Items.Add("Все тела")
        ComboBox1.SelectedIndex = 0

        ' Clone parents the new controls to TabPages(Ntel - 1), so TabControl1 must already have
        ' its first page at this point.
        Call Clone()

        ' Attached in addition to ComboBox1_SelectedIndexChanged, so each selection change both
        ' refills the output table and repaints both plots.
        AddHandler ComboBox1.SelectedIndexChanged, AddressOf OutDat
    End Sub

    Private Sub Main_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' TextBox3 only displays the value View_Text3 derives from the count and the step.
        Me.TextBox3.Enabled = False
        Dim arrsett() As String

        ' On first run this creates the settings file with the default model, profile and result
        ' folders under the application folder, in that order.
        If Not IO.Directory.Exists(apppath & "\settings") Then IO.Directory.CreateDirectory(apppath & "\settings")
        If Not IO.File.Exists(apppath & "\settings\path") Then IO.File.WriteAllText(apppath & "\settings\path",
              apppath & "\model" & vbCrLf & apppath & "\model" & vbCrLf & apppath & "\result")

        ' The file must have at least three lines, because indices 0 to 2 are read directly.
        arrsett = IO.File.ReadAllLines(apppath & "\settings\path")

        modpath = arrsett(0)
        relpath = arrsett(1)
        respath = arrsett(2)

    End Sub

#End Region

#Region "Запланированно"

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

        Call View_Text3()
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Call View_Text3()
    End Sub

    ''' <summary>
    ''' Converts the count with CInt and the step with CDbl, and shows the result of
    ''' grav_dp.Calc_Length. An empty box skips the update, and a conversion error only writes a
    ''' message, leaving TextBox3 unchanged.
    ''' </summary>
    Public Sub View_Text3()
        Try
            If TextBox1.Text <> "" AndAlso TextBox2.Text <> "" Then
                TextBox3.Text = CStr(grav_dp.Calc_Length(CInt(TextBox1.Text), CDbl(TextBox2.Text)))
            End If

        Catch
            TextBoxCmd.Text = "Ошибка! Возможно неверный десятичный разделитель."
        End Try
    End Sub

#End Region

#Region "Создание нового тела"
    ''' <summary>
    ''' Adds one body: the arrays grow by one with ReDim Preserve so earlier controls survive, then
    ''' a grid, a density box defaulting to "1" and a caption label are placed on TabPages(Ntel -
    ''' 1). Callers must add that tab page first, as btAdd_Click and mnFileOpen_Click do.
    ''' </summary>
    Private Sub Clone()

        ' Создание новго тела
        ' Увеличиваем размерность 
        Ntel = Ntel + 1
        ReDim Preserve DGV_in(Ntel - 1)
        ReDim Preserve sigma(Ntel - 1)

        DGV_in(Ntel - 1) = New DataGridView
        DGV_in(Ntel - 1).Name = "DGV_in" & CStr(Ntel)
        DGV_in(Ntel - 1).Width = 160
        DGV_in(Ntel - 1).Height = 105
        DGV_in(Ntel - 1).Parent = Me.TabControl1.TabPages(Ntel - 1)

        ' Column names carry the body number, for example ColX2 and ColZ2 for the second body.
        DGV_in(Ntel - 1).Columns.Add("ColX" & CStr(Ntel), "X")
        DGV_in(Ntel - 1).Columns.Add("ColZ" & CStr(Ntel), "Z")
        DGV_in(Ntel - 1).Columns(0).Width = 50
        DGV_in(Ntel - 1).Columns(1).Width = 50

        sigma(Ntel - 1) = New TextBox
        sigma(Ntel - 1).Parent = Me.TabControl1.TabPages(Ntel - 1)
        sigma(Ntel - 1).Left = 166
        sigma(Ntel - 1).Top = 35
        sigma(Ntel - 1).Width = 57
        sigma(Ntel - 1).Height = 20

        sigma(Ntel - 1).Text = "1"
        sigma(Ntel - 1).TextAlign = HorizontalAlignment.Right
        sigma(Ntel - 1).Show()

        ' The label is kept in no field, so it goes away only with its tab page.
        Dim Lab As New Label
        Lab.Parent = Me.TabControl1.TabPages(Ntel - 1)
        Lab.Height = 30
        Lab.Text = "Избыточная плотность"
        Lab.Left = 162
        Lab.Top = 3

    End Sub

    ''' <summary>
    ''' Copies x and the selected column of g into DGV_out. It returns early before any calculation,
    ''' while g is Nothing or when nothing is selected.
    ''' </summary>
    Sub OutDat(sender As Object, e As EventArgs)
        Dim num As Integer = Me.ComboBox1.SelectedIndex
        If x Is Nothing OrElse g Is Nothing OrElse num < 0 Then Exit Sub

        Dim NN As Integer = x.Length
        Dim RowC As Integer = Me.DGV_out.RowCount

        ' Rows are only ever added here, so a table longer than x keeps its extra rows.
        If NN - RowC > 0 Then Me.DGV_out.Rows.Add(NN - RowC)

        For i As Integer = 0 To NN - 1
            DGV_out.Rows(i).Cells(0).Value = x(i)
            ' Rounded to three decimals, so 1.23456 is shown as 1.235.
            DGV_out(1, i).Value = Math.Round(g(i, num), 3)
        Next

    End Sub
#End Region

#Region "Графика"

    ''' <summary>
    ''' Maps the profile into PicBox1 inside 5% margins: screen X = (x - minX) * ResX + 0.05 *
    ''' width, and screen Y = 0.95 * height - (g - minG) * ResY, so larger values plot higher.
    ''' </summary>
    Sub graph1(sender As Object, e As PaintEventArgs)
        Try
            Dim gr As Graphics = e.Graphics

            gr.Clear(SystemColors.Info)
            gr.PageUnit = GraphicsUnit.Pixel

            Dim hmax, wmax As Double
            wmax = PicBox1.Width
            hmax = PicBox1.Height
            Dim ResX, ResY As Double
            Dim dx, dy As Double

            'находим масштабные коэффициенты
            dx = 0.9 * wmax
            dy = 0.9 * hmax

            'находим разность между макс. и мин. координатами
            Dim deltaX As Double = SPGDCalc.MaxArr(x) - SPGDCalc.MinArr(x)
            'Поиск максимальной амплитуды
            Dim maxG(g.GetLength(1) - 1) As Double
            Dim minG(g.GetLength(1) - 1) As Double
            For i As Integer = 0 To g.GetLength(1) - 1
                maxG(i) = SPGDCalc.MaxArr(g, i)
                minG(i) = SPGDCalc.MinArr(g, i)
            Next
            Dim deltaG As Double = SPGDCalc.MaxArr(maxG) - SPGDCalc.MinArr(minG) 'интервал значений в координате y
            'находим "шаг" оцифровки по осям
            ResX = dx / deltaX
            ResY = dy / deltaG

            'Рисуем оси координат
            gr.DrawLine(New Pen(Color.Black, 1), CSng(wmax * 0.05), CSng(hmax * 0.95), CSng(wmax * 0.95), CSng(hmax * 0.95))
            gr.DrawLine(New Pen(Color.Black, 1), CSng(wmax * 0.05), CSng(hmax * 0.95), CSng(wmax * 0.05), CSng(hmax * 0.05))

            ' вычисляем смещения начала координат
            Dim bX As Double = SPGDCalc.MinArr(x) * ResX - wmax * 0.05
            Dim bY As Double = -SPGDCalc.MinArr(minG) * ResY - hmax * 0.95


            ' Each step draws the segment from point i to point i + 1, a 6-pixel dot at point i
            ' and a tick on the X axis below it.
            If ComboBox1.SelectedIndex = 0 Then
                For i As Integer = 0 To g.GetLength(0) - 2

                    gr.DrawLine(New Pen(Color.Red, 2), CSng(x(i) * ResX - bX), CSng(-g(i, 0) * ResY - bY), CSng(x(i + 1) * ResX - bX), CSng(-g(i + 1, 0) * ResY - bY))
                    gr.FillEllipse(Brushes.DarkSlateBlue, CType(x(i) * ResX - bX, Single) - 3, CType(-g(i, 0) * ResY - bY, Single) - 3, 6, 6)
                    gr.DrawLine(New Pen(Color.DarkBlue, 1), CSng(x(i) * ResX - bX), CSng(hmax * 0.95) + 3, CSng(x(i) * ResX - bX), CSng(hmax * 0.95) - 3)

                Next

            Else
                Dim num As Integer = ComboBox1.SelectedIndex

                For i As Integer = 0 To g.GetLength(0) - 2

                    gr.DrawLine(New Pen(Color.Red, 2), CSng(x(i) * ResX - bX), CSng(-g(i, num) * ResY - bY), CSng(x(i + 1) * ResX - bX), CSng(-g(i + 1, num) * ResY - bY))
                    gr.FillEllipse(Brushes.DarkSlateBlue, CType(x(i) * ResX - bX, Single) - 3, CType(-g(i, num) * ResY - bY, Single) - 3, 6, 6)
                    gr.DrawLine(New Pen(Color.DarkBlue, 1), CSng(x(i) * ResX - bX), CSng(hmax * 0.95) + 3, CSng(x(i) * ResX - bX), CSng(hmax * 0.95) - 3)

                Next

            End If

        Catch
        End Try

    End Sub

    'Отрисовка профиля с избыточной плотностью
    Sub graphSol(sender As Object, e As PaintEventArgs)
        ' Draws the body outlines and, when loaded, the relief in PicBox2. ResX scales both axes
        ' so shapes keep their proportions, and Z grows downward on screen to match the Z-down
        ' convention.
        Try
            Dim gr As Graphics = e.Graphics

            gr.Clear(SystemColors.Info)
            gr.PageUnit = GraphicsUnit.Pixel

            Dim hmax, wmax As Double
            wmax = PicBox2.Width
            hmax = PicBox2.Height
            Dim ResX As Double
            Dim dx, dy As Double

            'находим масштабные коэффициенты
            dx = 0.9 * wmax
            dy = 0.9 * hmax

            'находим разность между макс. и мин. координатами
            Dim deltaX As Double = x(x.Length - 1) - x(0)

            ' deltaX is taken from the first and last points, so x is treated as ascending; bX
            ' then places x(0) at the left margin.
            ResX = dx / deltaX

            'рисуем оси координат
            Dim pLOX1 As New PointF(wmax * 0.05, (hmax) * 0.05)
            Dim pLOX2 As New PointF(wmax * 0.95, (hmax) * 0.05)

            gr.DrawLine(New Pen(Color.Black, 1), pLOX1, pLOX2)

            gr.DrawLine(New Pen(Color.Black, 1), CSng(wmax * 0.05), CSng(hmax * 0.95), CSng(wmax * 0.05), CSng(hmax * 0.05))

            'ищем максмин из массива Z
            Dim lZ(telo.Length - 1) As Double

            ' Finds each body's shallowest vertex; the result is used only when no relief is
            ' loaded.
            For i As Integer = 0 To telo.Length - 1
                lZ(i) = SPGDCalc.MinArr(telo(i).SetZ)
            Next

            ' вычисляем смещения начала координат
            Dim bX As Double = wmax * 0.05 - x(0) * ResX
            Dim bY As Double
            ' The shallowest relief point, or the shallowest body vertex, is placed 10% below the
            ' top. With min Z = 2, ResX = 40 and a height of 300, bY = 50, so Z = 2 is drawn at y
            ' = 30.
            If Not IsNothing(z) Then
                bY = SPGDCalc.MinArr(z) * ResX - hmax * 0.1
            Else : bY = SPGDCalc.MinArr(lZ) * ResX - hmax * 0.1
            End If

            ' Index 0 outlines every body, and any other index outlines body index - 1 only.
            If ComboBox1.SelectedIndex = 0 Then
                For i As Integer = 0 To telo.Length - 1
                    Dim xt() As Double = telo(i).SetX
                    Dim zt() As Double = telo(i).SetZ

                    For k As Integer = 0 To zt.GetLength(0) - 2

                        gr.DrawLine(New Pen(Color.DarkSlateBlue, 2), CSng(xt(k) * ResX + bX), CSng(zt(k) * ResX - bY), CSng(xt(k + 1) * ResX + bX), CSng(zt(k + 1) * ResX - bY))

                    Next

                    ' Closes the polygon by joining the last vertex back to the first.
                    gr.DrawLine(New Pen(Color.DarkSlateBlue, 2), CSng(xt(xt.GetLength(0) - 1) * ResX + bX), CSng(zt(zt.GetLength(0) - 1) * ResX - bY), CSng(xt(0) * ResX + bX), CSng(zt(0) * ResX - bY))

                Next

            Else

                Dim xt() As Double = telo(ComboBox1.SelectedIndex - 1).SetX
                Dim zt() As Double = telo(ComboBox1.SelectedIndex - 1).SetZ

                For k As Integer = 0 To zt.GetLength(0) - 2

                    gr.DrawLine(New Pen(Color.DarkSlateBlue, 2), CSng(xt(k) * ResX + bX), CSng(zt(k) * ResX - bY), CSng(xt(k + 1) * ResX + bX), CSng(zt(k + 1) * ResX - bY))

                Next

                gr.DrawLine(New Pen(Color.DarkSlateBlue, 2), CSng(xt(xt.GetLength(0) - 1) * ResX + bX), CSng(zt(zt.GetLength(0) - 1) * ResX - bY), CSng(xt(0) * ResX + bX), CSng(zt(0) * ResX - bY))

            End If

            ' The relief line is drawn in red over the bodies whenever a profile file supplied z.
            If Not IsNothing(z) Then
                For k As Integer = 0 To z.GetLength(0) - 2

                    gr.DrawLine(New Pen(Color.Red, 2), CSng(x(k) * ResX + bX), CSng(z(k) * ResX - bY), CSng(x(k + 1) * ResX + bX), CSng(z(k + 1) * ResX - bY))

                Next
            End If

        Catch
            ' Shown from the paint handler, so the message appears on each repaint until the data
            ' allow drawing.
            MessageBox.Show("Ошибка построения модели", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Menu"

    ' Выход из программы
    Private Sub mnFileExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnFileExit.Click
        Me.Close()
    End Sub
    ' Сохранение результата расчета
    Private Sub mnFileSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnFileSave.Click
        ' Saves the result through the same code as the save button.
        Call btSave_Click(sender, e)
    End Sub

    Private Sub mnFileRestart_Click(sender As Object, e As EventArgs) Handles mnFileRestart.Click 'Перезапуск программы
        Application.Restart()
    End Sub

    ''' <summary>
    ''' Reads a model file in the format mnFileSaveMod_Click writes. Each body is a line with its
    ''' vertex count, a line with its density, and then that many "X Z" lines, and bodies repeat
    ''' until the end of the file.
    ''' </summary>
    Private Sub mnFileOpen_Click(sender As Object, e As EventArgs) Handles mnFileOpen.Click 'Открытие файла модели

        Try

            Dim OpenDial As New OpenFileDialog
            OpenDial.Filter = "Filter (*.mod)|*.mod|Text (*.txt)|*.txt|Все файлы|*.*"
            OpenDial.FilterIndex = 0

            If Not Directory.Exists(modpath) Then IO.Directory.CreateDirectory(modpath)
            OpenDial.InitialDirectory = modpath


            If OpenDial.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' graphSol is detached because telo no longer matches the grids that are about to
                ' be replaced.
                RemoveHandler Me.PicBox2.Paint, AddressOf graphSol
                ' The loop bound is taken once, and btDelMod_Click stops at one body, so this
                ' leaves only the first body, whose rows are cleared next.
                For i As Integer = 0 To Me.Ntel - 1
                    btDelMod_Click(sender, e)
                Next
                Me.DGV_in(0).Rows.Clear()

                Dim naz As String = OpenDial.FileName
                Dim parser As TextFieldParser = New TextFieldParser(naz)
                Dim currentRow As String()
                Dim ArrX() As Double, ArrZ() As Double
                Dim count As Integer
                Dim Nt As Integer, sigm As Double

                Using parser
                    parser.TextFieldType = FieldType.Delimited
                    parser.SetDelimiters(" ")

                    Dim current As Integer = 0
                    While Not parser.EndOfData
                        ' When the file holds more bodies than there are tab pages, a page is
                        ' added before Clone, in the same order btAdd_Click uses.
                        If current > Me.TabControl1.TabPages.Count - 1 Then
                            Me.TabControl1.TabPages.Add(CStr(Me.Ntel - 1), "Тело" & CStr(Me.Ntel + 1))
                            Call Clone()
                        End If

                        currentRow = parser.ReadFields()
                        Nt = CInt(currentRow(0))
                        currentRow = parser.ReadFields()
                        sigm = CDbl(currentRow(0))

                        ' The arrays are resized to each body's count; every element up to Nt - 1
                        ' is overwritten before use.
                        ReDim Preserve ArrX(Nt - 1)
                        ReDim Preserve ArrZ(Nt - 1)
                        For i As Integer = 0 To Nt - 1
                            currentRow = parser.ReadFields()
                            ' CDbl follows the system decimal separator, so a file written under
                            ' another culture fails here and reaches the catch. Bodies already
                            ' read stay in their grids.
                            ArrX(i) = CDbl(currentRow(0))
                            ArrZ(i) = CDbl(currentRow(1))
                        Next

                        Me.sigma(current).Text = CStr(sigm)
                        count = Me.DGV_in(current).RowCount
                        If ArrX.Length - count > 0 Then Me.DGV_in(current).Rows.Add(ArrX.Length - count + 1)
                        For i As Integer = 0 To ArrX.Length - 1
                            Me.DGV_in(current).Rows(i).Cells(0).Value = ArrX(i)
                            Me.DGV_in(current).Rows(i).Cells(1).Value = ArrZ(i)

                        Next

                        current = current + 1

                    End While
                End Using
            End If
        Catch ex As Exception
            Me.TextBoxCmd.Text = "Ошибка! Проверьте файл модели! Десятичный разделитель определен системой!!!"
        End Try

    End Sub

    ''' <summary>
    ''' Writes each body as its vertex count, its density text as typed, and then one "X Z" line per
    ''' vertex, with values formatted by CStr in the current culture.
    ''' </summary>
    Private Sub mnFileSaveMod_Click(sender As Object, e As EventArgs) Handles mnFileSaveMod.Click 'Сохранение модели

        Try
            Dim SaveDial As New SaveFileDialog
            SaveDial.Filter = "Filter (*.mod)|*.mod|Text (*.txt)|*.txt|Все файлы|*.*"
            SaveDial.FilterIndex = 0

            If Not Directory.Exists(modpath) Then IO.Directory.CreateDirectory(modpath)
            SaveDial.InitialDirectory = modpath

            If SaveDial.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim app As String = SaveDial.FileName
                Dim savS As String = ""
                For j As Integer = 0 To Me.Ntel - 1
                    Dim bodyX() As Double = DataProcess.DGVRead(Me.DGV_in(j), 0)
                    Dim bodyZ() As Double = DataProcess.DGVRead(Me.DGV_in(j), 1)

                    savS = savS & CStr(bodyX.Length) & vbCrLf & Me.sigma(j).Text & vbCrLf
                    For i As Integer = 0 To bodyX.Length - 1
                        savS = savS & CStr(bodyX(i)) & " " & CStr(bodyZ(i)) & vbCrLf
                    Next
                Next

                IO.File.WriteAllText(app, savS)
            End If
        Catch ex As Exception
            Me.TextBoxCmd.Text = "Ошибка сохранения! Проверьте проведены ли расчеты! Если данные верны обратитесь к разработчику!"
        End Try

    End Sub

    ''' <summary>
    ''' Shows the three folders for editing. With OK they are applied, and they are also written to
    ''' the settings file only when CheckBox1 is left unchecked; otherwise they last for this
    ''' session only.
    ''' </summary>
    Private Sub mnFileSetting_Click(sender As Object, e As EventArgs) Handles mnFileSetting.Click 'Настройки
        Try

            Dim setForm As New DialSetting

            setForm.TextBox1.Text = modpath
            setForm.TextBox2.Text = relpath
            setForm.TextBox3.Text = respath

            setForm.ShowDialog()

            If setForm.DialogResult = System.Windows.Forms.DialogResult.OK Then
                If Not setForm.CheckBox1.Checked Then
                    IO.File.WriteAllText(apppath & "\settings\path", setForm.TextBox1.Text & vbCrLf & setForm.TextBox2.Text & vbCrLf & setForm.TextBox3.Text)
                    modpath = setForm.TextBox1.Text
                    relpath = setForm.TextBox2.Text
                    respath = setForm.TextBox3.Text
                Else
                    modpath = setForm.TextBox1.Text
                    relpath = setForm.TextBox2.Text
                    respath = setForm.TextBox3.Text
                End If
            End If

        Catch
            Me.TextBoxCmd.Text = "Неизвестная ошибка настроек, обратитесь к разработчику!"
        End Try


    End Sub

    Private Sub mnCalcsCalc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnCalcsCalc.Click
        Call btCalc_Click(sender, e)
    End Sub

    Private Sub mnModelAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnModelAdd.Click
        Call btAdd_Click(sender, e)
    End Sub

    Private Sub mnModelRemove_Click(sender As Object, e As EventArgs) Handles mnModelRemove.Click 'Удаление тела
        Call btDelMod_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Fills the first grid with the triangle (6,2), (6,4), (4,4) without touching other bodies.
    ''' </summary>
    Private Sub mnModelTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnModelTest.Click 'Тестовая модель1

        Dim XT() As Double = New Double(2) {6, 6, 4}
        Dim ZT() As Double = New Double(2) {2, 4, 4}
        Dim VC As Integer

        VC = Me.DGV_in(0).RowCount
        If XT.Length - VC + 1 > 0 Then Me.DGV_in(0).Rows.Add(XT.Length - VC + 1)
        For i As Integer = 0 To XT.Length - 1
            Me.DGV_in(0).Rows(i).Cells(0).Value = XT(i)
            Me.DGV_in(0).Rows(i).Cells(1).Value = ZT(i)
        Next

    End Sub

    Private Sub mnModelTest2_Click(sender As Object, e As EventArgs) Handles mnModelTest2.Click 'Тестовая модель2

        Dim XT() As Double = New Double(2) {6, 6, 4}
        Dim ZT() As Double = New Double(2) {2, 4, 4}
        Dim XT2() As Double = New Double(3) {0, 2, 2, 0}
        Dim ZT2() As Double = New Double(3) {1, 1, 2, 2}
        Dim VC As Integer

        VC = Me.DGV_in(0).RowCount
        If XT.Length - VC + 1 > 0 Then Me.DGV_in(0).Rows.Add(XT.Length - VC + 1)
        For i As Integer = 0 To XT.Length - 1
            Me.DGV_in(0).Rows(i).Cells(0).Value = XT(i)
            Me.DGV_in(0).Rows(i).Cells(1).Value = ZT(i)
        Next
        ' btAdd_Click creates a new body, but DGV_in(1) is that new body only when one body
        ' existed before.
        Call btAdd_Click(sender, e)
        VC = Me.DGV_in(1).RowCount
        If XT2.Length - VC + 1 > 0 Then Me.DGV_in(1).Rows.Add(XT2.Length - VC + 1)
        For i As Integer = 0 To XT2.Length - 1
            Me.DGV_in(1).Rows(i).Cells(0).Value = XT2(i)
            Me.DGV_in(1).Rows(i).Cells(1).Value = ZT2(i)
        Next

    End Sub

    Private Sub mnHalpAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnHalpAbout.Click
        ' Shown modeless, so each click opens another About window.
        Dim frmAbout As New frmAbout
        frmAbout.Show()
    End Sub

    Private Sub mnHalpLic_Click(sender As Object, e As EventArgs) Handles mnHalpLic.Click 'Лицензии

        Try
            ' Opens License.txt from the application folder; a missing file or a failed start
            ' shows an error box.
            Process.Start(apppath & "\License.txt", "Notepad.exe")
        Catch
            MessageBox.Show("Ошибка! Возможно отсутсвует файл!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub mnHalpManual_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnHalpManual.Click 'Открытие руководства пользователя
        Try
            Process.Start(apppath & "\GravModel v1.5_Manual.doc")
        Catch
            MessageBox.Show("Ошибка! Возможно отсутсвует файл!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Расчет"

    ''' <summary>
    ''' Rebuilds all results from the current grids. In fixed-step mode the points are X0 + i * h at
    ''' level Z0; in profile mode they are the loaded x and z. Each body's values go into its own
    ''' column of g and are added into column 0 and gz.
    ''' </summary>
    Private Sub btCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCalc.Click

        Try
            ' graphSol is detached while telo is rebuilt and attached again at the end, so a
            ' failed run leaves PicBox2 without a paint handler.
            RemoveHandler Me.PicBox2.Paint, AddressOf graphSol
            ' Resetting the selection raises SelectedIndexChanged, so the table and plots briefly
            ' redraw with the previous results.
            Me.ComboBox1.SelectedIndex = 0

            If Me.RadioButton1.Checked Then

                Dim h, Z0, X0 As Double
                Dim n As Integer

                n = CInt(Me.TextBox1.Text)
                h = CDbl(Me.TextBox2.Text)
                X0 = CDbl(Me.TextBox4.Text)
                Z0 = CDbl(Me.TextBox5.Text)

                ' ReDim without Preserve yields zero-filled arrays, so the += accumulation below
                ' starts from 0. Clearing z makes graphSol skip the relief.
                ReDim gz(n - 1)
                ReDim x(n - 1)
                z = Nothing
                ReDim telo(Ntel - 1)
                ReDim g(n - 1, Ntel)
                For j As Integer = 0 To Ntel - 1 'цикл по количеству тел
                    Dim bodyX() As Double, bodyZ() As Double
                    Dim gzt() As Double
                    Dim Nt As Integer
                    Dim sig As Double

                    bodyX = DataProcess.DGVRead(Me.DGV_in(j), 0)
                    bodyZ = DataProcess.DGVRead(Me.DGV_in(j), 1)

                    telo(j) = New telo(bodyX, bodyZ)

                    ' An empty body stops the run with a message after the earlier bodies were
                    ' already added in.
                    If bodyX.Length = 0 Then
                        MessageBox.Show("Введите координаты узлов многоугольника!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    Nt = bodyZ.GetLength(0)

                    sig = CDbl(Me.sigma(j).Text)

                    gzt = grav_dp.grav_comp(n, X0, h, Z0, Nt, bodyX, bodyZ, sig) 'расчет для каждого тела

                    For i As Integer = 0 To n - 1
                        gz(i) += gzt(i)
                        g(i, 0) += gzt(i)
                        g(i, j + 1) = gzt(i)
                    Next

                    ' The table is refilled after every body, so once the loop ends it holds the
                    ' full sum.
                    Dim countR As Integer = Me.DGV_out.RowCount

                    If n - countR + 1 > 0 Then Me.DGV_out.Rows.Add(n - countR + 1)
                    For i As Integer = 0 To n - 1
                        ' For example, X0 = 0, h = 1 and n = 10 give x = 0, 1, ..., 9.
                        x(i) = X0 + i * h
                        Me.DGV_out.Rows(i).Cells(0).Value = X0 + i * h
                        Me.DGV_out.Rows(i).Cells(1).Value = Math.Round(gz(i), 3)
                    Next
                Next

                ' Keeps ComboBox1 at Ntel + 1 items. With one item and three bodies, i runs from 0
                ' to 2 and adds "Тело 1" to "Тело 3". With five items and two bodies, the loop
                ' removes two items, leaving three.
                If Me.ComboBox1.Items.Count - 1 < Me.Ntel Then
                    For i As Integer = ComboBox1.Items.Count - 1 To Ntel - 1 Step 1
                        ComboBox1.Items.Add("Тело " & CStr(i + 1))
                    Next
                Else
                    If Me.ComboBox1.Items.Count - 1 > Me.Ntel Then

                        For i As Integer = 0 To Me.ComboBox1.Items.Count - Me.Ntel - 2
                            Me.ComboBox1.Items.RemoveAt(Me.ComboBox1.Items.Count - 1)
                        Next
                    End If
                End If
            ElseIf Me.RadioButton2.Checked Then
                ' x and z are set only by btOpenRel. In fixed-step mode x is rebuilt and z cleared,
                ' so the profile has to be loaded again.
                If x Is Nothing Or z Is Nothing Then
                    MessageBox.Show("Не задан файл профиля!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                Dim n As Integer = x.Length
                ReDim gz(n - 1)
                ReDim telo(Ntel - 1)
                ReDim g(n - 1, Ntel)

                For j As Integer = 0 To Ntel - 1

                    Dim bodyX() As Double, bodyZ() As Double
                    Dim gzt() As Double
                    Dim Nt As Integer
                    Dim sig As Double

                    bodyX = DataProcess.DGVRead(Me.DGV_in(j), 0)
                    bodyZ = DataProcess.DGVRead(Me.DGV_in(j), 1)

                    telo(j) = New telo(bodyX, bodyZ)

                    If bodyX.Length = 0 Then
                        MessageBox.Show("Введите координаты узлов многоугольника!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    Nt = bodyZ.GetLength(0)
                    sig = CDbl(Me.sigma(j).Text)


                    ' This overload takes the loaded points and their heights instead of a count,
                    ' a step and a start.
                    gzt = grav_dp.grav_comp(x, z, Nt, bodyX, bodyZ, sig) 'расчет для каждого тела

                    For i As Integer = 0 To n - 1
                        gz(i) += gzt(i)
                        g(i, 0) += gzt(i)
                        g(i, j + 1) = gzt(i)
                    Next

                    Dim countR As Integer = Me.DGV_out.RowCount
                    If n - countR + 1 > 0 Then Me.DGV_out.Rows.Add(n - countR + 1)
                    For i As Integer = 0 To n - 1
                        Me.DGV_out.Rows(i).Cells(0).Value = x(i)
                        Me.DGV_out.Rows(i).Cells(1).Value = Math.Round(gz(i), 3)

                    Next
                Next

                If Me.ComboBox1.Items.Count - 1 < Me.Ntel Then
                    For i As Integer = ComboBox1.Items.Count - 1 To Ntel - 1 Step 1
                        ComboBox1.Items.Add("Тело " & CStr(i + 1))
                    Next
                Else
                    If Me.ComboBox1.Items.Count - 1 > Me.Ntel Then

                        For i As Integer = 0 To Me.ComboBox1.Items.Count - Me.Ntel - 2
                            Me.ComboBox1.Items.RemoveAt(Me.ComboBox1.Items.Count - 1)
                        Next
                    End If
                End If

            End If

            Me.Label7.ForeColor = Color.DarkRed
            ' The amplitude is the spread of the summed values, max minus min, rounded to three
            ' decimals.
            Me.Label7.Text = "Амплитуда= " & CStr(Math.Round(SPGDCalc.MaxArr(gz) - SPGDCalc.MinArr(gz), 3)) & " мГал"

            Me.TextBoxCmd.Text = "Расчет произведен успешно!"

            ' Removing first keeps a single graph1 delegate; each AddHandler adds another, so
            ' repeated calculations would otherwise paint once per run.
            RemoveHandler Me.PicBox1.Paint, AddressOf graph1
            AddHandler Me.PicBox1.Paint, AddressOf graph1
            AddHandler Me.PicBox2.Paint, AddressOf graphSol

            ' Refresh forces an immediate repaint with the newly attached handlers.
            Me.PicBox1.Refresh()
            Me.PicBox2.Refresh()

        Catch
            Me.TextBoxCmd.Text = "Ошибка! Проверьте введенные данные! Если данные верны обратитесь к разработчику!"
        End Try
    End Sub

#End Region

#Region "Управление"

    ''' <summary>
    ''' Writes a header line and then one "X value" line per point for the column chosen in
    ''' ComboBox1. Before any calculation gz is Nothing, so the loop throws and the catch reports
    ''' the error.
    ''' </summary>
    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click

        Try
            Dim SaveDial As New SaveFileDialog
            SaveDial.Filter = "Text (*.txt)|*.txt|Все файлы|*.*"
            SaveDial.FilterIndex = 0

            If Not Directory.Exists(respath) Then IO.Directory.CreateDirectory(respath)
            SaveDial.InitialDirectory = respath

            If SaveDial.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim app As String = SaveDial.FileName
                Dim savS As String = "X G,мГал" & vbCrLf
                For i As Integer = 0 To gz.Length - 1
                    savS = savS & CStr(x(i)) & " " & CStr(Math.Round(g(i, ComboBox1.SelectedIndex), 3)) & vbCrLf
                Next

                IO.File.WriteAllText(app, savS)
            End If
        Catch ex As Exception
            Me.TextBoxCmd.Text = "Ошибка сохранения! Проверьте проведены ли расчеты! Если данные верны обратитесь к разработчику!"
        End Try
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        ' The page caption uses Ntel + 1, the number the new body will have, and Clone then places
        ' its controls on this new last page.
        Me.TabControl1.TabPages.Add(CStr(Me.Ntel - 1), "Тело" & CStr(Me.Ntel + 1))
        Call Clone()
    End Sub

    ''' <summary>
    ''' Removes only the last body: its grid, its density box and its tab page at the decremented
    ''' index. ComboBox1, g and telo keep the old body until the next calculation.
    ''' </summary>
    Private Sub btDelMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelMod.Click

        If Me.Ntel > 1 Then
            Me.DGV_in(Me.Ntel - 1).Dispose()
            Me.sigma(Me.Ntel - 1).Dispose()
            Me.Ntel = Me.Ntel - 1
            Me.TabControl1.TabPages(Me.Ntel).Dispose()
        Else
            Me.TextBoxCmd.Text = "Нельзя удалить единственную модель!"
        End If

    End Sub

    Private Sub BtClean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtClean.Click

        ' The handlers are detached before the arrays are cleared, so the Refresh calls below
        ' paint empty boxes instead of reading Nothing.
        RemoveHandler Me.PicBox1.Paint, AddressOf graph1 'Убираем график 1
        RemoveHandler Me.PicBox2.Paint, AddressOf graphSol 'Убираем график 2

        x = Nothing
        z = Nothing
        gz = Nothing
        g = Nothing
        telo = Nothing
        Me.DGV_out.Rows.Clear()

        'Удаление всего кроме первого
        Do Until Me.ComboBox1.Items.Count = 1
            Me.ComboBox1.Items.RemoveAt(Me.ComboBox1.Items.Count - 1)
        Loop


        ' Uses the same pattern as the model loader: the bound is fixed at Ntel - 2, so exactly
        ' the extra bodies are removed and the first one remains.
        For i As Integer = 0 To Me.Ntel - 2
            btDelMod_Click(sender, e)
        Next

        Me.DGV_in(0).Rows.Clear()

        Me.PicBox1.Refresh()
        Me.PicBox2.Refresh()
        Me.TextBoxCmd.Text = "Ввод координат тела осуществляется строго по часовой стрелке. Все размеры в километрах! Плотность в г/см^3. Ось Z направлена вниз!" & vbCrLf & "Разделитель целой и дроброй части задан системой."
        Me.Label7.Text = ""

        GC.Collect()

    End Sub

    ''' <summary>
    ''' Reads a profile file with one "X Z" pair per line, separated by single spaces; both arrays
    ''' grow by one element per line. With g cleared, OutDat returns early until the next
    ''' calculation.
    ''' </summary>
    Private Sub btOpenRel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOpenRel.Click
        Dim OpenDial As New OpenFileDialog
        OpenDial.Filter = "Filter (*.pr)|*.pr|Text (*.txt)|*.txt|Все файлы|*.*"
        OpenDial.FilterIndex = 0

        If Not Directory.Exists(relpath) Then IO.Directory.CreateDirectory(relpath)
        OpenDial.InitialDirectory = relpath

        If OpenDial.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim naz As String = OpenDial.FileName
            ' Cleared so that a failed or cancelled read cannot mix with the previous profile, and
            ' the result of the previous points is dropped with them.
            Me.x = Nothing
            Me.z = Nothing
            Me.g = Nothing
            Dim parser As TextFieldParser = New TextFieldParser(naz)
            Dim currentRow As String()

            Using parser
                parser.TextFieldType = FieldType.Delimited
                parser.SetDelimiters(" ")

                Dim current As Integer = 0
                While Not parser.EndOfData

                    ReDim Preserve Me.x(current)
                    ReDim Preserve Me.z(current)

                    Try
                        currentRow = parser.ReadFields()
                        Me.x(current) = CDbl(currentRow(0))
                        Me.z(current) = CDbl(currentRow(1))
                    Catch
                        ' A bad line discards all points read so far, so a partial profile is
                        ' never kept.
                        Me.x = Nothing
                        Me.z = Nothing
                        Me.TextBoxCmd.Text = "Ошибка! Проверьте файл профиля! Десятичный разделитель определен системой!!!"
                        Exit While
                    End Try
                    current = current + 1

                End While
            End Using
        End If
    End Sub



    ''' <summary>
    ''' Handles both radio buttons; the profile-file button is enabled only in profile mode.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        If Me.RadioButton1.Checked = True Then
            Me.btOpenRel.Enabled = False
        End If
        If Me.RadioButton2.Checked = True Then
            Me.btOpenRel.Enabled = True
        End If
    End Sub

    Private Sub btRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRight.Click
        ' Moves the selection within bounds; the resulting SelectedIndexChanged repaints both
        ' plots and refills the table.
        If Me.ComboBox1.SelectedIndex < Me.ComboBox1.Items.Count - 1 Then
            Me.ComboBox1.SelectedIndex = Me.ComboBox1.SelectedIndex + 1
        End If
    End Sub

    Private Sub btLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLeft.Click
        If Me.ComboBox1.SelectedIndex > 0 Then
            Me.ComboBox1.SelectedIndex = Me.ComboBox1.SelectedIndex - 1
        End If

    End Sub

    ''' <summary>
    ''' Repaints both plots for the new selection; the table is refilled by OutDat, which is
    ''' attached separately in the constructor.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            Me.PicBox1.Refresh()
            Me.PicBox2.Refresh()
        Catch

        End Try
    End Sub

#End Region


End Class
