' The tests that show forms stay in this one class, since xunit runs classes side by side.
Public Class Form1Tests

    ' Shows a new Form1, so that Form1_Load runs, and hands back its grid.
    Private Function ShowForm(ByRef form As Form1) As DataGrid
        form = New Form1()
        form.Show()
        Application.DoEvents()
        Return CType(form.Controls("DataGrid1"), DataGrid)
    End Function

    ' Gives the grid the focus, then clicks Load Data as a user does.
    Private Sub LoadData(ByVal form As Form1, ByVal grid As DataGrid)
        Dim button As Button = CType(form.Controls("Button1"), Button)
        form.ActiveControl = grid
        form.ActiveControl = button
        button.PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub StartStylesTheGridWithFiveColumns()
        Dim form As Form1 = Nothing
        Dim grid As DataGrid = ShowForm(form)
        Try
            Dim style As DataGridTableStyle = grid.TableStyles("Table1")
            Dim names As New List(Of String)
            For Each column As DataGridColumnStyle In style.GridColumnStyles
                Assert.IsType(Of FormattableTextBoxColumn)(column)
                names.Add(column.MappingName)
            Next
            Assert.Equal(New String() {"ICode", "Name", "Qty", "Rate", "Amount"}, names)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LoadDataAfterTheGridHadTheFocusFillsFiveMenuItems()
        Dim form As Form1 = Nothing
        Dim grid As DataGrid = ShowForm(form)
        Try
            LoadData(form, grid)
            ' A second click loads the same five items again.
            grid(0, 4) = 0D
            LoadData(form, grid)
            Assert.Equal(5, form.BindingContext(grid.DataSource, grid.DataMember).Count)
            Assert.Equal("Coffee", grid(0, 1))
            Assert.Equal(100D, grid(0, 4))
            Assert.Equal("Ice Cream", grid(3, 1))
            Assert.Equal(280D, grid(3, 4))
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EditingQtyRecalculatesAmountFromTheTypedText()
        Dim form As Form1 = Nothing
        Dim grid As DataGrid = ShowForm(form)
        Dim boxes As Integer = 0
        ' Closes each message box that opens beside Form1 and counts it.
        Dim closer As New Timer()
        closer.Interval = 100
        AddHandler closer.Tick,
            Sub(ByVal sender As Object, ByVal e As EventArgs)
                For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If open IsNot form Then
                        open.Close()
                        boxes += 1
                    End If
                Next
            End Sub
        closer.Start()
        Try
            LoadData(form, grid)
            Dim qty As FormattableTextBoxColumn = CType(grid.TableStyles("Table1").GridColumnStyles("Qty"), FormattableTextBoxColumn)

            ' Entering Coffee's Qty cell only records its position.
            grid.CurrentCell = New DataGridCell(0, 2)
            Application.DoEvents()
            Assert.Equal(100D, grid(0, 4))
            Assert.Equal(0, boxes)

            ' Later changes in that cell use the typed quantity at rate 25.
            qty.TextBox.Text = "3"
            Assert.Equal(75D, grid(0, 4))
            Assert.Equal(1, boxes)

            ' Val reads an empty quantity as 0.
            qty.TextBox.Text = ""
            Assert.Equal(0D, grid(0, 4))
            Assert.Equal(2, boxes)
        Finally
            closer.Stop()
            form.Close()
        End Try
    End Sub

End Class
