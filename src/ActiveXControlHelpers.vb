''' <summary>
''' Gives InteropUserControl the ActiveX behaviour a COM host expects: OLE colours and validation when
''' the focus leaves the control.
''' </summary>
Friend Module ActiveXControlHelpers

    Public Function GetOleColorFromColor(ByVal c As Color) As Integer
        Return ColorTranslator.ToOle(c)
    End Function

    Public Function GetColorFromOleColor(ByVal oleColor As Integer) As Color
        Return ColorTranslator.FromOle(oleColor)
    End Function

    ' Attaches the handler to the control's LostFocus and to that of every control inside it, those
    ' there now and those added later.
    Public Sub WireUpHandlers(ByVal ctl As Control, ByVal handler As EventHandler)
        AddHandler ctl.LostFocus, handler
        AddHandler ctl.ControlAdded, Sub(sender As Object, e As ControlEventArgs) WireUpHandlers(e.Control, handler)
        For Each child As Control In ctl.Controls
            WireUpHandlers(child, handler)
        Next
    End Sub

    ' Called when the control itself loses focus: the same validation as for the controls inside it.
    Public Sub HandleFocus(ByVal ctl As InteropUserControl)
        ctl.ValidationHandler(ctl, EventArgs.Empty)
    End Sub

End Module
