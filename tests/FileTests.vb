Imports System.IO

Public Class FileTests
    Inherits FormTest

    ''' <summary>
    ''' These are the expected saved lines for test model 2 with body 2's density set to 2. Each
    ''' body gives its vertex count, its density, then one "X Z" line per vertex.
    ''' </summary>
    Private Shared ReadOnly Model2File() As String = {"3", "1", "6 2", "6 4", "4 4", "4", "2", "0 1", "2 1", "2 2", "0 2"}

    <Fact>
    Public Sub SavedModelOpensAgainWithEveryBody()
        Menu("Модель", "Тестовая модель2")
        ' Density(1) is body 2's box, so the file should show 2 as that body's density.
        Density(1).Text = "2"
        Dim file As String = Path.Combine(work, "two.mod")
        AnswerFile(file)
        Menu("Файл", "Сохранить модель")
        Assert.Equal(Model2File, IO.File.ReadAllLines(file))

        Click("BtClean")
        AnswerFile(file)
        Menu("Файл", "Открыть модель")
        ' After the clean, opening the saved file rebuilds both tabs, their vertices and their
        ' densities.
        Assert.Equal({"Тело 1", "Тело2"}, Tabs())
        Assert.Equal({6.0, 6, 4}, Column("DGV_in1", 0))
        Assert.Equal({2.0, 4, 4}, Column("DGV_in1", 1))
        Assert.Equal({0.0, 2, 2, 0}, Column("DGV_in2", 0))
        Assert.Equal({1.0, 1, 2, 2}, Column("DGV_in2", 1))
        Assert.Equal({"1", "2"}, {Density(0).Text, Density(1).Text})
    End Sub

    ''' <summary>Answers the settings dialog: the folders it showed come back through the result.</summary>
    Private Function AnswerSettings(folders() As String, sessionOnly As Boolean, button As String) As String()
        Dim shown(2) As String
        ' Each box is read before it is overwritten, so the returned array holds what the dialog
        ' showed on opening.
        OnNextForm(Sub(d)
                       For i As Integer = 0 To 2
                           Dim box As Control = d.Controls.Find("TextBox" & (i + 1), False)(0)
                           shown(i) = box.Text
                           box.Text = folders(i)
                       Next
                       CType(d.Controls.Find("CheckBox1", False)(0), CheckBox).Checked = sessionOnly
                       CType(d.Controls.Find(button, False)(0), Button).PerformClick()
                   End Sub)
        ' The menu click opens the dialog modally; the timer set above answers it while the click
        ' waits.
        Menu("Файл", "Настройки")
        Return shown
    End Function

    <Fact>
    Public Sub SettingsOkSavesTheFolders()
        Dim before() As String = IO.File.ReadAllLines(SettingsFile)
        Try
            Dim folders() As String = {Path.Combine(work, "m"), Path.Combine(work, "p"), Path.Combine(work, "r")}
            ' The dialog first shows the folders in the file; OK with session-only unchecked
            ' writes the three folders to it, one per line.
            Assert.Equal(before, AnswerSettings(folders, False, "OK_Button"))
            Assert.Equal(folders, IO.File.ReadAllLines(SettingsFile))
            ' The next opening shows the saved folders, and Cancel keeps them.
            Assert.Equal(folders, AnswerSettings(folders, False, "Cancel_Button"))
        Finally
            ' The settings file is shared by every test, so its lines are put back even when an
            ' assertion fails.
            IO.File.WriteAllLines(SettingsFile, before)
        End Try
    End Sub

    <Fact>
    Public Sub SettingsForThisSessionOrCancelLeaveTheFile()
        Dim before As String = IO.File.ReadAllText(SettingsFile)
        Dim models As String = Path.Combine(work, "models")
        Dim other As String = Path.Combine(work, "other")
        Directory.CreateDirectory(models)
        IO.File.WriteAllLines(Path.Combine(models, "one.mod"), {"3", "1", "6 2", "6 4", "4 4"})

        ' OK with session-only checked changes the folders for this run without writing the file;
        ' Cancel afterwards changes nothing.
        AnswerSettings({models, models, models}, True, "OK_Button")
        AnswerSettings({other, other, other}, False, "Cancel_Button")
        Assert.Equal(before, IO.File.ReadAllText(SettingsFile))

        ' A bare file name opens from the session's model folder set above.
        AnswerFile("one.mod")
        Menu("Файл", "Открыть модель")
        Assert.Equal({6.0, 6, 4}, Column("DGV_in1", 0))
        ' Cancelling created no folder for the paths typed in.
        Assert.False(Directory.Exists(other))
    End Sub
End Class
