''' <summary>
''' Sites InteropUserControl on a shown form, as a container does, and reads what the skin stand-in
''' writes to the console.
''' </summary>
Friend Module TestHost

    Function SiteControl(ByVal frm As Form) As InteropUserControl
        Dim ctl As New InteropUserControl
        frm.Controls.Add(ctl)
        frm.Show()
        Return ctl
    End Function

    Function SkinLines(ByVal action As Action) As String
        Dim saved As IO.TextWriter = Console.Out
        Dim captured As New IO.StringWriter
        Console.SetOut(captured)
        Try
            action()
        Finally
            Console.SetOut(saved)
        End Try
        Return captured.ToString()
    End Function

    Function Part(ByVal ctl As Control, ByVal name As String) As Control
        Return ctl.Controls.Find(name, True)(0)
    End Function

End Module
