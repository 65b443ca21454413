Imports System.Runtime.InteropServices

Imports Microsoft.InteropFormTools

<ComClass(InteropUserControl.ClassId, InteropUserControl.InterfaceId, InteropUserControl.EventsId)> _
Public Class InteropUserControl
    Inherits System.Windows.Forms.UserControl

    'Little bit of COM knowledge here: Every COM visible class requires a
    'GUID (Globally Unique Identifier) which COM uses to identify the
    'component. In addition each has two interfaces, a class interface and
    'and event interface. You need to specify these interfaces in the class
    'declaration. While you can generate new GUID's by using the guidgen.exe
    'utility in the Tools directory, you are free to change class and event
    'interface id's, however, the class's GUID should never change.
    'For more information on GUIDs and COM in general consult any good book
    'on COM.
    Public Const ClassId As String = "bbdc5857-d2ad-4c67-9b37-c7cf80ef409a"
    Public Const InterfaceId As String = "9eeb933e-99a6-4f75-84dc-a9275aaeea8f"
    Public Const EventsId As String = "bf2819e3-657f-4df8-b383-e70c0d2e7d7b"

    'The following two methods handle the COM registration and unregistration.
    'This is necessary to expose the control to COM.
    <ComRegisterFunction(), ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Private Shared Sub Register(ByVal t As Type)
        ComRegistration.RegisterControl(t)
    End Sub
    'Required for ActiveX Support
    <ComUnregisterFunction(), ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Private Shared Sub Unregister(ByVal t As Type)
        ComRegistration.UnregisterControl(t)
    End Sub

    'This declares a ActiveX visible event. Anyone using
    'this control in ActiveX can now connect to the this event
    'and receive notifications from it.
    Public Event Click()

    Public Event DblClick()

    'Raise an UserControl.Click event
    Private Sub InteropUserControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Click
        ' The COM events carry no arguments, so sender and e are dropped.
        RaiseEvent Click()
    End Sub

    'Raise an UserControl.DblClick event
    Private Sub InteropUserControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.DoubleClick
        RaiseEvent DblClick()
    End Sub

