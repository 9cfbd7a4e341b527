Imports System.ComponentModel
Imports System.Reflection

Namespace DocuProCommon.Core
    Public NotInheritable Class EnumHelpers
        ''' <summary>
        ''' Returns the text of the value's Description attribute, or its name when it has none.
        ''' </summary>
        Public Shared Function GetEnumDescription(value As [Enum]) As String
            Dim field As FieldInfo = value.GetType().GetField(value.ToString())
            Dim description As DescriptionAttribute = If(field Is Nothing, Nothing, field.GetCustomAttribute(Of DescriptionAttribute)())
            Return If(description Is Nothing, value.ToString(), description.Description)
        End Function
    End Class
End Namespace
