' Stand-in for the skin framework ActiveX (namespaces XtremeSkinFramework and
' AxXtremeSkinFramework), which no registry serves. It is a skin renderer and is not rebuilt here:
' each call that loads a skin, applies it or themes a dialog texture writes one line to the console
' naming what it was given, so a user and a test see what the control asked of the skin.
Namespace XtremeSkinFramework

    <Flags()> Public Enum SkinFrameworkApplyOptions
        xtpSkinApplyColors = 1
        xtpSkinApplyFrame = 2
        xtpSkinApplyMetrics = 4
    End Enum

    Public Enum XTPColorManagerColor
        XPCOLOR_3DFACE = 15
    End Enum

End Namespace

Namespace AxXtremeSkinFramework

    ' Derives from Control and not AxHost: Mono's AxHost can't make a window.
    Public Class AxSkinFramework
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Property OcxState() As AxHost.State

        Public Property ApplyOptions() As XtremeSkinFramework.SkinFrameworkApplyOptions

        ' LoadSkin("", "") turns the skin off.
        Public Sub LoadSkin(ByVal fileName As String, ByVal iniFileName As String)
            Console.WriteLine("LoadSkin " & fileName & " " & iniFileName)
        End Sub

        Public Sub ApplyWindow(ByVal hWnd As Integer)
            Console.WriteLine("ApplyWindow " & hWnd)
        End Sub

        Public Sub EnableThemeDialogTexture(ByVal hWnd As Integer, ByVal flags As Integer)
            Console.WriteLine("EnableThemeDialogTexture " & hWnd & " " & flags)
        End Sub

        ' The only colour asked of the skin is its 3-D face, which without a skin is the system's.
        Public Function GetColor(ByVal nColor As XtremeSkinFramework.XTPColorManagerColor) As Color
            Return SystemColors.Control
        End Function

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
