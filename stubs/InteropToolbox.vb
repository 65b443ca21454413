' Stand-in for Microsoft.InteropFormTools, which no registry serves: only the members that
' ColInteropTest calls, so that the control can report to its host.
Namespace Microsoft.InteropFormTools

    Public Class InteropToolbox

        ' One messenger for the whole process, so a host that makes its own toolbox hears what the
        ' control reports through its own.
        Private Shared ReadOnly _eventMessenger As New EventMessenger

        Public ReadOnly Property EventMessenger() As EventMessenger
            Get
                Return _eventMessenger
            End Get
        End Property

    End Class

    Public Class EventMessenger

        Public Event ApplicationEvent(ByVal eventName As String, ByVal eventMessage As String)

        Public Sub RaiseApplicationEvent(ByVal eventName As String, ByVal eventMessage As String)
            RaiseEvent ApplicationEvent(eventName, eventMessage)
        End Sub

    End Class

End Namespace
