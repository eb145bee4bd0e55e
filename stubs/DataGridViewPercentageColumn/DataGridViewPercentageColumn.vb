' Stands in for DataGridViewPercentageColumn, a DataGridView column component that shows a cell value
' between 0 and 1 as a percentage (the Volume column of SoundsGrid and OtherSoundsGrid). The cells keep
' the Double; only the text shown is a percentage, 0.5 shows as "50%".
Public Class DataGridViewPercentageColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New DataGridViewPercentageCell())
    End Sub
End Class

Public Class DataGridViewPercentageCell
    Inherits DataGridViewTextBoxCell

    Public Overrides ReadOnly Property ValueType As Type
        Get
            Return GetType(Double)
        End Get
    End Property

    Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle,
            ByVal valueTypeConverter As ComponentModel.TypeConverter, ByVal formattedValueTypeConverter As ComponentModel.TypeConverter,
            ByVal context As DataGridViewDataErrorContexts) As Object
        If TypeOf value Is Double Then Return CDbl(value).ToString("0%")
        Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
    End Function
End Class
