''' <summary>
''' Writes and removes the registry keys that mark a COM-visible class as an ActiveX control.
''' </summary>
Friend Module ComRegistration

    ' OLEMISC flags of a windowed control that activates when visible.
    Const OleMiscStatus As Integer = 131457

    Private ReadOnly ControlSubKeys() As String = {"Control", "MiscStatus", "TypeLib", "Version"}

    Public Sub RegisterControl(ByVal t As Type)
        Try
            ' The type library's id is the assembly's Guid attribute.
            Dim typeLib As Runtime.InteropServices.GuidAttribute = _
                CType(t.Assembly.GetCustomAttributes(GetType(Runtime.InteropServices.GuidAttribute), False)(0), Runtime.InteropServices.GuidAttribute)
            Dim version As Version = t.Assembly.GetName().Version

            Using clsid As RegistryKey = Registry.ClassesRoot.CreateSubKey("CLSID\" & t.GUID.ToString("B"))
                clsid.CreateSubKey("Control").Close()
                Using subKey As RegistryKey = clsid.CreateSubKey("MiscStatus")
                    subKey.SetValue("", OleMiscStatus.ToString())
                End Using
                Using subKey As RegistryKey = clsid.CreateSubKey("TypeLib")
                    subKey.SetValue("", New Guid(typeLib.Value).ToString("B"))
                End Using
                Using subKey As RegistryKey = clsid.CreateSubKey("Version")
                    subKey.SetValue("", version.Major & "." & version.Minor)
                End Using
            End Using
        Catch ex As Exception
            Throw New ComRegistrationException("Could not register " & t.FullName & " as an ActiveX control.", ex)
        End Try
    End Sub

    ' The CLSID key itself belongs to the registration tool, which removes it.
    Public Sub UnregisterControl(ByVal t As Type)
        Try
            Using clsid As RegistryKey = Registry.ClassesRoot.OpenSubKey("CLSID\" & t.GUID.ToString("B"), True)
                If clsid Is Nothing Then
                    Return
                End If
                For Each name As String In ControlSubKeys
                    clsid.DeleteSubKey(name, False)
                Next
            End Using
        Catch ex As Exception
            Throw New ComRegistrationException("Could not unregister " & t.FullName & " as an ActiveX control.", ex)
        End Try
    End Sub

End Module
