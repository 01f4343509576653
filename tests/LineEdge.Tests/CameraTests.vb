''' <summary>
''' Drives the main window through MainWindow, opening it with the camera settings dialog answered
''' in a set way or with an .ini from MainWindow.Ini, then reads controls, private fields and the
''' message texts the timer collected. The stub opens FHC3312 and FHC3313 as their own classes and
''' other devices as the base CFviVideo, so both paths are exercised.
''' </summary>
Public Class CameraTests

    ''' <summary>
    ''' The file answer is queued before ButtonBrowse is pressed so that the timer already holds it
    ''' when the modal file dialog appears; ButtonOK then accepts the chosen .ini.
    ''' </summary>
    <Fact>
    Public Sub Browse_ChoosesTheIni_AndTheDeviceValuesAreReadBack()
        ' FHC3309 has no class of its own in the stub, so this runs on the base CFviVideo.
        Dim ini As String = MainWindow.Ini("DEVICE_BOARD_FHC3309", trigger:=2, exposure:=2500)
        Using window As New MainWindow(choose:=Sub(opened, browse)
                                                   opened.AnswerFile(ini)
                                                   MainWindow.Member(Of Button)(browse, "ButtonBrowse").PerformClick()
                                                   MainWindow.Member(Of Button)(browse, "ButtonOK").PerformClick()
                                               End Sub)
            Assert.Empty(window.Messages)
            ' Trigger 2 shows as index 2: the combo box index and the device's trigger value are
            ' the same number, which TriggerChange checks in the other direction.
            Assert.Equal(2, window.Member(Of ComboBox)("ComboBoxTrigger").SelectedIndex)
            Assert.Equal(2500D, window.Member(Of NumericUpDown)("NumericUpDownExposure").Value)
            Assert.True(window.Member(Of ComboBox)("ComboBoxTrigger").Enabled)
            Assert.True(window.Member(Of Button)("ButtonGrabOne").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyPath_ShowsTheError_AndTheDialogStaysForAFile()
        Dim stayed As Boolean
        Using window As New MainWindow(choose:=Sub(opened, browse)
                                                   MainWindow.Member(Of Button)(browse, "ButtonOK").PerformClick()
                                                   ' Read right after the first OK, while the path box
                                                   ' is still empty.
                                                   stayed = browse.Visible
                                                   ' A real path on the second press lets startup
                                                   ' finish, so only one message is kept and the grab
                                                   ' button ends up enabled.
                                                   MainWindow.Member(Of TextBox)(browse, "TextBoxPath").Text = MainWindow.Stubs & "/Sample.ini"
                                                   MainWindow.Member(Of Button)(browse, "ButtonOK").PerformClick()
                                               End Sub)
            Assert.Equal({"カメラ設定ファイルを選択してください。"}, window.Messages)
            Assert.True(stayed)
            Assert.True(window.Member(Of Button)("ButtonGrabOne").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheDialog_ClosesTheProgram()
        ' Closing the settings dialog disposes the main form, and the MainWindow constructor then
        ' returns before binding the view, so IsDisposed is all there is to check.
        Using window As New MainWindow(choose:=Sub(opened, browse) browse.Close())
            Assert.True(window.Form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub UseFile_GoesOnWithoutCamera_GrabDisabled()
        Using window As New MainWindow(ini:="", useFile:=True)
            Assert.Empty(window.Messages)
            Assert.False(window.Form.IsDisposed)
            Assert.False(window.Member(Of Button)("ButtonGrabOne").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub IniWithoutDevice_ShowsTheError_AndTheProgramGoesOn()
        ' Ini(Nothing) writes a blank line where DeviceType would be, so the stub finds no device
        ' type and CreateInstance returns Nothing; one message and a false flag follow.
        Using window As New MainWindow(ini:=MainWindow.Ini(Nothing))
            Assert.Single(window.Messages)
            Assert.False(window.Form.IsDisposed)
            Assert.False(window.Member(Of Boolean)("m_flgVideoOpened"))
        End Using
    End Sub

    ''' <summary>
    ''' The three devices cover the base class and both subclasses that carry a ContinuousGrab, and
    ''' each must give the same frame.
    ''' </summary>
    <Theory>
    <InlineData("DEVICE_BOARD_FHC3309")>
    <InlineData("DEVICE_BOARD_FHC3312")>
    <InlineData("DEVICE_BOARD_FHC3313")>
    Public Sub GrabOne_ShowsTheFrame_AndItsTime(ByVal device As String)
        Using window As New MainWindow(ini:=MainWindow.Ini(device))
            window.Click("ButtonGrabOne")
            Assert.Empty(window.Messages)
            Assert.Matches("^\d+\.\d{3}$", window.Member(Of TextBox)("TextBoxTime").Text)
            Dim image As FVIL.Data.CFviImage = window.View.Image
            Assert.Equal({640, 480}, {image.HorzSize, image.VertSize})
            ' Background 60 at (10, 10), the first bar's 200 at (170, 300), and the 140 bar on row
            ' 479, the last row, which shows that the copy reaches the bottom edge.
            Assert.Equal({60, 200, 140}, {MainWindow.Pixel(image, 10, 10), MainWindow.Pixel(image, 170, 300), MainWindow.Pixel(image, 500, 479)}.Select(Function(v) CInt(v)))
            ' The detector must read the very image object on display, not a copy of it.
            Assert.Same(image, window.Member(Of FVIL.Edge.CFviLineEdge)("m_lineedge").SrcImages(0))
        End Using
    End Sub

    <Fact>
    Public Sub TriggerChange_IsWrittenToTheDevice()
        Using window As New MainWindow()
            ' Setting the index raises the change handler, which must write index 1 to the open
            ' device as trigger 1.
            window.Member(Of ComboBox)("ComboBoxTrigger").SelectedIndex = 1
            Assert.Equal(1UI, window.Member(Of FVIL.Video.CFviVideo)("m_video").Trigger)
        End Using
    End Sub

    <Fact>
    Public Sub ExposureChange_IsWrittenToTheDevice()
        Using window As New MainWindow()
            window.SetValue("NumericUpDownExposure", 5000)
            Assert.Equal(5000UI, window.Member(Of FVIL.Video.CFviVideo)("m_video").ExposureTime)
        End Using
    End Sub

    <Fact>
    Public Sub DirectShowDevice_DisablesTriggerAndExposure()
        Using window As New MainWindow(ini:=MainWindow.Ini("DEVICE_USER_DSHOW"))
            Assert.False(window.Member(Of ComboBox)("ComboBoxTrigger").Enabled)
            Assert.False(window.Member(Of NumericUpDown)("NumericUpDownExposure").Enabled)
            Assert.True(window.Member(Of Button)("ButtonGrabOne").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Closing_ClosesTheDevice()
        Using window As New MainWindow()
            Dim video As FVIL.Video.CFviVideo = window.Member(Of FVIL.Video.CFviVideo)("m_video")
            ' Nothing as the sender makes RunOn look for a first parameter of type Object, which
            ' matches the handler's sender.
            window.Run("FormMainFormClosing", Nothing, New FormClosingEventArgs(CloseReason.UserClosing, False))
            Assert.False(window.Member(Of Boolean)("m_flgVideoOpened"))
            ' The stub throws once Close has run, so this shows that the closing handler reached
            ' the device.
            Assert.Throws(Of FVIL.CFviException)(Sub() video.GrabImageSync(New FVIL.Data.CFviImage))
        End Using
    End Sub

End Class
