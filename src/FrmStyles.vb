''' <summary>
''' Skins this form from a style display name. The name picks a .cjstyles file and an INI name, and
''' SkinFramework loads them from the Styles folder under the startup path, then applies them to
''' this window. Initialize is the only entry point and stores the name in strSkinStyle for both
''' lookups.
''' </summary>
Public Class FrmStyles

    Dim strSkinStyle As String

    ''' <summary>
    ''' Each family shares one style file. For example, both Office 2007 names map to
    ''' Office2007.cjstyles.
    ''' </summary>
    Const Office2007Blue = "Office 2007 - Blue"
    Const Office2007Aqua = "Office 2007 - Aqua"
    Const VistaBlue = "Vista - Blue"
    Const VistaBlack = "Vista - Black"
    Const VistaSilver = "Vista - Silver"
    Const LunaBlue = "Luna - Blue"
    Const LunaHomestead = "Luna - Homestead"
    Const LunaMetallic = "Luna - Metallic"
    Const Royale = "Royale"

    ''' <summary>
    ''' A name matching no constant leaves sStyleFile empty, so nothing is loaded, though
    ''' ApplyOptions is still set.
    ''' </summary>
    Public Sub Initialize(ByVal sSkinStyle As String, ByVal bSkinON As Boolean)

        Dim sStyleFile As String
        sStyleFile = ""

        strSkinStyle = sSkinStyle

        ' This first pass picks only the file by family; the INI variant is chosen further down.
        Select Case strSkinStyle

            Case Office2007Blue, Office2007Aqua

                sStyleFile = "Office2007.cjstyles"

            Case VistaBlue, VistaBlack, VistaSilver

                sStyleFile = "Vista.cjstyles"

            Case LunaBlue, LunaHomestead, LunaMetallic

                sStyleFile = "WinXP.Luna.cjstyles"

            Case Royale

                sStyleFile = "WinXP.Royale.cjstyles"

        End Select

        ' Colours, frame and metrics are skinned; this is set on every call, before any skin
        ' loads.
        SkinFramework.ApplyOptions = XtremeSkinFramework.SkinFrameworkApplyOptions.xtpSkinApplyColors Or _
                                     XtremeSkinFramework.SkinFrameworkApplyOptions.xtpSkinApplyFrame Or _
                                     XtremeSkinFramework.SkinFrameworkApplyOptions.xtpSkinApplyMetrics

        If Not sStyleFile = "" Then

            If bSkinON = True Then

                ' Dir$ returns an empty string when the file is absent, leaving the form unskinned
                ' without error.
                If Dir$(Application.StartupPath & "\Styles\" & sStyleFile) <> "" Then

                    ' Picks the colour variant. For example, Vista - Black loads Vista.cjstyles
                    ' with NORMALBLACK.INI.
                    Select Case strSkinStyle

                        Case Office2007Blue

                            SkinFramework.LoadSkin(Application.StartupPath & "\Styles\" & sStyleFile, "NORMALBLUE.INI")

                        Case Office2007Aqua

                            SkinFramework.LoadSkin(Application.StartupPath & "\Styles\" & sStyleFile, "NORMALAQUA.INI")

                        Case VistaBlue

                            SkinFramework.LoadSkin(Application.StartupPath & "\Styles\" & sStyleFile, "NORMALBLUE.INI")

                        Case VistaBlack

                            SkinFramework.LoadSkin(Application.StartupPath & "\Styles\" & sStyleFile, "NORMALBLACK.INI")

                        Case VistaSilver

                            SkinFramework.LoadSkin(Application.StartupPath & "\Styles\" & sStyleFile, "NORMALSILVER.INI")

                        Case LunaBlue

                            SkinFramework.LoadSkin(Application.StartupPath & "\Styles\" & sStyleFile, "NORMALBLUE.INI")

                        Case LunaHomestead

                            SkinFramework.LoadSkin(Application.StartupPath & "\Styles\" & sStyleFile, "NORMALHOMESTEAD.INI")

                        Case LunaMetallic

                            SkinFramework.LoadSkin(Application.StartupPath & "\Styles\" & sStyleFile, "NORMALMETALLIC.INI")

                        Case Royale

                            SkinFramework.LoadSkin(Application.StartupPath & "\Styles\" & sStyleFile, "NORMALROYALE.INI")

                    End Select

                    SkinFramework.ApplyWindow(Handle.ToInt32)

                End If

            Else

                ' With skinning off, LoadSkin gets empty arguments and ApplyWindow is not called.
                SkinFramework.LoadSkin("", "")

            End If

        End If

    End Sub

    Private Sub FrmStyles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
