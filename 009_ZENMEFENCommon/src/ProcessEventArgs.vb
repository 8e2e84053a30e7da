''' <summary>
''' Event arguments that pair a processed item with its parent, both set by the constructor.
''' </summary>
Public Class ProcessEventArgs
   Inherits System.EventArgs

   Public Parent As Object
   Public ProcessedItem As Object

   Public Sub New(ByVal oParent As Object, ByVal oProcessedItem As Object)
      Me.Parent = oParent
      Me.ProcessedItem = oProcessedItem
   End Sub
End Class