#Region "Control specific method/property overides"

    ''' The following methods/properties are shadowing those defined in the
    ''' base class.  They are overriden to provide control specific ActiveX behavior.  
    ''' For events they should simply raise the event they are shadowing.
    ''' For other methods/properties they should call their base class or
    ''' ActiveXControlHelpers equivalent.


    ' The Property is shadowing a property defined in the base UserControl class
    ' and is implemented to call its equivalent in the parent to provide a default 
    ' implementation.
    Public Shadows Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Visible = Value
        End Set
    End Property


    ' The Property is shadowing a property defined in the base UserControl class
    ' and is implemented to call its equivalent in the parent to provide a default 
    ' implementation.
    Public Shadows Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property


    ' The Property exposes the base ForeColor as an OLE_COLOR value.
    Public Shadows Property ForegroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Integer)
            'Convert from OLE_COLOR
            MyBase.ForeColor = ActiveXControlHelpers.GetColorFromOleColor(Value)
        End Set
    End Property


    ' The Property exposes the base BackColor as an OLE_COLOR value.
    Public Shadows Property BackgroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.BackColor)
        End Get
        Set(ByVal Value As Integer)
            'Convert from OLE_COLOR
            MyBase.BackColor = ActiveXControlHelpers.GetColorFromOleColor(Value)
        End Set
    End Property

    'A background image is not supported on this control.
    Public Overrides Property BackgroundImage() As System.Drawing.Image
        Get
            ' The getter always returns Nothing, and the setter always clears the base image. The
            ' message appears only for a non-Nothing value, so clearing the image is silent.
            Return Nothing
        End Get
        Set(ByVal Value As System.Drawing.Image)
            If Not Value Is Nothing Then
                MsgBox("Setting the background image of an Interop UserControl is not supported, please use a PictureBox instead.", MsgBoxStyle.Information)
            End If
            MyBase.BackgroundImage = Nothing
        End Set
    End Property

    'Method overrides the Refresh method defined in the base class
    'and simply calls its base equivalent.
    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub


#End Region

    Private Sub UserControl_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        ActiveXControlHelpers.HandleFocus(Me)

    End Sub

    Public Sub New()
        InitializeComponent()

        'Call OnCreateControl manually to ensure the control gets initialized when sited
        Me.OnCreateControl()
    End Sub

    'This is required to handle the case in COM Host's like the VB6 IDE
    'where the control is instatiated and not parented. In these cases
    'when the control is sited the Created property is still incorrectly
    ' set to true. To prevent OnCreateControl form never gettign called, 
    ' the control is manually being invoked from the constructor.
    <Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.LinkDemand, Flags:=Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Every message still reaches the base WndProc at the end, whichever branch runs, so these
        ' branches only add handling and never swallow a message.
        If (m.Msg = &H7) Then
            OnEnter(New System.EventArgs())
        ElseIf m.Msg = &H210 AndAlso (m.WParam.ToInt32() = &H201 OrElse m.WParam.ToInt32() = &H204) Then
            'Ensures the active control is set correctly
            If Not Me.ContainsFocus Then
                OnEnter(New System.EventArgs())
            End If

            ' Handle window closing messages
        ElseIf (m.Msg = &H2 AndAlso (Not Me.IsDisposed) AndAlso (Not Me.Disposing)) Then
            Dispose()
        End If

        MyBase.WndProc(m)
    End Sub
    'This hooks the control up to the Activex control validation algorithm
    'If the control is sited, the active control away will validate down and be cancelled 
    Private Sub InteropUserControl_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        ' Each control added directly to this control gets the validation handler attached.
        ActiveXControlHelpers.WireUpHandlers(e.Control, AddressOf ValidationHandler)
    End Sub
    Friend Sub ValidationHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        ' While focus is still inside the control nothing happens; Leave and validation run only
        ' once focus has gone outside it.
        If (Me.ContainsFocus) Then
            Return
        End If
        Me.OnLeave(e)
        ' When CausesValidation is False, only Leave is raised. When a Validating handler cancels,
        ' focus goes back to ActiveControl and Validated is not raised; a cancel with no
        ' ActiveControl still raises Validated.
        If Me.CausesValidation Then
            Dim cancel As New System.ComponentModel.CancelEventArgs()
            Me.OnValidating(cancel)
            If cancel.Cancel AndAlso Not Me.ActiveControl Is Nothing Then
                Me.ActiveControl.Focus()
            Else
                Me.OnValidated(e)
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    ''' <summary>
    ''' A single shared skin form serves every instance in the process, so a call to setTheme on one
    ''' instance changes the form used by all of them.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Shared _frmStyles As FrmStyles

    Public Sub setTheme(ByVal sSkinStyle As String, ByVal bSkinON As Boolean)

        ' Errors are reported through EventMessenger and never propagate to the COM caller.
        ' ApplicationException is caught first so it is reported as critical and not as a general
        ' program error.
        Try
            If _frmStyles Is Nothing Then
                _frmStyles = New FrmStyles()
            End If

            ' Initialize runs on every call, including when the shared form already exists.
            _frmStyles.Initialize(sSkinStyle, bSkinON)
            _frmStyles.Visible = False

            ' Reading Handle creates the window if it does not exist yet, so the skin can be
            ' applied before the control is shown.
            _frmStyles.SkinFramework.ApplyWindow(Me.Handle.ToInt32)
            ' For UserControl1 in TabPage2 to inherits theme from _frmStyles
            _frmStyles.SkinFramework.ApplyWindow(UserControl11.Handle)
            UserControl11.StyleSource = _frmStyles

        Catch AppEx As ApplicationException

            My.InteropToolbox.EventMessenger.RaiseApplicationEvent("CRITICAL ERROR", AppEx.Message)
        Catch ex As Exception

            My.InteropToolbox.EventMessenger.RaiseApplicationEvent("PROGRAM ERROR", ex.Message)

        Finally
        End Try

    End Sub

    Private Sub InteropUserControl_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        Try

            ' Nothing happens when the control is hidden, or before setTheme has created the skin
            ' form.
            If Me.Visible Then

                If Not _frmStyles Is Nothing Then
                    _frmStyles.SkinFramework.ApplyWindow(Me.Handle.ToInt32)

                    ' The back colour is taken from the skin so that the control matches the
                    ' skinned window around it.
                    Me.BackColor = _frmStyles.SkinFramework.GetColor(XtremeSkinFramework.XTPColorManagerColor.XPCOLOR_3DFACE)

                End If


            End If
        Catch AppEx As ApplicationException

            My.InteropToolbox.EventMessenger.RaiseApplicationEvent("CRITICAL ERROR", AppEx.Message)
        Catch ex As Exception

            My.InteropToolbox.EventMessenger.RaiseApplicationEvent("PROGRAM ERROR", ex.Message)

        Finally
        End Try

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        Dim tp As TabPage

        tp = TabControl1.TabPages(TabControl1.SelectedIndex)

        ' Each page is skinned only when it becomes selected, and only after setTheme has run.
        ' Pages selected before that stay unskinned until they are selected again.
        If _frmStyles Is Nothing Then
            Return
        End If
        _frmStyles.SkinFramework.ApplyWindow(tp.Handle.ToInt32)
        _frmStyles.SkinFramework.EnableThemeDialogTexture(tp.Handle.ToInt32, 6)

    End Sub

End Class
