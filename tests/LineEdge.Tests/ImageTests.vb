Imports System.IO

Public Class ImageTests

    <Fact>
    Public Sub LoadFile_ReadsThePictureAsGrey_AndMakesItTheSource()
        ' Pure red, so the grey value shows how the colour is weighed: 76 is 0.299 × 255 rounded
        ' down, where a plain mean of the three channels would give 85.
        Dim file As String = MainWindow.Picture("red.png", 40, 30, Sub(g) g.Clear(Color.FromArgb(255, 0, 0)))
        Using window As New MainWindow(ini:="", useFile:=True)
            window.AnswerFile(file)
            window.Click("ButtonLoadImageFile")
            Assert.Empty(window.Messages)
            Dim image As FVIL.Data.CFviImage = window.View.Image
            Assert.Equal({40, 30}, {image.HorzSize, image.VertSize})
            ' The last pixel, so the whole 40 × 30 picture was converted.
            Assert.Equal(76, CInt(MainWindow.Pixel(image, 39, 29)))
            Assert.Same(image, window.Member(Of FVIL.Edge.CFviLineEdge)("m_lineedge").SrcImages(0))
        End Using
    End Sub

    <Fact>
    Public Sub LoadFile_UnreadableFile_ShowsTheLibraryError()
        ' Text stored under a .png name, so the load fails with a file error and the view's image
        ' stays 0 pixels wide.
        Dim file As String = MainWindow.Temp("broken.png")
        IO.File.WriteAllText(file, "not a picture")
        Using window As New MainWindow(ini:="", useFile:=True)
            window.AnswerFile(file)
            window.Click("ButtonLoadImageFile")
            Assert.Equal({"ErrorCode=FILE_IO_ERROR"}, window.Messages)
            Assert.Equal(0, window.View.Image.HorzSize)
        End Using
    End Sub

    <Fact>
    Public Sub SaveImage_WritesTheShownImage_AsBitmapAndRaw()
        Using window As New MainWindow()
            window.Click("ButtonGrabOne")
            ' The same shown image is saved twice, and only the extension differs, bitmap and then
            ' raw.
            Dim bmp As String = MainWindow.Temp("frame.bmp")
            Dim raw As String = MainWindow.Temp("frame.raw")
            window.AnswerFile(bmp)
            window.Click("ButtonSaveImage")
            window.AnswerFile(raw)
            window.Click("ButtonSaveImage")
            Assert.Empty(window.Messages)
            Using saved As New Bitmap(bmp)
                Assert.Equal({640, 480}, {saved.Width, saved.Height})
                ' Grey 200 at (170, 300) comes back with equal red, green and blue.
                Assert.Equal(Color.FromArgb(200, 200, 200).ToArgb(), saved.GetPixel(170, 300).ToArgb())
            End Using
            Dim bytes As Byte() = IO.File.ReadAllBytes(raw)
            Assert.Equal(640 * 480, bytes.Length)
            ' Raw holds one byte per pixel, row by row: 479 × 640 + 500 = 307060 is pixel (500,
            ' 479) in the 140 bar.
            Assert.Equal(140, CInt(bytes(479 * 640 + 500)))
        End Using
    End Sub

    ''' <summary>
    ''' A grabbed image saved as .pat gives UNSUPPORTED_IMAGE; with no camera and nothing loaded, a
    ''' .png gives WRONG_FORMAT_ALLOCATION. Either way the message ends with the hint to save as
    ''' Raw, and no file is left behind.
    ''' </summary>
    <Theory>
    <InlineData(True, "frame.pat", "UNSUPPORTED_IMAGE")>
    <InlineData(False, "frame.png", "WRONG_FORMAT_ALLOCATION")>
    Public Sub SaveImage_ImageTheFormatCannotHold_GivesTheRawHint(ByVal grab As Boolean, ByVal name As String, ByVal code As String)
        ' Nothing opens Sample.ini and its camera; an empty path with the file option opens no
        ' camera at all.
        Using window As New MainWindow(ini:=If(grab, Nothing, ""), useFile:=Not grab)
            ' Grabs through the device straight into the view's image, without the button.
            If grab Then window.Member(Of FVIL.Video.CFviVideo)("m_video").GrabImageSync(window.View.Image)
            Dim file As String = MainWindow.Temp(name)
            window.AnswerFile(file)
            window.Click("ButtonSaveImage")
            Dim message As String = window.Messages.Single()
            Assert.StartsWith(String.Format("ライブラリが例外を発行しました。code={0} func=FVIL.File.Function.SaveImageFile", code), message)
            Assert.EndsWith("Raw 形式で保存してください。", message)
            Assert.False(IO.File.Exists(file))
        End Using
    End Sub

    <Fact>
    Public Sub DisplaySize_FitOneAndSteps_NeverBelowATenth()
        Using window As New MainWindow()
            window.Click("ButtonGrabOne")
            Dim view As FVIL.Forms.CFviImageView = window.View
            window.Click("ButtonFit")
            Dim fit As Double = view.Display.Magnification
            ' Fit gives a magnification at which the whole image fits the view, within 20 pixels
            ' of it on at least one axis.
            Assert.True(640 * fit <= view.Width AndAlso 480 * fit <= view.Height)
            Assert.True(640 * fit >= view.Width - 20 OrElse 480 * fit >= view.Height - 20)

            window.Click("ButtonPlus")
            window.Click("ButtonPlus")
            ' Two presses add 1.0 to the fitted value in all.
            Assert.Equal(fit + 1.0, view.Display.Magnification, 6)
            ' The view is scrolled first, so Mag1 is seen to reset both scroll bars to 0 as well
            ' as the magnification.
            view.ScrollBarH.Value = 30
            view.ScrollBarV.Value = 20
            window.Click("ButtonMag1")
            Assert.Equal(1.0, view.Display.Magnification)
            Assert.Equal({0, 0}, {view.ScrollBarH.Value, view.ScrollBarV.Value})

            window.Click("ButtonMinus")
            Assert.Equal(0.5, view.Display.Magnification)
            window.Click("ButtonMinus")
            ' From 0.5 one step goes down to 0.1, and the next press keeps that floor.
            Assert.Equal(0.1, view.Display.Magnification)
            window.Click("ButtonMinus")
            Assert.Equal(0.1, view.Display.Magnification)
        End Using
    End Sub

    <Fact>
    Public Sub Ascope_CheckBoxTurnsTheOverlayOnAndOff()
        Using window As New MainWindow()
            Dim ascope As FVIL.GDI.CFviDrawAscope = window.View.Display.OverlayAscope
            window.Member(Of CheckBox)("CheckBoxAscope").Checked = True
            Assert.True(ascope.Enable AndAlso ascope.Active)
            window.Member(Of CheckBox)("CheckBoxAscope").Checked = False
            Assert.False(ascope.Enable OrElse ascope.Active)
        End Using
    End Sub

End Class
