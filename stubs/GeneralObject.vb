' Stand-in for the GeneralObject control library: only the controls and members that the form uses.
Namespace GeneralObject

    Public Class TVButton
        Inherits Button
    End Class

    ''' <summary>
    ''' A DataGrid that tells which row and which column the current cell moved to.
    ''' </summary>
    Public Class TVDataGrid
        Inherits DataGrid

        Public Event OnRowChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal DataRowChanged As DataRow)
        Public Event OnColumnChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal DataGridColumnChanged As DataGridColumnStyle)

        Private m_Row As Integer = -1
        Private m_Column As Integer = -1

        ''' <summary>
        ''' False: the columns keep the widths of their table style.
        ''' </summary>
        Public Property TuDongChinhCot As Boolean

        ''' <summary>
        ''' The row of the bound table under the current cell, Nothing when there is none.
        ''' </summary>
        Public Function CurrentRow() As DataRow
            Dim cm As CurrencyManager = Binding()
            Dim intRow As Integer = CurrentCell.RowNumber
            If cm Is Nothing OrElse intRow < 0 OrElse intRow >= cm.Count Then Return Nothing
            Return CType(cm.List(intRow), DataRowView).Row
        End Function

        Protected Overrides Sub OnCurrentCellChanged(ByVal e As System.EventArgs)
            MyBase.OnCurrentCellChanged(e)
            If CurrentCell.RowNumber <> m_Row Then
                m_Row = CurrentCell.RowNumber
                RaiseEvent OnRowChanged(Me, e, CurrentRow())
            End If
            If CurrentCell.ColumnNumber <> m_Column Then
                m_Column = CurrentCell.ColumnNumber
                RaiseEvent OnColumnChanged(Me, e, CurrentColumnStyle())
            End If
        End Sub

        Private Function Binding() As CurrencyManager
            If DataSource Is Nothing Then Return Nothing
            Return CType(BindingContext(DataSource, DataMember), CurrencyManager)
        End Function

        Private Function CurrentColumnStyle() As DataGridColumnStyle
            Dim cm As CurrencyManager = Binding()
            If cm Is Nothing Then Return Nothing
            Dim tblStyle As DataGridTableStyle = TableStyles(CType(cm.List, System.ComponentModel.ITypedList).GetListName(Nothing))
            If tblStyle Is Nothing OrElse CurrentCell.ColumnNumber >= tblStyle.GridColumnStyles.Count Then Return Nothing
            Return tblStyle.GridColumnStyles(CurrentCell.ColumnNumber)
        End Function
    End Class

End Namespace
