''' <summary>The grid helpers of DataProcess on grids of their own.</summary>
Public Class DataProcessTests

    <Fact>
    Public Sub WritingAtAnOffsetAddsTheColumnsItNeeds()
        Using grid As New DataGridView, fresh As New DataGridView
            ' Writing a one-column block at offset 0 into an empty grid fills column 0.
            DGVWrite(New Double(,) {{1}, {2}}, grid, False, 0)
            ' Offset 2 needs column index 2, so the grid grows to three columns and the added one
            ' is typed Double.
            DGVWrite(New Double(,) {{3}, {4}}, grid, False, 2)
            Assert.Equal(3, grid.ColumnCount)
            Assert.Equal({1.0, 2, 3, 4}, {CDbl(grid(0, 0).Value), CDbl(grid(0, 1).Value), CDbl(grid(2, 0).Value), CDbl(grid(2, 1).Value)})
            Assert.Equal(GetType(Double), grid.Columns(2).ValueType)
            ' On a fresh grid the one-row block lands in columns 1 and 2.
            DGVWrite(New Double(,) {{5, 6}}, fresh, True, 1)
            Assert.Equal({5.0, 6}, {CDbl(fresh(1, 0).Value), CDbl(fresh(2, 0).Value)})
        End Using
    End Sub

    <Fact>
    Public Sub ColumnBlockWithoutTheNewRowLineKeepsEveryRow()
        Using grid As New DataGridView With {.AllowUserToAddRows = False}
            grid.Columns.Add("", "")
            grid.Columns.Add("", "")
            grid.Rows.Add(1, 2)
            grid.Rows.Add(3, 4)
            ' With AllowUserToAddRows off there is no new-row line, yet both rows of the block of
            ' columns 0 to 1 come back.
            Assert.Equal(New Double(,) {{1, 2}, {3, 4}}, DGVReadC(grid, 0, 1))
        End Using
    End Sub
End Class
