Imports ZENMEFEN.Common.SolidItemDataSet

''' <summary>
''' Carries the parent object, the processed item and the action type to handlers of a request
''' action event.
''' </summary>
Public Class ProcessRequestActionEventArgs
    Inherits EventArgs

    Public Parent As Object
    Public ProcessedItem As Object
    Public Action As enumActionType


    ''' <summary>
    ''' Stores the three arguments unchanged; the fields remain public and writable afterwards.
    ''' </summary>
    Public Sub New(ByVal oParent As Object, ByVal oProcessedItem As Object, ByVal iAction As enumActionType)

        Parent = oParent
        ProcessedItem = oProcessedItem
        Action = iAction

    End Sub

End Class
