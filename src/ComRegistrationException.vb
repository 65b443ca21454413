''' <summary>
''' Serializable exception with only a parameterless constructor and a message-plus-inner-exception
''' constructor.
''' </summary>
<Serializable()> Public Class ComRegistrationException
    Inherits Exception

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub

End Class
