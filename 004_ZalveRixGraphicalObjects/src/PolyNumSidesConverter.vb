''' <summary>
''' An Int32 converter that gives the property grid a fixed, exclusive drop-down of side counts from
''' 3 through 10. One shared StandardValuesCollection is built from the array and returned to every
''' caller, so the grid offers only those eight values.
''' </summary>
Class PolyNumSidesConverter
    Inherits System.ComponentModel.Int32Converter

    Private Shared numSidesArray() As Int32 = {3, 4, 5, 6, 7, 8, 9, 10}
    Private Shared polyNumSides As New System.ComponentModel.TypeConverter.StandardValuesCollection(numSidesArray)

    Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
        Return polyNumSides
    End Function

End Class
