Imports DocuProCommon.Enums

Namespace DocuProCommon.Core.Attributes
    ''' <summary>
    ''' Marks code that coverage tools leave out, optionally with the reason why; the reason stays
    ''' in the attribute's metadata.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class Or AttributeTargets.Constructor Or AttributeTargets.Method Or AttributeTargets.Property, Inherited:=False)>
    Public NotInheritable Class ExcludeFromCodeCoverageAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

        Public Sub New(reason As ExcludeFromCodeCoverageReasons)
        End Sub
    End Class
End Namespace
