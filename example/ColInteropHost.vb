''' <summary>
''' Does a COM container's part for InteropUserControl, since there is no COM here: sites the control
''' on a form, prints the events it raises and what it reports, and runs the form.
''' </summary>
Module ColInteropHost

    Private WithEvents _control As InteropUserControl
    Private WithEvents _eventMessenger As EventMessenger

    Sub Main(ByVal args() As String)
        Dim frm As New Form

        _eventMessenger = New InteropToolbox().EventMessenger
        _control = New InteropUserControl
        frm.ClientSize = _control.Size
        frm.Controls.Add(_control)

        ' The style is named by the first argument, Royale when none is given.
        _control.setTheme(If(args.Length > 0, args(0), "Royale"), True)
        Application.Run(frm)
    End Sub

    Private Sub _control_Click() Handles _control.Click
        Console.WriteLine("Click")
    End Sub

    Private Sub _control_DblClick() Handles _control.DblClick
        Console.WriteLine("DblClick")
    End Sub

    Private Sub _eventMessenger_ApplicationEvent(ByVal eventName As String, ByVal eventMessage As String) Handles _eventMessenger.ApplicationEvent
        Console.WriteLine("ApplicationEvent " & eventName & ": " & eventMessage)
    End Sub

End Module
