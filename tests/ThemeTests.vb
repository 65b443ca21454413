''' <summary>
''' Checks what setTheme and the shared style form ask of the skin by capturing the console lines
''' the skin writes for LoadSkin, ApplyWindow and EnableThemeDialogTexture. It matches those lines
''' with the window handles of the form, the control and its parts. InteropUserControl._frmStyles is
''' shared across tests, and one test clears it. A failure inside setTheme is expected to reach the
''' process-wide EventMessenger instead of being thrown.
''' </summary>
Public Class ThemeTests

    Private Shared ReadOnly StylesFolder As String = Application.StartupPath & "\Styles\"

    <Fact>
    Public Sub SetThemeLoadsTheStyleAndSkinsTheFormTheControlAndUserControl1()
        Using frm As New Form
            Dim ctl As InteropUserControl = SiteControl(frm)
            Dim userControl As UserControl1 = Part(ctl, "UserControl11")

            ' The style name "Vista - Black" is expected to become the file Vista.cjstyles with
            ' the ini NORMALBLACK.INI from the Styles folder.
            Dim lines As String = SkinLines(Sub() ctl.setTheme("Vista - Black", True))

            Assert.Contains("LoadSkin " & StylesFolder & "Vista.cjstyles NORMALBLACK.INI", lines)
            ' The skin writes each ApplyWindow with the handle as an Int32, so the shared style
            ' form, the control and UserControl1 must each be skinned.
            Assert.Contains("ApplyWindow " & InteropUserControl._frmStyles.Handle.ToInt32(), lines)
            Assert.Contains("ApplyWindow " & ctl.Handle.ToInt32(), lines)
            Assert.Contains("ApplyWindow " & userControl.Handle.ToInt32(), lines)
            Assert.Same(InteropUserControl._frmStyles, userControl.StyleSource)
        End Using
    End Sub

    <Fact>
    Public Sub SetThemeLoadsNothingForAnUnknownStyleOrAMissingFileAndTheEmptySkinWhenOff()
        Using frm As New Form
            Dim ctl As InteropUserControl = SiteControl(frm)

            Assert.DoesNotContain("LoadSkin", SkinLines(Sub() ctl.setTheme("Vista Black", True)))
            ' With the theme off, LoadSkin gets two empty names, so its line is the word, two
            ' spaces and a line break.
            Assert.Contains("LoadSkin  " & Environment.NewLine, SkinLines(Sub() ctl.setTheme("Luna - Blue", False)))

            Dim styleFile As String = Application.StartupPath & "/Styles/WinXP.Royale.cjstyles"
            IO.File.Move(styleFile, styleFile & ".away")
            Try
                ' Initialize is called straight on the shared style form, and the finally puts the
                ' file back so later tests find it.
                Assert.DoesNotContain("LoadSkin", SkinLines(Sub() InteropUserControl._frmStyles.Initialize("Royale", True)))
            Finally
                IO.File.Move(styleFile & ".away", styleFile)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SetThemeReportsAFailureThroughTheEventMessenger()
        Dim reported As New List(Of String)
        Dim messenger As EventMessenger = New InteropToolbox().EventMessenger
        Dim listener As EventMessenger.ApplicationEventEventHandler = Sub(eventName, eventMessage) reported.Add(eventName & ": " & eventMessage)
        AddHandler messenger.ApplicationEvent, listener
        Try
            Dim ctl As New InteropUserControl
            ctl.Dispose()
            SkinLines(Sub() ctl.setTheme("Royale", True))

            ' Reading Handle on the disposed control throws, and the test takes that message to
            ' check the single report setTheme sent instead of throwing.
            Dim failure As String = Assert.Throws(Of ObjectDisposedException)(Function() ctl.Handle).Message
            Assert.Equal("PROGRAM ERROR: " & failure, Assert.Single(reported))
        Finally
            ' The messenger is shared by every toolbox in the process, so the listener is removed
            ' to keep later tests from adding to this list.
            RemoveHandler messenger.ApplicationEvent, listener
        End Try
    End Sub

    <Fact>
    Public Sub ShowingTheControlSkinsItAndTakesTheSkinsFaceColourOnlyAfterSetTheme()
        InteropUserControl._frmStyles = Nothing
        Using frm As New Form
            Dim ctl As New InteropUserControl
            ctl.BackColor = Color.Red
            frm.Controls.Add(ctl)

            Assert.DoesNotContain("ApplyWindow", SkinLines(Sub() frm.Show()))
            Assert.Equal(Color.Red, ctl.BackColor)

            SkinLines(Sub() ctl.setTheme("Royale", True))
            ' Hiding the control and showing it again after setTheme is what skins it and switches
            ' it to the skin's face colour, which GetColor returns as SystemColors.Control.
            ctl.Visible = False
            Dim lines As String = SkinLines(Sub() ctl.Visible = True)
            Assert.Contains("ApplyWindow " & ctl.Handle.ToInt32(), lines)
            Assert.Equal(SystemColors.Control, ctl.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub SelectingATabAfterSetThemeSkinsThePage()
        Using frm As New Form
            Dim ctl As InteropUserControl = SiteControl(frm)
            Dim tabs As TabControl = Part(ctl, "TabControl1")
            SkinLines(Sub() ctl.setTheme("Royale", True))

            ' The second page's handle is what the skin is expected to be given when that page is
            ' selected.
            Dim page As Integer = tabs.TabPages(1).Handle.ToInt32()
            Dim lines As String = SkinLines(Sub() tabs.SelectedIndex = 1)
            Assert.Contains("ApplyWindow " & page, lines)
            Assert.Contains("EnableThemeDialogTexture " & page & " 6", lines)
        End Using
    End Sub

End Class
