''' <summary>
''' Shows the real main form and answers the licence dialog it opens through a callback: the
''' callback reads the dialog's message and presses Close, which disposes the main form. Even after
''' disposal, the form's fields still show the set-up done at start: the three trigger choices, and
''' a yellow (0,0)-(100,100) segment that is the overlay's only figure. A second test opens the
''' licence dialog on its own and checks that Close gives Cancel.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_SetsUpTheWindow_ThenTheLicenceDialogClosesIt()
        Using dialogs As New Dialogs()
            Dim message As String = Nothing
            ' The callback runs while the dialog is modal. It must read the label before pressing
            ' Close, because the dialog goes away once Close is pressed.
            dialogs.Answer(Sub(licence)
                               message = MainWindow.Member(Of Label)(licence, "LabelMessage").Text
                               MainWindow.Member(Of Button)(licence, "ButtonClose").PerformClick()
                           End Sub)
            Dim form As New Form_LINE_EDGE_SAMPLE
            form.Show()
            ' The close happens through queued window messages, so events are pumped for up to ten
            ' seconds. If that time runs out, the form is left undisposed and the next assertion
            ' fails.
            Dim until As Date = Date.Now.AddSeconds(10)
            While Not form.IsDisposed AndAlso Date.Now < until
                Application.DoEvents()
            End While

            Assert.True(form.IsDisposed)
            Assert.Contains("ライセンスファイル", message)
            Dim trigger As ComboBox = MainWindow.Member(Of ComboBox)(form, "ComboBoxTrigger")
            Assert.Equal({"ノーマル", "内部トリガ", "外部トリガ"}, trigger.Items.Cast(Of String)())
            Dim line As FVIL.GDI.CFviGdiLineSegment = MainWindow.Member(Of FVIL.GDI.CFviGdiLineSegment)(form, "m_line")
            Assert.Equal({0.0, 0.0, 100.0, 100.0}, {line.SX, line.SY, line.EX, line.EY})
            Assert.Equal(Color.Yellow, line.Pen.Color)
            ' Single also fails unless the overlay holds exactly one figure.
            Assert.Same(line, MainWindow.Member(Of FVIL.GDI.CFviOverlay)(form, "m_FigureOverlay").Figures.Single())
        End Using
    End Sub

    <Fact>
    Public Sub LicenceDialog_WithoutLicence_ReturnsCancel()
        Using dialogs As New Dialogs()
            dialogs.Answer(Sub(licence) MainWindow.Member(Of Button)(licence, "ButtonClose").PerformClick())
            Using licence As New dialogLicence
                ' Pressing Close is the only answer the callback gives, and it ends ShowDialog
                ' with Cancel.
                Assert.Equal(DialogResult.Cancel, licence.ShowDialog())
            End Using
        End Using
    End Sub

End Class
