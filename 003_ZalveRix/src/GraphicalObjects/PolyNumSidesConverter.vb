' Limits an integer property to a fixed drop-down list of polygon side counts, 3 through 10. It
' marks standard values as supported and exclusive, and it returns one shared collection.
Imports System.ComponentModel

Namespace GraphicalObjects

    Friend Class PolyNumSidesConverter
        Inherits Int32Converter

#Region "Class Data"
        ''' <summary>
        ''' Eight allowed counts; the collection below wraps this array once, and every converter
        ''' instance shares both.
        ''' </summary>
        Private Shared numSidesArray() As Integer = {3, 4, 5, 6, 7, 8, 9, 10}
        Private Shared polyNumSides As TypeConverter.StandardValuesCollection = _
           New TypeConverter.StandardValuesCollection(numSidesArray)
#End Region

#Region "Methods"
        Public Overrides Function GetStandardValuesSupported(ByVal context _
           As System.ComponentModel.ITypeDescriptorContext) As Boolean

            Return True

        End Function
        ''' <summary>
        ''' True marks the list as the complete set of valid values, so the property grid shows a
        ''' drop-down instead of free text.
        ''' </summary>
        Public Overrides Function GetStandardValuesExclusive(ByVal context _
           As System.ComponentModel.ITypeDescriptorContext) As Boolean

            Return True

        End Function
        Public Overrides Function GetStandardValues(ByVal context _
           As System.ComponentModel.ITypeDescriptorContext) _
           As System.ComponentModel.TypeConverter.StandardValuesCollection

            Return polyNumSides

        End Function
#End Region
    End Class
End Namespace
