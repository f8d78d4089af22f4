Imports System.IO

''' <summary>
''' Tests the gravity computation end to end. A model comes from the test menu items or a model
''' file, and stations come either from the fixed step or from a profile file loaded with
''' RadioButton2 and btOpenRel. The compute button fills DGV_out with station X in column 0 and the
''' value in column 1, checked to three decimals. ComboBox1 and the arrow buttons switch between the
''' sum over all bodies and one body. Errors show as message boxes, closed and read through
''' ExpectMessage, or as text in TextBoxCmd.
''' </summary>
Public Class CalcTests
    Inherits FormTest

    ''' <summary>
    ''' These are the stations of the default fixed step: ten points one unit apart, from the form's
    ''' defaults of 10 points and step 1.
    ''' </summary>
    Private Shared ReadOnly Profile() As Double = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9}
    Private Shared ReadOnly Model1() As Double = {2.246, 2.96, 3.955, 5.271, 6.763, 7.883, 7.82, 6.535, 4.945, 3.643}
    ''' <summary>
    ''' Model2 is Model1 plus Body2 at each station, e.g. 2.246 + 12.455 = 14.701 at X = 0.
    ''' </summary>
    Private Shared ReadOnly Model2() As Double = {14.701, 18.969, 16.41, 12.075, 10.496, 10.152, 9.325, 7.601, 5.737, 4.254}
    Private Shared ReadOnly Body2() As Double = {12.455, 16.009, 12.455, 6.804, 3.733, 2.269, 1.505, 1.065, 0.792, 0.611}

    ''' <summary>How many pixels of this colour the picture box paints.</summary>
    Private Function Pixels(box As String, colour As Color) As Integer
        Dim pb As PictureBox = Ctl(Of PictureBox)(box)
        ' The bitmap is disposed by Using once the count is taken.
        Using bmp As New Bitmap(pb.Width, pb.Height)
            pb.DrawToBitmap(bmp, New Rectangle(0, 0, pb.Width, pb.Height))
            ' Each index i maps to column i Mod width and row i \ width, so every pixel is visited
            ' once. ToArgb compares alpha too, so only exact colour matches count.
            Return Enumerable.Range(0, bmp.Width * bmp.Height).Count(Function(i) bmp.GetPixel(i Mod bmp.Width, i \ bmp.Width).ToArgb() = colour.ToArgb())
        End Using
    End Function

    <Fact>
    Public Sub FixedStepFillsTableAmplitudeAndPlots()
        Menu("Модель", "Тестовая модель1")
        Click("btCalc")
        AssertColumn(Profile, "DGV_out", 0)
        AssertColumn(Model1, "DGV_out", 1)
        ' The amplitude is the largest value minus the smallest in Model1: 7.883 - 2.246 = 5.637.
        Assert.Equal("Амплитуда= 5.637 мГал", Ctl(Of Label)("Label7").Text)
        Assert.Equal("Расчет произведен успешно!", Ctl(Of TextBox)("TextBoxCmd").Text)
        Assert.True(Pixels("PicBox1", Color.Red) > 0)
        Assert.True(Pixels("PicBox2", Color.DarkSlateBlue) > 0)

        ' A row cleared between the vertices is left out of the body; one point more adds a row.
        Dim grid As DataGridView = Ctl(Of DataGridView)("DGV_in1")
        grid.Rows.Insert(1, 1)
        grid(0, 1).Value = DBNull.Value
        grid(1, 1).Value = DBNull.Value
        ' With 11 points the profile gains one station, at X = 10.
        Ctl(Of TextBox)("TextBox1").Text = "11"
        Click("btCalc")
        ' The blanked row changed nothing at stations 0 to 9, and the new station adds 2.708.
        AssertColumn(Model1.Concat({2.708}).ToArray(), "DGV_out", 1)

        ' A body added after the computation: the section still shows the computed model (drawn
        ' with the form hidden, where a failing paint cannot raise its error box again and again).
        Click("btAdd")
        form.Hide()
        ' The watcher is armed before painting, so any error box is closed and its text captured.
        ' A null text then shows that none appeared.
        Dim message = ExpectMessage()
        Assert.True(Pixels("PicBox2", Color.DarkSlateBlue) > 0)
        Assert.Null(message())
    End Sub

    <Fact>
    Public Sub EdgesSeenBeyondARightAngleKeepTheirSign()
        ' From (0, 0) the far edge of body 1 is seen at exactly 90 degrees; from (3, 2) an edge of
        ' body 2 that crosses the station's level is seen beyond 90 degrees.
        Dim model As String = Path.Combine(work, "quadrants.mod")
        ' For each body the file lists the vertex count, then the density, then one "X Z" line per
        ' vertex. Here body 1 has four vertices and body 2 has three.
        File.WriteAllLines(model, {"4", "1", "-2 1", "2 1", "2 2", "-2 2", "3", "1", "0 1", "4 4", "0 4"})
        Dim pr As String = Path.Combine(work, "quadrants.pr")
        ' Each profile line is one station as "X Z": the first at (0, 0), the second at (3, 2).
        File.WriteAllLines(pr, {"0 0", "3 2"})
        AnswerFile(model)
        Menu("Файл", "Открыть модель")
        Ctl(Of RadioButton)("RadioButton2").Checked = True
        AnswerFile(pr)
        Click("btOpenRel")
        Click("btCalc")
        ' Index 0 is "Все тела", so 1 and 2 pick body 1 and body 2.
        Ctl(Of ComboBox)("ComboBox1").SelectedIndex = 1
        AssertColumn({24.91, -4.529}, "DGV_out", 1)
        Ctl(Of ComboBox)("ComboBox1").SelectedIndex = 2
        AssertColumn({24.108, 21.47}, "DGV_out", 1)
    End Sub

    <Fact>
    Public Sub ProfilePointsAreLoadedAndComputedEachAtItsLevel()
        Dim pr As String = Path.Combine(work, "line.pr")
        File.WriteAllText(pr, "0 0" & vbCrLf & "5 -1" & vbCrLf & "3 0.5" & vbCrLf)
        Menu("Модель", "Тестовая модель1")
        ' Until RadioButton2 is checked, the profile button is disabled.
        Assert.False(Ctl(Of Button)("btOpenRel").Enabled)
        Ctl(Of RadioButton)("RadioButton2").Checked = True
        AnswerFile(pr)
        Click("btOpenRel")
        Click("btCalc")
        AssertColumn({0, 5, 3}, "DGV_out", 0)
        ' The station at (0, 0) matches Model1's 2.246. The stations at X = 5 and X = 3 differ
        ' from Model1 (7.883 and 5.271) because they lie at other levels.
        AssertColumn({2.246, 6.108, 5.485}, "DGV_out", 1)

        ' A longer profile replaces the shown result, and a body picked before computing again
        ' shows nothing of it.
        File.AppendAllText(pr, "9 0" & vbCrLf)
        AnswerFile(pr)
        Click("btOpenRel")
        Ctl(Of ComboBox)("ComboBox1").SelectedIndex = 1
        Click("btCalc")
        ' The new station (9, 0) gives Model1's 3.643, and the column still holds the sum over all
        ' bodies.
        AssertColumn({2.246, 6.108, 5.485, 3.643}, "DGV_out", 1)

        ' A fixed-step computation replaces the profile, which must be loaded again.
        Ctl(Of RadioButton)("RadioButton1").Checked = True
        Click("btCalc")
        Ctl(Of RadioButton)("RadioButton2").Checked = True
        ' The watcher must exist before the click, because the message box blocks the click until
        ' the timer closes it.
        Dim message = ExpectMessage()
        Click("btCalc")
        Assert.Equal("Не задан файл профиля!", message())
    End Sub

    <Fact>
    Public Sub EmptyBodyAndMissingProfileAreReported()
        Dim message = ExpectMessage()
        Click("btCalc")
        Assert.Equal("Введите координаты узлов многоугольника!", message())
        Menu("Модель", "Тестовая модель1")
        Ctl(Of RadioButton)("RadioButton2").Checked = True
        Dim bad As String = Path.Combine(work, "bad.pr")
        ' The second line has only one number, so loading this profile fails.
        File.WriteAllText(bad, "0 0" & vbCrLf & "5" & vbCrLf)
        AnswerFile(bad)
        Click("btOpenRel")
        Assert.StartsWith("Ошибка! Проверьте файл профиля!", Ctl(Of TextBox)("TextBoxCmd").Text)
        message = ExpectMessage()
        Click("btCalc")
        ' A failed load leaves no profile set, even though a valid one was never loaded before
        ' either.
        Assert.Equal("Не задан файл профиля!", message())
        Assert.Empty(Column("DGV_out", 0))
    End Sub

    <Fact>
    Public Sub ComboAndArrowsShowOneBody()
        Menu("Модель", "Тестовая модель2")
        ' This menu item computes just as btCalc does.
        Menu("Расчеты", "Счет")
        AssertColumn(Model2, "DGV_out", 1)
        Dim combo As ComboBox = Ctl(Of ComboBox)("ComboBox1")
        Assert.Equal({"Все тела", "Тело 1", "Тело 2"}, combo.Items.Cast(Of String)())
        combo.SelectedIndex = 2
        AssertColumn(Body2, "DGV_out", 1)
        ' From body 2 the left arrow goes to body 1, whose values equal Model1.
        Click("btLeft")
        AssertColumn(Model1, "DGV_out", 1)
        Click("btRight")
        AssertColumn(Body2, "DGV_out", 1)
        ' Switching bodies leaves the station column unchanged.
        AssertColumn(Profile, "DGV_out", 0)
    End Sub

    <Fact>
    Public Sub SaveResultWritesTheShownColumn()
        Dim file1 As String = Path.Combine(work, "early.txt")
        AnswerFile(file1)
        ' Saving with nothing computed fails and creates no file.
        Click("btSave")
        Assert.False(File.Exists(file1))
        Assert.StartsWith("Ошибка сохранения!", Ctl(Of TextBox)("TextBoxCmd").Text)

        Menu("Модель", "Тестовая модель2")
        Click("btCalc")
        Ctl(Of ComboBox)("ComboBox1").SelectedIndex = 2
        Dim file2 As String = Path.Combine(work, "body2.txt")
        AnswerFile(file2)
        Menu("Файл", "Сохранить результат")
        ' The saved file has a header line, then one "X value" line per station, taken from the
        ' column shown for body 2.
        Dim expected = {"X G,мГал"}.Concat(Profile.Select(Function(x, i) x & " " & Body2(i)))
        Assert.Equal(expected, File.ReadAllLines(file2))
    End Sub
End Class
