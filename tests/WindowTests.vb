Imports System.IO

Public Class WindowTests
    Inherits FormTest

    <Fact>
    Public Sub StartShowsDefaultsAndWritesSettingsOnFirstRun()
        ' Without a settings file, a newly started form behaves as on a first run.
        File.Delete(SettingsFile)
        Using started As New Main_Form
            started.Show()
            Dim text = Function(name As String) started.Controls.Find(name, True)(0).Text
            ' The defaults are 10 points and step 1, so length 9 = (10 - 1) * 1, with the last two
            ' boxes at 0.
            Assert.Equal({"10", "1", "9", "0", "0"}, {text("TextBox1"), text("TextBox2"), text("TextBox3"), text("TextBox4"), text("TextBox5")})
            Assert.Equal("Тело 1", text("TabPage1"))
            Dim grid = CType(started.Controls.Find("DGV_in1", True)(0), DataGridView)
            Assert.Equal({"X", "Z"}, grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))
            Assert.Equal("1", grid.Parent.Controls.OfType(Of TextBox)().Single().Text)
        End Using
        Dim app As String = Application.StartupPath
        ' The first run writes three folders under the startup path: the model folder twice, then
        ' the result folder.
        Assert.Equal({app & "\model", app & "\model", app & "\result"}, File.ReadAllLines(SettingsFile))
    End Sub

    <Fact>
    Public Sub LengthFollowsPointsAndStepAndBadNumberIsReported()
        Ctl(Of TextBox)("TextBox1").Text = "11"
        Ctl(Of TextBox)("TextBox2").Text = "5"
        ' Length follows points and step: (11 - 1) * 5 = 50.
        Assert.Equal("50", Ctl(Of TextBox)("TextBox3").Text)
        Ctl(Of TextBox)("TextBox2").Text = "1..5"
        ' A number that cannot be parsed is reported in the command box, not in a message box.
        Assert.Equal("Ошибка! Возможно неверный десятичный разделитель.", Ctl(Of TextBox)("TextBoxCmd").Text)
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        Menu("Файл", "Выход")
        ' Exit closes the main window, which disposes it.
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub AboutNamesProgramVersionAndAuthorAndCloses()
        Menu("Помощь", "О программе")
        ' The About form opens without blocking, so it is already among the open forms when the
        ' menu click returns.
        Dim about As Form = Application.OpenForms.OfType(Of frmAbout)().Single()
        Dim texts = about.Controls.Cast(Of Control)().Select(Function(c) c.Text).ToArray()
        Assert.Contains("GravModel2D v.1.5", texts)
        Assert.Contains("Telnenex K.V. 2011-2012", texts)
        CType(about.Controls.Find("btClose", False)(0), Button).PerformClick()
        ' Closing a form shown without blocking disposes it.
        Assert.True(about.IsDisposed)
    End Sub

    <Fact>
    Public Sub LicenceAndManualStandBesideTheExe()
        ' The exe's folder comes from its CodeBase URI turned into a local path.
        Dim dir As String = Path.GetDirectoryName(New Uri(GetType(Main_Form).Assembly.CodeBase).LocalPath)
        Assert.Contains("GravModel", File.ReadAllText(Path.Combine(dir, "License.txt")))
        Assert.Contains("GravModel", File.ReadAllText(Path.Combine(dir, "GravModel v1.5_Manual.doc")))
    End Sub
End Class
