Imports System.ComponentModel

Namespace DocuProCommon.Enums
    ''' <summary>
    ''' Why a member is left out of code coverage.
    ''' </summary>
    Public Enum ExcludeFromCodeCoverageReasons
        PertainsToTheConstructor
        Untestable
        PertainsToDataInsertion
        PertainsToDataDeletion
        PertainsToPrivateMethodOfMethodThatCannotBeUnitTested
    End Enum

    ''' <summary>
    ''' Dashboard widgets, valued by their InternalKey in the Widgets table and described by their
    ''' Name there.
    ''' </summary>
    Public Enum WidgetControls
        <Description("Pending Workflow Tasks")>
        PendingWorkflowTasks = 8
    End Enum
End Namespace
