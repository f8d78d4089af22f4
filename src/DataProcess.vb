' Moves numeric and date data between DataGridView controls and arrays, saves a grid to an Excel
' workbook through late-bound COM, and fills a grid from an OLE DB query. The read functions size
' their arrays by counting filled cells, and several then drop one or two entries by the
' AllowUserToAddRows setting so that the grid's new-row line is left out. The write subs first
' grow the grid's columns and rows to fit, then assign cell by cell. SaveDGVtoXLS takes its data
' from the two-dimensional DGVRead, so its export follows that function's sizing rule.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Module DataProcess
    ''' <summary>
    ''' The block size comes from row 0 and column 0 only: columns are counted left to right until
    ''' the first empty cell in row 0, and rows top to bottom until the first empty cell in column
    ''' 0. For example, values in columns 0 to 2 of row 0 and a blank column 3 give 3 columns, even
    ''' if later columns hold data.
    ''' </summary>
    Public Function DGVRead(ByVal DGV As Windows.Forms.DataGridView) As Double(,)

        Dim RowCount As Integer = DGV.RowCount
        Dim ColumnCount As Integer = DGV.ColumnCount
        Dim ColumnCount2 As Integer = 0
        Dim RowCount2 As Integer
        For i = 0 To ColumnCount - 1
            If CStr(DGV.Rows(0).Cells(i).Value) <> "" Then
                ColumnCount2 = ColumnCount2 + 1
            Else
                Exit For
            End If
        Next
        For i = 0 To RowCount - 1
            If CStr(DGV.Rows(i).Cells(0).Value) <> "" Then
                RowCount2 = RowCount2 + 1
            Else
                Exit For
            End If
        Next
        ' If row 0 or column 0 starts empty, a count is 0 and an upper bound becomes -1, so the
        ' array is empty and nothing is copied.
        Dim Arr(RowCount2 - 1, ColumnCount2 - 1) As Double

        For j = 0 To ColumnCount2 - 1
            For i = 0 To RowCount2 - 1
                ' Only row 0 and column 0 were checked, so inner cells are converted by implicit
                ' conversion as they stand.
                Arr(i, j) = DGV.Rows(i).Cells(j).Value
            Next
        Next


        Return Arr
    End Function
    ''' <summary>
    ''' Copies a fixed top-left block whose size the caller supplies, with no test of cell contents.
    ''' </summary>
    Public Function DGVRead2(ByVal DGV As Windows.Forms.DataGridView, ByVal Nrows As Integer, ByVal Ncolumns As Integer) As Double(,)
        Dim Arr(Nrows - 1, Ncolumns - 1) As Double
        For j = 0 To Ncolumns - 1
            For i = 0 To Nrows - 1
                Arr(i, j) = DGV.Rows(i).Cells(j).Value
            Next
        Next
        Return Arr
    End Function
    ''' <summary>
    ''' Counts every non-DBNull cell in column K over all rows, then trims the count by the new-row
    ''' setting. DBNull cells are skipped, so the values keep their row order without gaps.
    ''' </summary>
    Public Function DGVRead(ByVal DGV As Windows.Forms.DataGridView, ByVal K As Integer) As Double()

        Dim RowCount As Integer = DGV.RowCount

        Dim Count2 As Integer
        Dim l As Integer
        For i = 0 To RowCount - 1
            If Not IsDBNull(DGV.Rows(i).Cells(K).Value) Then


                Count2 = Count2 + 1
            End If
        Next
        ' With the new-row line shown, the upper bound is Count2 - 2. Five non-DBNull cells give
        ' Arr(3), which holds four values.
        If Not DGV.AllowUserToAddRows Then l = 1 Else l = 2
        Dim Arr(Count2 - l) As Double

        Dim m As Integer = 0
        For i = 0 To RowCount - 1
            ' The m bound stops filling once the array is full, so with l = 2 the last counted
            ' value is not copied.
            If m <= Count2 - l AndAlso Not IsDBNull(DGV.Rows(i).Cells(K).Value) Then
                Arr(m) = DGV.Rows(i).Cells(K).Value
                m = m + 1
            End If
        Next


        Return Arr
    End Function
    ''' <summary>
    ''' Unlike the Double version with K, counting stops at the first DBNull, so only the leading
    ''' unbroken run of rows is used.
    ''' </summary>
    Public Function DGVReadI(ByVal DGV As Windows.Forms.DataGridView, ByVal K As Integer) As Integer()

        Dim RowCount As Integer = DGV.RowCount
        Dim Count As Integer = 0
        Dim l As Integer
        For i = 0 To RowCount - 1
            If Not IsDBNull(DGV.Rows(i).Cells(K).Value) Then
                Count = Count + 1
            Else : Exit For
            End If
        Next
        If Not DGV.AllowUserToAddRows Then l = 1 Else l = 2
        Dim Arr(Count - l) As Integer
        ' Rows are read by plain index from 0, which matches the counted run because counting
        ' began at row 0 and had no gaps.
        For i = 0 To Count - l
            Arr(i) = DGV.Rows(i).Cells(K).Value
        Next

        Return Arr
    End Function
    ''' <summary>
    ''' Reads exactly Nrows rows and keeps every row position, storing NaN where a cell is DBNull
    ''' instead of skipping it.
    ''' </summary>
    Public Function DGVRead(ByVal DGV As Windows.Forms.DataGridView, ByVal K As Integer, ByVal Nrows As Integer) As Double()
        Dim Arr(Nrows - 1) As Double
        For i = 0 To Nrows - 1
            If IsDBNull(DGV.Rows(i).Cells(K).Value) Then
                Arr(i) = Double.NaN
            Else
                Arr(i) = DGV.Rows(i).Cells(K).Value
            End If
        Next
        Return Arr


    End Function
    ''' <summary>
    ''' Date version of DGVReadI, with the same stop at the first DBNull and the same new-row trim.
    ''' </summary>
    Public Function DGVReadD(ByVal DGV As Windows.Forms.DataGridView, ByVal K As Integer) As Date()

        Dim RowCount As Integer = DGV.RowCount
        Dim Count As Integer = 0
        Dim l As Integer
        For i = 0 To RowCount - 1
            If Not IsDBNull(DGV.Rows(i).Cells(K).Value) Then
                Count = Count + 1
            Else : Exit For
            End If
        Next
        If Not DGV.AllowUserToAddRows Then l = 1 Else l = 2
        Dim Arr(Count - l) As Date
        For i = 0 To Count - l
            Arr(i) = DGV.Rows(i).Cells(K).Value
        Next

        Return Arr
    End Function
    ''' <summary>
    ''' Reads columns Cstart through Cstop inclusive. The row count is taken from column Cstart
    ''' alone, up to its first DBNull.
    ''' </summary>
    Public Function DGVReadC(ByVal DGV As Windows.Forms.DataGridView, ByVal Cstart As Integer, ByVal Cstop As Integer) As Double(,)

        Dim RowCount As Integer = DGV.RowCount
        Dim ColumnCount As Integer = Cstop - Cstart + 1
        Dim RowCount2 As Integer
        Dim l As Integer

        For i = 0 To RowCount - 1
            If Not IsDBNull(DGV.Rows(i).Cells(Cstart).Value) Then


                RowCount2 = RowCount2 + 1
            Else : Exit For
            End If
        Next

        ' With the new-row line the upper bound RowCount2 - 2 leaves that line out. Eleven
        ' non-null rows yield 10 rows.
        If Not DGV.AllowUserToAddRows Then l = 1 Else l = 2
        Dim Arr(RowCount2 - l, ColumnCount - 1) As Double

        For j = 0 To ColumnCount - 1
            For i = 0 To RowCount2 - l

                Arr(i, j) = DGV.Rows(i).Cells(Cstart + j).Value

            Next
            ' Prints each column header to the debug output only; the returned array does not
            ' depend on it.
            Debug.Print(DGV.Columns(Cstart + j).HeaderText)
        Next


        Return Arr
    End Function

    ''' <summary>
    ''' When ns is False, only the missing columns are appended. A grid with 2 columns and a 4-by-5
    ''' array gets columns 2, 3 and 4. When ns is True, a full set of ColumnCount2 columns is added,
    ''' and the first ColumnCount2 columns are typed Double.
    ''' </summary>
    Public Sub DGVWrite(ByVal Arr1(,) As Double, ByVal DGV As Windows.Forms.DataGridView, ByVal ns As Boolean)

        Dim RowCount As Integer = DGV.RowCount
        Dim ColumnCount As Integer = DGV.ColumnCount
        Dim ColumnCount2, RowCount2 As Integer

        RowCount2 = Arr1.GetLength(0)
        ColumnCount2 = Arr1.GetLength(1)


        If Not ns Then
            If ColumnCount2 - ColumnCount > 0 Then
                For i = 1 To ColumnCount2 - ColumnCount
                    DGV.Columns.Add("", "")

                    DGV.Columns(ColumnCount + i - 1).ValueType = GetType(Double)
                Next
            End If

        Else
            For i = 0 To ColumnCount2 - 1
                DGV.Columns.Add("", "")

                DGV.Columns(i).ValueType = GetType(Double)
            Next
        End If


        ' Rows are only ever added, never removed, so grid rows beyond the array keep their old
        ' values.
        If RowCount2 - RowCount > 0 Then DGV.Rows.Add(RowCount2 - RowCount)

        For j = 0 To ColumnCount2 - 1
            For i = 0 To RowCount2 - 1
                DGV.Rows(i).Cells(j).Value = Arr1(i, j)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Writes the array shifted right by st columns, so column j of the grid takes array column j -
    ''' st.
    ''' </summary>
    Public Sub DGVWrite(ByVal Arr1(,) As Double, ByVal DGV As Windows.Forms.DataGridView, ByVal ns As Boolean, ByVal st As Integer)
        Dim RowCount As Integer = DGV.RowCount
        Dim ColumnCount As Integer = DGV.ColumnCount
        Dim ColumnCount2, RowCount2 As Integer

        RowCount2 = Arr1.GetLength(0)
        ColumnCount2 = Arr1.GetLength(1)
        If Not ns Then
            ' Enough columns are needed to reach index ColumnCount2 + st - 1. For st = 1, three
            ' array columns and a two-column grid, two columns are added and values go to columns
            ' 1 to 3.
            If ColumnCount2 + st - ColumnCount > 0 Then
                For i = 1 To ColumnCount2 + st - ColumnCount
                    DGV.Columns.Add("", "")
                    DGV.Columns(ColumnCount + i - 1).ValueType = GetType(Double)
                Next
            End If

        Else
            For i = 0 To ColumnCount2 + st - 1
                DGV.Columns.Add("", "")
                DGV.Columns(i).ValueType = GetType(Double)
            Next
        End If


        If RowCount2 - RowCount > 0 Then DGV.Rows.Add(RowCount2 - RowCount)

        For j = st To ColumnCount2 - 1 + st
            For i = 0 To RowCount2 - 1
                DGV.Rows(i).Cells(j).Value = Arr1(i, j - st)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Writes a vector down column 0, creating that column only when the grid has none.
    ''' </summary>
    Public Sub DGVWrite(ByVal Arr1() As Double, ByVal DGV As Windows.Forms.DataGridView)

        Dim RowCount As Integer = DGV.RowCount
        Dim ColumnCount As Integer = DGV.ColumnCount
        Dim RowCount2 As Integer = Arr1.GetLength(0)
        If ColumnCount = 0 Then DGV.Columns.Add("", "")
        DGV.Columns(0).ValueType = GetType(Double)
        If RowCount2 - RowCount > 0 Then DGV.Rows.Add(RowCount2 - RowCount)

        For i = 0 To RowCount2 - 1
            DGV.Rows(i).Cells(0).Value = Arr1(i)
        Next

    End Sub
    Public Sub DGVWrite(ByVal Arr1() As Integer, ByVal DGV As Windows.Forms.DataGridView)

        Dim RowCount As Integer = DGV.RowCount
        Dim ColumnCount As Integer = DGV.ColumnCount
        Dim RowCount2 As Integer = Arr1.GetLength(0)
        If ColumnCount = 0 Then DGV.Columns.Add("", "")
        DGV.Columns(0).ValueType = GetType(Integer)
        If RowCount2 - RowCount > 0 Then DGV.Rows.Add(RowCount2 - RowCount)

        For i = 0 To RowCount2 - 1
            DGV.Rows(i).Cells(0).Value = Arr1(i)
        Next

    End Sub
    ''' <summary>
    ''' Writes a vector into column Ncol, appending columns until index Ncol exists.
    ''' </summary>
    Public Sub DGVWrite(ByVal Arr1() As Double, ByVal DGV As Windows.Forms.DataGridView, ByVal Ncol As Integer)

        Dim RowCount As Integer = DGV.RowCount
        Dim ColumnCount As Integer = DGV.ColumnCount
        Dim RowCount2 As Integer = Arr1.GetLength(0)

        ' With 2 columns and Ncol = 4, columns 2, 3 and 4 are added. When Ncol is below the
        ' current count, the loop does not run.
        For i = ColumnCount To Ncol
            DGV.Columns.Add("", "")
            DGV.Columns(i).ValueType = GetType(Double)
        Next
        If RowCount2 - RowCount > 0 Then DGV.Rows.Add(RowCount2 - RowCount)

        For i = 0 To RowCount2 - 1
            DGV.Rows(i).Cells(Ncol).Value = Arr1(i)
        Next

    End Sub
    ''' <summary>
    ''' Copies every cell of DGVin into DGVout. Missing columns are added with the ValueType of the
    ''' matching source column, and RowCount includes DGVin's new-row line when it is shown.
    ''' </summary>
    Public Sub DGVWrite(ByVal DGVin As Windows.Forms.DataGridView, ByVal DGVout As Windows.Forms.DataGridView)

        Dim RowCount As Integer = DGVin.RowCount
        Dim ColumnCount As Integer = DGVin.ColumnCount
        Dim ColumnCount2 As Integer = DGVout.ColumnCount
        If ColumnCount - ColumnCount2 > 0 Then
            For i = 1 To ColumnCount - ColumnCount2
                DGVout.Columns.Add("", "")
                DGVout.Columns(ColumnCount2 + i - 1).ValueType = DGVin.Columns(ColumnCount2 + i - 1).ValueType
            Next
        End If

        Dim RowCount2 As Integer = DGVout.RowCount

        If RowCount - RowCount2 > 0 Then DGVout.Rows.Add(RowCount - RowCount2)

        For j = 0 To ColumnCount - 1
            For i = 0 To RowCount - 1
                DGVout.Rows(i).Cells(j).Value = DGVin.Rows(i).Cells(j).Value
            Next
        Next

    End Sub
    ''' <summary>
    ''' Date matrix writer. Unlike the Double writers, added columns get no ValueType.
    ''' </summary>
    Public Sub DGVWriteD(ByVal Arr1(,) As Date, ByVal DGV As Windows.Forms.DataGridView)

        Dim RowCount As Integer = DGV.RowCount
        Dim ColumnCount As Integer = DGV.ColumnCount

        Dim ColumnCount2, RowCount2 As Integer

        RowCount2 = Arr1.GetLength(0)
        ColumnCount2 = Arr1.GetLength(1)

        If ColumnCount2 - ColumnCount > 0 Then
            For i = 1 To ColumnCount2 - ColumnCount
                DGV.Columns.Add("", "")

            Next
        End If
        If RowCount2 - RowCount > 0 Then DGV.Rows.Add(RowCount2 - RowCount)

        For j = 0 To ColumnCount2 - 1
            For i = 0 To RowCount2 - 1
                DGV.Rows(i).Cells(j).Value = Arr1(i, j)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Writes dates into column Ncol, adding columns up to that index without setting their
    ''' ValueType.
    ''' </summary>
    Public Sub DGVWriteD(ByVal Arr1() As Date, ByVal DGV As Windows.Forms.DataGridView, ByVal Ncol As Integer)

        Dim RowCount As Integer = DGV.RowCount
        Dim ColumnCount As Integer = DGV.ColumnCount
        Dim RowCount2 As Integer = Arr1.GetLength(0)

        For i = ColumnCount To Ncol
            DGV.Columns.Add("", "")
        Next
        If RowCount2 - RowCount > 0 Then DGV.Rows.Add(RowCount2 - RowCount)

        For i = 0 To RowCount2 - 1
            DGV.Rows(i).Cells(Ncol).Value = Arr1(i)
        Next

    End Sub

    ''' <summary>
    ''' CDbl parses with the current culture and throws on text that is not numeric. An empty input
    ''' gives an empty array.
    ''' </summary>
    Public Function ConvStrtoDbl(ByVal Arr() As String) As Double()
        Dim ArrD(Arr.Length - 1) As Double
        For i = 0 To Arr.Length - 1
            ArrD(i) = CDbl(Arr(i))
        Next
        Return ArrD
    End Function
    Public Sub SaveDGVtoXLS(ByVal DGV As Windows.Forms.DataGridView)
        Dim SD As New Windows.Forms.SaveFileDialog
        SD.InitialDirectory = "c:\"
        SD.Filter = "MS Excel | *.xls"
        SD.FilterIndex = 1
        If SD.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim Excel_App As Object = CreateObject("Excel.Application")
            Dim Excel_WkBk As Object = Excel_App.Workbooks.Add
            ' The exported block is sized by DGVRead, while the header row covers every grid
            ' column.
            Dim Arr As Double(,) = DGVRead(DGV)
            Dim Sheet As Object
            Dim Arr2(DGV.ColumnCount - 1) As String
            For l = 0 To DGV.ColumnCount - 1
                Arr2(l) = DGV.Columns(l).HeaderText
            Next
            Sheet = Excel_WkBk.Worksheets(1)
            ' A one-dimensional array assigned to a one-row range fills across, so each header
            ' lands in its own column.
            Sheet.Range("A1").Resize(1, DGV.ColumnCount).Value = Arr2
            Sheet.Range("A2").Resize(Arr.GetLength(0), Arr.GetLength(1)).Value = Arr
            Excel_WkBk.SaveAs(SD.FileName)
            ' Sheet, workbook and application are released in that order so that the Excel process
            ' can exit. GC.Collect then finalizes any remaining COM wrappers.
            Marshal.ReleaseComObject(Sheet)
            Sheet = Nothing
            ' SaveAs has already written the file, so the workbook is closed without saving again.
            Excel_WkBk.Close(SaveChanges:=False)
            Marshal.ReleaseComObject(Excel_WkBk)
            Excel_WkBk = Nothing
            Excel_App.Quit()
            Marshal.ReleaseComObject(Excel_App)
            Excel_App = Nothing
            GC.Collect()
        Else
        End If
    End Sub
    ''' <summary>
    ''' Runs the query into a table named "DataTable", binds the grid to it, and returns True. Any
    ''' exception is shown in an error message box, and the function then returns False.
    ''' </summary>
    Public Function GetConection(ByVal Grid As Windows.Forms.DataGridView, ByVal ConSQL As String, ByVal ConString As String) As Boolean
        Dim ds As DataSet
        Dim da As OleDbDataAdapter

        Try

            ds = New DataSet
            da = New OleDbDataAdapter(ConSQL, ConString)
            ' Fill opens and closes the connection itself when the connection is not already open.
            da.Fill(ds, "DataTable")
            Grid.DataSource = ds
            Grid.DataMember = "DataTable"
            GetConection = True
            ds.Dispose()
            da.Dispose()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "Ошибка", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return False
        End Try

    End Function
End Module
