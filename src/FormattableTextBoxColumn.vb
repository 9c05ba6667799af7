''' <summary>
''' A grid text column that re-raises each text change in its edit box as CellTextBoxChanged.
''' </summary>
Public Class FormattableTextBoxColumn
Inherits DataGridTextBoxColumn

    Event CellTextBoxChanged As EventHandler

    Private Sub TxtBoxChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Passing Me as sender lets handlers read the column's TextBox text.
        RaiseEvent CellTextBoxChanged(Me, e)
    End Sub

    Public Sub New()
      MyBase.New()
      AddHandler Me.TextBox.TextChanged, AddressOf TxtBoxChanged
    End Sub

End Class
