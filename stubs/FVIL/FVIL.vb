' Stand-in for the vision library (namespace FVIL), written from LineEdge's calls: set-up, licence,
' timer, exception, the shared enums and the base of the designer's property bags.
Namespace FVIL

    Public Class _SetUp

        Public Shared Sub InitVisionLibrary()
        End Sub

        ''' <summary>
        ''' Whether the library's licence is present. The stand-in has none: always False.
        ''' </summary>
        Public Shared Function CheckLicense() As Boolean
            Return False
        End Function

    End Class

    Public Class CFviTimeCounter

        Private m_watch As New Diagnostics.Stopwatch

        Public Sub Start()
            m_watch.Restart()
        End Sub

        ''' <summary>
        ''' Returns the milliseconds since Start.
        ''' </summary>
        Public Function [Stop]() As Double
            m_watch.Stop()
            Return m_watch.Elapsed.TotalMilliseconds
        End Function

    End Class

    Public Class CFviException
        Inherits Exception

        Public ReadOnly Property ErrorCode As ErrorCode
        Public ReadOnly Property [Function] As String

        Public Sub New(ByVal code As ErrorCode, ByVal functionName As String)
            MyBase.New(String.Format("{0}: {1}", functionName, code))
            ErrorCode = code
            [Function] = functionName
        End Sub

    End Class

    Public Enum ErrorCode
        SUCCESS = 0
        INVALID_PARAMETER
        INVALID_OBJECT
        FILE_IO_ERROR
        UNSUPPORTED_IMAGE
        WRONG_FORMAT_ALLOCATION
    End Enum

    Public Enum AllocateOption
        None = 0
    End Enum

    Public Enum ChannelID
        R_INDEX = 0
    End Enum

    Public Enum PixelMode
        PixelMono8 = 0
    End Enum

    ''' <summary>
    ''' The members that the designer sets on every library object.
    ''' </summary>
    Public Class CFviObject
        Public Property AllocateOption As AllocateOption
        Public Property DenyDisposeBody As Boolean
        Public Property ErrorCode As ErrorCode
    End Class

End Namespace
