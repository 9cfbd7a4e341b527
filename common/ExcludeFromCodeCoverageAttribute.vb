Imports DocuProCommon.Enums

Namespace DocuProCommon.Core.Attributes
    ''' <summary>
    ''' Marks code that coverage tools leave out, optionally with the reason why.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class Or AttributeTargets.Constructor Or AttributeTargets.Method Or AttributeTargets.Property, Inherited:=False)>
    Public NotInheritable Class ExcludeFromCodeCoverageAttribute
        Inherits Attribute

        Public Sub New()
            Me.New(ExcludeFromCodeCoverageReasons.None)
        End Sub

        Public Sub New(reason As ExcludeFromCodeCoverageReasons)
            Me.Reason = reason
        End Sub

        Public ReadOnly Property Reason As ExcludeFromCodeCoverageReasons
    End Class
End Namespace
