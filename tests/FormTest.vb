Imports System.Globalization
Imports System.IO
Imports System.Reflection

''' <summary>
''' Drives a shown Main_Form as a user does: controls found by name, menu items by caption, and
''' the dialogs that a click opens answered from a timer while the click waits for them.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected Shared ReadOnly SettingsFile As String = Path.Combine(Application.StartupPath, "settings", "path")
    Protected ReadOnly form As Main_Form
    Protected ReadOnly work As String = Path.Combine(Path.GetTempPath(), "gravmodel-test-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly timers As New List(Of Timer)

    Protected Sub New()
        ' Numbers in the grids and files follow the current culture; the tests expect a point.
        CultureInfo.CurrentCulture = CultureInfo.InvariantCulture
        Directory.CreateDirectory(work)
        form = New Main_Form
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each t As Timer In timers
            t.Dispose()
        Next
        form.Dispose()
        Directory.Delete(work, True)
    End Sub

    Protected Function Ctl(Of T As Control)(name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Protected Sub Click(name As String)
        Ctl(Of Button)(name).PerformClick()
    End Sub

    Protected Sub Menu(top As String, item As String)
        Dim m As ToolStripMenuItem = form.MainMenuStrip.Items.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = top)
        m.DropDownItems.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = item).PerformClick()
    End Sub

    ''' <summary>Runs act on the next form that opens: a dialog or a message box.</summary>
    Protected Sub OnNextForm(act As Action(Of Form))
        Dim n As Integer = Application.OpenForms.Count
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If Application.OpenForms.Count <= n Then Return
                               t.Stop()
                               act(Application.OpenForms(Application.OpenForms.Count - 1))
                           End Sub
        timers.Add(t)
        t.Start()
    End Sub

    ''' <summary>Answers the next file dialog with this file name.</summary>
    Protected Sub AnswerFile(file As String)
        OnNextForm(Sub(d)
                       d.ActiveControl.Text = file
                       CType(d.AcceptButton, Button).PerformClick()
                   End Sub)
    End Sub

    ''' <summary>Closes the next message box; the function returned gives its text.</summary>
    Protected Function ExpectMessage() As Func(Of String)
        Dim text As String = Nothing
        OnNextForm(Sub(d)
                       text = CStr(d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d))
                       d.Close()
                   End Sub)
        Return Function() text
    End Function

    ''' <summary>The numbers in one column of a grid, the new-row line left out.</summary>
    Protected Function Column(grid As String, col As Integer) As Double()
        Return Ctl(Of DataGridView)(grid).Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CDbl(r.Cells(col).Value)).ToArray()
    End Function

    Protected Sub AssertColumn(expected() As Double, grid As String, col As Integer)
        Dim actual() As Double = Column(grid, col)
        Assert.Equal(expected.Length, actual.Length)
        For i As Integer = 0 To expected.Length - 1
            Assert.Equal(expected(i), actual(i), 3)
        Next
    End Sub

    Protected Function Tabs() As String()
        Return Ctl(Of TabControl)("TabControl1").TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray()
    End Function

    ''' <summary>The density box of body k (from 0): the one text box on its tab page.</summary>
    Protected Function Density(k As Integer) As TextBox
        Return Ctl(Of TabControl)("TabControl1").TabPages(k).Controls.OfType(Of TextBox)().Single()
    End Function
End Class
