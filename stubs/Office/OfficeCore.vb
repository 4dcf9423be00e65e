' Stand-in for Microsoft.Office.Core: the command bars on which the add-in puts its menu button.
Namespace Microsoft.Office.Core

    Public Enum MsoControlType
        msoControlButton = 1
    End Enum

    Public Class CommandBars
        Private ReadOnly bars As New List(Of CommandBar) From {New CommandBar("Worksheet Menu Bar")}

        ''' <summary>A bar by its name; a missing one throws, as in Office.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As CommandBar
            Get
                Return bars.First(Function(b) b.Name = CStr(Index))
            End Get
        End Property
    End Class

    Public Class CommandBar
        Public ReadOnly Property Name As String
        Public ReadOnly Property Controls As New CommandBarControls

        Friend Sub New(ByVal barName As String)
            Name = barName
        End Sub
    End Class

    Public Class CommandBarControls
        Implements IEnumerable
        Private ReadOnly items As New List(Of CommandBarButton)

        ''' <summary>
        ''' Type and Temporary are ignored here, and every control is a CommandBarButton, whereas
        ''' Office creates the kind of control that Type names.
        ''' </summary>
        Public Function Add(Optional ByVal Type As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As CommandBarButton
            Dim button As New CommandBarButton(items)
            items.Add(button)
            Return button
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.ToList().GetEnumerator()
        End Function
    End Class

    Public Class CommandBarButton
        Public Event Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
        Public Property Caption As String = ""
        Private ReadOnly owner As List(Of CommandBarButton)

        Friend Sub New(ByVal controls As List(Of CommandBarButton))
            owner = controls
        End Sub

        Public Sub Delete()
            owner.Remove(Me)
        End Sub

        ''' <summary>Runs the button as a click on it does: raises Click.</summary>
        Public Sub Execute()
            Dim cancel As Boolean = False
            RaiseEvent Click(Me, cancel)
        End Sub
    End Class

End Namespace
