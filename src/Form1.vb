Partial Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private myDataSet As New DataSet()
    Private myDataTable As New DataTable("Table1")
    ''' <summary>
    ''' This is the cell last seen by QtyTextBoxChanged. Both values start at 0.
    ''' </summary>
    Private OldRow, OldCol As Integer

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myDataGridTableStyle As New DataGridTableStyle
        ' This must equal the DataTable name so the grid applies these column styles.
        myDataGridTableStyle.MappingName = "Table1"
        Dim FrmTxtCol As FormattableTextBoxColumn

        'Set Display property for column
        FrmTxtCol = New FormattableTextBoxColumn()
        FrmTxtCol.MappingName = "ICode"
        FrmTxtCol.HeaderText = "ICode"
        FrmTxtCol.Width = 60
        myDataGridTableStyle.GridColumnStyles.Add(FrmTxtCol)

        'Set Display property for column
        FrmTxtCol = New FormattableTextBoxColumn()
        FrmTxtCol.MappingName = "Name"
        FrmTxtCol.HeaderText = "Name"
        FrmTxtCol.Width = 140
        myDataGridTableStyle.GridColumnStyles.Add(FrmTxtCol)

        'Set Display property for column
        FrmTxtCol = New FormattableTextBoxColumn()
        FrmTxtCol.MappingName = "Qty"
        FrmTxtCol.HeaderText = "Qty"
        FrmTxtCol.Width = 40
        ' Only the Qty column triggers recalculation.
        AddHandler FrmTxtCol.CellTextBoxChanged, AddressOf QtyTextBoxChanged
        myDataGridTableStyle.GridColumnStyles.Add(FrmTxtCol)

        'Set Display property for column
        FrmTxtCol = New FormattableTextBoxColumn()
        FrmTxtCol.MappingName = "Rate"
        FrmTxtCol.HeaderText = "Rate"
        FrmTxtCol.Width = 40
        myDataGridTableStyle.GridColumnStyles.Add(FrmTxtCol)

        'Set Display property for column
        FrmTxtCol = New FormattableTextBoxColumn()
        FrmTxtCol.MappingName = "Amount"
        FrmTxtCol.HeaderText = "Amount"
        FrmTxtCol.Width = 80
        myDataGridTableStyle.GridColumnStyles.Add(FrmTxtCol)

        DataGrid1.TableStyles.Add(myDataGridTableStyle)
        ' Binding to the still empty DataSet gives the grid a list manager, which Mono's
        ' DataGrid.OnLeave needs when the focus leaves it before Load Data binds "Table1".
        DataGrid1.SetDataBinding(myDataSet, "")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim myDataColumn As DataColumn

        ' The columns and the table are made on the first click only; a later click
        ' loads the five items afresh.
        If myDataTable.Columns.Count = 0 Then
            'Create Columns for DataTable and Add to DataTable
            myDataColumn = New DataColumn("ICode", Type.GetType("System.Int16"))
            myDataTable.Columns.Add(myDataColumn)
            myDataColumn = New DataColumn("Name", Type.GetType("System.String"))
            myDataTable.Columns.Add(myDataColumn)
            myDataColumn = New DataColumn("Qty", Type.GetType("System.Int16"))
            myDataTable.Columns.Add(myDataColumn)
            myDataColumn = New DataColumn("Rate", Type.GetType("System.Decimal"))
            myDataTable.Columns.Add(myDataColumn)
            myDataColumn = New DataColumn("Amount", Type.GetType("System.Decimal"))
            myDataTable.Columns.Add(myDataColumn)

            myDataSet.Tables.Add(myDataTable)
        End If
        myDataTable.Rows.Clear()

        AddMenuItem(101, "Coffee", 4, 25)
        AddMenuItem(102, "Tamato Soup", 2, 20)
        AddMenuItem(103, "Pizza", 2, 80)
        AddMenuItem(104, "Ice Cream", 8, 35)
        AddMenuItem(105, "Cold Drink", 2, 15)
        ' Binding by table name picks up the style added in Form1_Load.
        DataGrid1.SetDataBinding(myDataSet, "Table1")
    End Sub

    Private Sub AddMenuItem(ByVal pICode As Int16, ByVal pIName As String, ByVal pQty As Int16, ByVal pRate As Decimal)
        Dim row As DataRow = myDataTable.NewRow()
        ' These indexes follow the column order created in Button1_Click.
        row.Item(0) = pICode
        row.Item(1) = pIName
        row.Item(2) = pQty
        row.Item(3) = pRate
        ' Amount is stored precomputed, so 4 times 25 gives 100.
        row.Item(4) = pQty * pRate
        myDataTable.Rows.Add(row)
    End Sub

    Private Sub QtyTextBoxChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The first change seen in a cell only records its position. Later changes in that same
        ' cell recalculate the amount.
        If (OldRow = DataGrid1.CurrentCell.RowNumber And OldCol = DataGrid1.CurrentCell.ColumnNumber) Then
            With DataGrid1
                ' The quantity is the text typed in the Qty edit box (sender is the Qty column);
                ' columns 3 and 4 are Rate and Amount by position. Val gives 0 for
                ' non-numeric text, so a quantity of 3 at rate 25 gives 75.
                .Item(.CurrentRowIndex, 4) = Val(sender.TextBox.Text) * Val(.Item(.CurrentRowIndex, 3))
            End With
            MsgBox("Event Fired")
        Else
            OldRow = DataGrid1.CurrentCell.RowNumber
            OldCol = DataGrid1.CurrentCell.ColumnNumber
        End If
    End Sub
End Class
