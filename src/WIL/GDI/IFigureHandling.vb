Namespace WIL.GDI

    Public Interface IFigureHandling
        Function ChangeCursor(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs, _
            ByVal iGripPosition As Integer) As Object
        Function ModifyFigure(ByVal current As FVIL.Data.CFviPoint, ByVal info As MouseInfo, _
        ByVal key As KeyboardInfo) As Boolean
    End Interface

    ''' <summary>
    ''' Normal is 0, so an unset mode reads as Normal.
    ''' </summary>
    Public Enum FigureHandlingMode
        Normal = 0
        Rotate
    End Enum

    ''' <summary>
    ''' A default KeyboardInfo has every flag False and both key fields Keys.None.
    ''' </summary>
    Public Structure KeyboardInfo

        Dim IsDown As Boolean
        Dim Alt As Boolean
        Dim Control As Boolean
        Dim Shift As Boolean
        Dim KeyCode As System.Windows.Forms.Keys
        Dim KeyData As System.Windows.Forms.Keys
        Dim KeyValue As Integer

    End Structure

    ''' <summary>
    ''' The drag in hand: the index of its figure in Figures, the grip (FigureOverlay's Grip constants),
    ''' the mode, and the image point where the drag stood last. A default MouseInfo holds no grip.
    ''' </summary>
    Public Structure MouseInfo

        Dim Figure As Integer
        Dim Grip As Integer
        Dim Mode As FigureHandlingMode
        Dim Last As FVIL.Data.CFviPoint

    End Structure

End Namespace
