Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' Looks among InteropUserControl's non-public shared methods for the one marked with the given
''' attribute, and Single throws if none or more than one carries it. Invoke wraps whatever that
''' method throws in a TargetInvocationException, which the failure test below unwraps.
''' </summary>
Public Class ActiveXTests

    ' Finds and invokes the control's own registration function, as a registration tool does.
    Private Shared Sub InvokeRegistration(ByVal attribute As Type, ByVal t As Type)
        Dim method As MethodInfo = GetType(InteropUserControl).GetMethods(BindingFlags.Static Or BindingFlags.NonPublic) _
            .Single(Function(m) m.IsDefined(attribute, False))
        method.Invoke(Nothing, New Object() {t})
    End Sub

    <Fact>
    Public Sub RegisterWritesTheControlKeysAndUnregisterRemovesThem()
        Dim t As Type = GetType(InteropUserControl)
        ' The braces match the "B" format that RegisterControl uses to name the CLSID key.
        Dim clsidPath As String = "CLSID\{" & InteropUserControl.ClassId & "}"
        ' GuidAttribute.Value holds the id without braces, so the TypeLib check below adds them.
        Dim typeLibId As String = CType(t.Assembly.GetCustomAttributes(GetType(GuidAttribute), False)(0), GuidAttribute).Value
        Dim version As Version = t.Assembly.GetName().Version

        InvokeRegistration(GetType(ComRegisterFunctionAttribute), t)
        Using clsid As RegistryKey = Registry.ClassesRoot.OpenSubKey(clsidPath)
            Assert.NotNull(clsid.OpenSubKey("Control"))
            ' MiscStatus is written as the string form of the constant, so it is compared as text.
            Assert.Equal("131457", clsid.OpenSubKey("MiscStatus").GetValue(""))
            Assert.Equal("{" & typeLibId & "}", clsid.OpenSubKey("TypeLib").GetValue(""))
            Assert.Equal(version.Major & "." & version.Minor, clsid.OpenSubKey("Version").GetValue(""))
        End Using

        InvokeRegistration(GetType(ComUnregisterFunctionAttribute), t)
        Using clsid As RegistryKey = Registry.ClassesRoot.OpenSubKey(clsidPath)
            ' Unregistering deletes only the four subkeys and leaves the CLSID key itself, so the
            ' key still opens here and must now be empty.
            Assert.Empty(clsid.GetSubKeyNames())
        End Using

        ' A type that was never registered unregisters without error.
        InvokeRegistration(GetType(ComUnregisterFunctionAttribute), GetType(ActiveXTests))
    End Sub

    <Fact>
    Public Sub FailingRegistrationThrowsComRegistrationExceptionWithTheFailureInside()
        ' This assembly has no type-library id.
        Dim ex As TargetInvocationException = Assert.Throws(Of TargetInvocationException)(
            Sub() InvokeRegistration(GetType(ComRegisterFunctionAttribute), GetType(ActiveXTests)))

        ' Registration reads the test assembly's Guid attributes at index zero, which fails here.
        ' The catch wraps that failure in a ComRegistrationException naming the type, and Invoke
        ' wraps it again.
        Dim failure As ComRegistrationException = Assert.IsType(Of ComRegistrationException)(ex.InnerException)
        Assert.Contains(GetType(ActiveXTests).FullName, failure.Message)
        Assert.NotNull(failure.InnerException)
    End Sub

    <Fact>
    Public Sub ColoursAreSetAndReadAsOleColours()
        Using ctl As New InteropUserControl
            ' OLE colours hold blue in the high byte and red in the low one.
            ctl.ForegroundColor = &HFF
            ctl.BackgroundColor = &HFF0000
            ' For example, &HFF through ColorTranslator.FromOle gives red 255, green 0, blue 0,
            ' and &HFF0000 gives blue 255. ToArgb compares only the channels, not how each Color
            ' was made.
            Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), ctl.ForeColor.ToArgb())
            Assert.Equal(Color.FromArgb(0, 0, 255).ToArgb(), ctl.BackColor.ToArgb())
            Assert.Equal(&HFF, ctl.ForegroundColor)
            Assert.Equal(&HFF0000, ctl.BackgroundColor)
        End Using
    End Sub

    <Fact>
    Public Sub FocusLeavingTheControlValidatesItAndACancelKeepsTheFocusInside()
        ' The focus goes to another form, as in a COM host, where no container of the control's sees
        ' it leave.
        Using frm As New Form, other As New Form
            Dim outside As New TextBox
            other.Controls.Add(outside)
            other.Show()
            ' SiteControl shows the form, so the control and its parts have windows and can take
            ' the focus.
            Dim ctl As InteropUserControl = SiteControl(frm)
            Dim raised As New List(Of String)
            AddHandler ctl.Leave, Sub() raised.Add("Leave")
            AddHandler ctl.Validating, Sub() raised.Add("Validating")
            AddHandler ctl.Validated, Sub() raised.Add("Validated")

            Part(ctl, "Button1").Focus()
            outside.Focus()
            Assert.Equal(New String() {"Leave", "Validating", "Validated"}, raised)

            ' This handler runs alongside the recording ones, so the events are still raised, but
            ' its cancel must keep the focus on the control's part.
            AddHandler ctl.Validating, Sub(sender As Object, e As ComponentModel.CancelEventArgs) e.Cancel = True
            Part(ctl, "Button1").Focus()
            outside.Focus()
            Assert.True(ctl.ContainsFocus)
        End Using
    End Sub

    <Fact>
    Public Sub ClickAndDoubleClickRaiseTheComEvents()
        Using ctl As New InteropUserControl
            Dim raised As New List(Of String)
            AddHandler ctl.Click, Sub() raised.Add("Click")
            AddHandler ctl.DblClick, Sub() raised.Add("DblClick")

            ' OnClick and OnDoubleClick are protected on Control, so reflection raises them
            ' without mouse input. The control must turn them into its own Click and DblClick
            ' events, in that order.
            GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, New Object() {EventArgs.Empty})
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, New Object() {EventArgs.Empty})
            Assert.Equal(New String() {"Click", "DblClick"}, raised)
        End Using
    End Sub

End Class
