Imports System.Threading

''' <summary>
''' The object MyFTC publishes at tcp://localhost:9999/Remote. A client calls Notify with an event
''' name (SHOWHIDEMW, SHOWHIDEWP); the host hears it through the Notification event, raised on the
''' thread that created this object, so a Windows Forms host may touch its windows there.
''' </summary>
Public Class Remote
    Inherits MarshalByRefObject

    Public Event Notification(ByVal mEvent As String)

    Private ReadOnly Context As SynchronizationContext = SynchronizationContext.Current

    Public Sub Notify(ByVal mEvent As String)
        If Context Is Nothing Then
            RaiseEvent Notification(mEvent)
        Else
            Context.Post(Sub(state) RaiseEvent Notification(mEvent), Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The published instance lives as long as the host, not only for the default lease.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function
End Class
