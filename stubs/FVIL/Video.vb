' Stand-in for the vision library's capture boards (namespace FVIL.Video), written from LineEdge's
' calls. No board is here: the device's camera sees the picture that the .ini names as Source.
Imports FVIL.Data

Namespace FVIL.Video

    ''' <summary>
    ''' CreateInstance reads only the [Video] section, with keys matched without regard to case and
    ''' a repeated key keeping its last value. It makes CFviVideoFHC3312 or CFviVideoFHC3313 for
    ''' those two types and the base CFviVideo for any other defined type, and resolves Source
    ''' against the folder of the .ini. GrabImageSync copies that picture in grey, clipped to Width
    ''' and Height, into the caller's image, and GrabSync repeats it count times. After Close,
    ''' Trigger, ExposureTime and both image calls throw.
    ''' </summary>
    Public Enum DeviceType
        DEVICE_USER_DSHOW
        DEVICE_USER_USB2
        DEVICE_BOARD_FHC3303
        DEVICE_BOARD_FHC3307
        DEVICE_BOARD_FHC3308
        DEVICE_BOARD_FHC3309
        DEVICE_BOARD_FHC3312
        DEVICE_BOARD_FHC3313
    End Enum

    Public Class [Function]

        ''' <summary>
        ''' Opens the device that the .ini's [Video] section names (DeviceType, Width, Height, Trigger,
        ''' ExposureTime, Source); Nothing when the file can't be read or names no device.
        ''' </summary>
        Public Shared Function CreateInstance(ByVal iniPath As String) As CFviVideo
            Dim settings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim section As String = ""
            Try
                For Each line As String In IO.File.ReadAllLines(iniPath)
                    line = line.Trim()
                    If line.StartsWith("[") Then
                        section = line.Trim("["c, "]"c)
                    ElseIf section.Equals("Video", StringComparison.OrdinalIgnoreCase) AndAlso line.Contains("=") Then
                        Dim pair As String() = line.Split({"="c}, 2)
                        settings(pair(0).Trim()) = pair(1).Trim()
                    End If
                Next
            Catch ex As Exception
                Return Nothing
            End Try

            Dim text As Func(Of String, String) = Function(key) If(settings.ContainsKey(key), settings(key), "")
            Dim type As DeviceType
            If Not [Enum].TryParse(text("DeviceType"), type) OrElse Not [Enum].IsDefined(GetType(DeviceType), type) Then
                Return Nothing
            End If

            Dim video As CFviVideo
            Select Case type
                Case DeviceType.DEVICE_BOARD_FHC3312 : video = New CFviVideoFHC3312
                Case DeviceType.DEVICE_BOARD_FHC3313 : video = New CFviVideoFHC3313
                Case Else : video = New CFviVideo
            End Select
            video.Open(type, CInt(Val(text("Width"))), CInt(Val(text("Height"))), CUInt(Val(text("Trigger"))), CUInt(Val(text("ExposureTime"))),
                       IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetFullPath(iniPath)), text("Source")))
            Return video
        End Function

    End Class

    Public Class CFviVideo

        Private m_width, m_height As Integer
        Private m_trigger, m_exposure As UInt32
        Private m_source As String
        Private m_closed As Boolean

        Public ReadOnly Property DeviceType As DeviceType

        Friend Sub New()
        End Sub

        Friend Sub Open(ByVal type As DeviceType, ByVal width As Integer, ByVal height As Integer,
                        ByVal trigger As UInt32, ByVal exposure As UInt32, ByVal source As String)
            _DeviceType = type
            m_width = width
            m_height = height
            m_trigger = trigger
            m_exposure = exposure
            m_source = source
        End Sub

        Public Property Trigger As UInt32
            Get
                CheckOpen("Trigger")
                Return m_trigger
            End Get
            Set(ByVal value As UInt32)
                CheckOpen("Trigger")
                m_trigger = value
            End Set
        End Property

        Public Property ExposureTime As UInt32
            Get
                CheckOpen("ExposureTime")
                Return m_exposure
            End Get
            Set(ByVal value As UInt32)
                CheckOpen("ExposureTime")
                m_exposure = value
            End Set
        End Property

        ''' <summary>
        ''' Allocates the image at the capture size.
        ''' </summary>
        Public Sub ChangeImageSize(ByVal image As CFviImage)
            CheckOpen("ChangeImageSize")
            image.Allocate(m_width, m_height)
        End Sub

        ''' <summary>
        ''' One frame: the Source picture in grey, at the capture size from its top left corner.
        ''' </summary>
        Public Sub GrabImageSync(ByVal image As CFviImage)
            CheckOpen("GrabImageSync")
            Dim seen As New CFviImage
            FVIL.File.Function.LoadImageFile(m_source, seen, PixelMode.PixelMono8)
            image.Allocate(m_width, m_height)
            For y As Integer = 0 To System.Math.Min(m_height, seen.VertSize) - 1
                For x As Integer = 0 To System.Math.Min(m_width, seen.HorzSize) - 1
                    image.Pixel(x, y) = seen.Pixel(x, y)
                Next
            Next
        End Sub

        Public Sub Close()
            m_closed = True
        End Sub

        Private Sub CheckOpen(ByVal name As String)
            If m_closed Then
                Throw New CFviException(ErrorCode.INVALID_OBJECT, "FVIL.Video.CFviVideo." & name)
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Continuous grab into a ring memory that MemoryLock binds to an image.
    ''' </summary>
    Public Class CFviContinuousGrab

        Private ReadOnly m_video As CFviVideo
        Private m_image As CFviImage

        Friend Sub New(ByVal video As CFviVideo)
            m_video = video
        End Sub

        Public Sub MemoryLock(ByVal image As CFviImage)
            m_image = image
        End Sub

        Public Sub GrabSync(ByVal count As Integer)
            If m_image Is Nothing Then
                Throw New CFviException(ErrorCode.INVALID_OBJECT, "FVIL.Video.CFviContinuousGrab.GrabSync")
            End If
            For i As Integer = 1 To count
                m_video.GrabImageSync(m_image)
            Next
        End Sub

    End Class

    Public Class CFviContinuousGrabFHC3312
        Inherits CFviContinuousGrab

        Friend Sub New(ByVal video As CFviVideo)
            MyBase.New(video)
        End Sub

    End Class

    Public Class CFviContinuousGrabFHC3313
        Inherits CFviContinuousGrab

        Friend Sub New(ByVal video As CFviVideo)
            MyBase.New(video)
        End Sub

    End Class

    Public Class CFviVideoFHC3312
        Inherits CFviVideo

        Public ReadOnly Property ContinuousGrab As CFviContinuousGrabFHC3312

        Friend Sub New()
            _ContinuousGrab = New CFviContinuousGrabFHC3312(Me)
        End Sub

    End Class

    Public Class CFviVideoFHC3313
        Inherits CFviVideo

        Public ReadOnly Property ContinuousGrab As CFviContinuousGrabFHC3313

        Friend Sub New()
            _ContinuousGrab = New CFviContinuousGrabFHC3313(Me)
        End Sub

    End Class

End Namespace
