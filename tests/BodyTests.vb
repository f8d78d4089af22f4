''' <summary>
''' Tests that bodies are added, removed and reset through the main form's buttons and menu. Added
''' bodies get a new tab with an empty grid and density 1, and deleting removes the last tab but
''' never the only one. Loading a test model replaces the grids, and the clean button leaves one
''' empty body with no results.
''' </summary>
Public Class BodyTests
    Inherits FormTest

    <Fact>
    Public Sub BodiesAreAddedAndRemovedButNeverTheLast()
        Click("btAdd")
        Menu("Модель", "Добавить тело")
        ' The button and the menu item each add one body, so three tabs result. Added tabs are
        ' named with no space before the number, unlike the first.
        Assert.Equal({"Тело 1", "Тело2", "Тело3"}, Tabs())
        Assert.Empty(Column("DGV_in3", 0))
        Assert.Equal("1", Density(2).Text)
        Click("btDelMod")
        Menu("Модель", "Удалить тело")
        Assert.Equal({"Тело 1"}, Tabs())
        ' Deleting a body removes its grid from the form as well as its tab.
        Assert.Empty(form.Controls.Find("DGV_in2", True))
        Click("btDelMod")
        Assert.Equal({"Тело 1"}, Tabs())
        Assert.Equal("Нельзя удалить единственную модель!", Ctl(Of TextBox)("TextBoxCmd").Text)
    End Sub

    <Fact>
    Public Sub TestModelsFillTheGrids()
        Ctl(Of DataGridView)("DGV_in1").Rows.Add(1, 1)
        Ctl(Of DataGridView)("DGV_in1").Rows.Add(2, 2)
        Menu("Модель", "Тестовая модель1")
        ' Loading the test model replaces the two rows typed in before with its own three
        ' vertices.
        Assert.Equal({6.0, 6, 4}, Column("DGV_in1", 0))
        Assert.Equal({2.0, 4, 4}, Column("DGV_in1", 1))
        Assert.Equal({"Тело 1"}, Tabs())
        Menu("Модель", "Тестовая модель2")
        ' This model adds a second body beside the first, which is the same as in model 1.
        Assert.Equal({"Тело 1", "Тело2"}, Tabs())
        Assert.Equal({6.0, 6, 4}, Column("DGV_in1", 0))
        Assert.Equal({0.0, 2, 2, 0}, Column("DGV_in2", 0))
        Assert.Equal({1.0, 1, 2, 2}, Column("DGV_in2", 1))
    End Sub

    <Fact>
    Public Sub ResetLeavesOneEmptyBodyAndClearsResults()
        Menu("Модель", "Тестовая модель2")
        Click("btCalc")
        Click("BtClean")
        Assert.Equal({"Тело 1"}, Tabs())
        Assert.Empty(Column("DGV_in1", 0))
        Assert.Empty(Column("DGV_out", 0))
        Assert.Equal({"Все тела"}, Ctl(Of ComboBox)("ComboBox1").Items.Cast(Of String)())
        Assert.Equal("", Ctl(Of Label)("Label7").Text)
    End Sub
End Class
