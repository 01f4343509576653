Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The main window opened behind the licence check (../shared/JOBS.md): its Load handler, then what
''' Shown runs after the licence (fnSetIniFile, the image binding, the overlays). Modal dialogs are
''' answered from a Windows Forms timer; message boxes are closed and their texts kept in Messages.
''' </summary>
Public Class MainWindow
    Inherits Dialogs

    Public Shared ReadOnly Stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs"))
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Public ReadOnly Form As Form_LINE_EDGE_SAMPLE

    ''' <summary>
    ''' Opens the window; the camera settings dialog is answered with ini (Nothing: Sample.ini) and
    ''' ファイル使用 as useFile, or by choose when given.
    ''' </summary>
    Public Sub New(Optional ByVal ini As String = Nothing, Optional ByVal useFile As Boolean = False,
                   Optional ByVal choose As Action(Of MainWindow, Form_BROWSEINI) = Nothing)
        ' A fresh start: the camera settings dialog's default instance is made anew.
        Dim forms As Object = GetType(Form_LINE_EDGE_SAMPLE).Assembly.GetType("LineEdge.My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        forms.GetType().GetProperty("Form_BROWSEINI", Flags).SetValue(forms, Nothing)

        Form = New Form_LINE_EDGE_SAMPLE
        Run("FormMainLoad", Nothing, EventArgs.Empty)
        Answer(Sub(dialog)
                   Dim browse As Form_BROWSEINI = CType(dialog, Form_BROWSEINI)
                   If choose IsNot Nothing Then
                       choose(Me, browse)
                       Return
                   End If
                   Member(Of CheckBox)(browse, "CheckBoxUseFile").Checked = useFile
                   Member(Of TextBox)(browse, "TextBoxPath").Text = If(ini, Path.Combine(Stubs, "Sample.ini"))
                   Member(Of Button)(browse, "ButtonOK").PerformClick()
               End Sub)
        Run("fnSetIniFile")
        If Form.IsDisposed Then Return
        View.Image = Member(Of FVIL.Data.CFviImage)("m_image")
        View.Display.Overlays.Add(Member(Of FVIL.GDI.CFviOverlay)("m_overlay"))
        View.Display.Overlays.Add(Member(Of FVIL.GDI.CFviOverlay)("m_FigureOverlay"))
    End Sub

    Public ReadOnly Property View As FVIL.Forms.CFviImageView
        Get
            Return Member(Of FVIL.Forms.CFviImageView)("CFviImageView1")
        End Get
    End Property

    Public ReadOnly Property Line As FVIL.GDI.CFviGdiLineSegment
        Get
            Return Member(Of FVIL.GDI.CFviGdiLineSegment)("m_line")
        End Get
    End Property

    ''' <summary>
    ''' Writes an .ini in a new temporary folder whose device sees stubs/Sample.png; device Nothing
    ''' leaves DeviceType out.
    ''' </summary>
    Public Shared Function Ini(ByVal device As String, Optional ByVal trigger As Integer = 0, Optional ByVal exposure As Integer = 1000) As String
        Dim file As String = Temp("camera.ini")
        IO.File.WriteAllLines(file, {"[Video]", If(device Is Nothing, "", "DeviceType=" & device), "Width=640", "Height=480",
                                     "Trigger=" & trigger, "ExposureTime=" & exposure, "Source=" & Path.Combine(Stubs, "Sample.png")})
        Return file
    End Function

    ''' <summary>
    ''' Draws a picture file in a new temporary folder.
    ''' </summary>
    Public Shared Function Picture(ByVal name As String, ByVal width As Integer, ByVal height As Integer, ByVal draw As Action(Of Graphics)) As String
        Dim file As String = Temp(name)
        Using image As New Bitmap(width, height)
            Using g As Graphics = Graphics.FromImage(image)
                draw(g)
            End Using
            image.Save(file)
        End Using
        Return file
    End Function

    Public Shared Function Temp(ByVal name As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return Path.Combine(folder, name)
    End Function

    ''' <summary>
    ''' The grey value at (x, y) of a library image.
    ''' </summary>
    Public Shared Function Pixel(ByVal image As FVIL.Data.CFviImage, ByVal x As Integer, ByVal y As Integer) As Byte
        Return Member(Of Byte())(image, "Pixels")(y * image.HorzSize + x)
    End Function

    ''' <summary>
    ''' A left-button drag on the image view, in display pixels, that moves first to the midpoint and
    ''' then to the end, so that a move follows another as in a user's drag.
    ''' </summary>
    Public Sub Drag(ByVal fromX As Integer, ByVal fromY As Integer, ByVal toX As Integer, ByVal toY As Integer)
        RunOn(View, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, fromX, fromY, 0))
        RunOn(View, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, (fromX + toX) \ 2, (fromY + toY) \ 2, 0))
        RunOn(View, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, toX, toY, 0))
        RunOn(View, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, toX, toY, 0))
    End Sub

    ''' <summary>
    ''' Holds or releases Control in the keyboard state that Control.ModifierKeys reads (Mono's X11
    ''' keyboard), which a key press reaching any window of the program sets.
    ''' </summary>
    Public Shared Sub HoldControl(ByVal held As Boolean)
        Dim keyboard As Object = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", Flags).GetValue(Nothing)
        Member(Of Byte())(keyboard, "key_state_table")(Keys.ControlKey) = If(held, CByte(&H80), CByte(0))
    End Sub

    Public Function Member(Of T)(ByVal name As String) As T
        Return Member(Of T)(Form, name)
    End Function

    ''' <summary>
    ''' A field or property of any access, found on the object's type or its bases.
    ''' </summary>
    Public Shared Function Member(Of T)(ByVal target As Object, ByVal name As String) As T
        Dim type As Type = target.GetType()
        Do
            Dim field As FieldInfo = type.GetField(name, Flags Or BindingFlags.DeclaredOnly)
            If field IsNot Nothing Then Return CType(field.GetValue(target), T)
            Dim prop As PropertyInfo = type.GetProperty(name, Flags Or BindingFlags.DeclaredOnly)
            If prop IsNot Nothing Then Return CType(prop.GetValue(target), T)
            type = type.BaseType
        Loop
    End Function

    ''' <summary>
    ''' Calls a method of any access on the form, or on target when given.
    ''' </summary>
    Public Function Run(ByVal name As String, ParamArray args As Object()) As Object
        Return RunOn(Form, name, args)
    End Function

    Public Shared Function RunOn(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, Flags, Nothing, args.Select(Function(a) If(a Is Nothing, GetType(Object), a.GetType())).ToArray(), Nothing).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Presses a button of the window. PerformClick does nothing on a window that is not shown, so
    ''' its Click is raised as a press raises it.
    ''' </summary>
    Public Sub Click(ByVal button As String)
        RunOn(Member(Of Button)(button), "OnClick", EventArgs.Empty)
    End Sub

    Public Sub SetValue(ByVal control As String, ByVal value As Decimal)
        Member(Of NumericUpDown)(control).Value = value
    End Sub

    ''' <summary>
    ''' The rows of the result list: No, X, Y, Strength.
    ''' </summary>
    Public Function Rows() As String()()
        Return Member(Of ListView)("ListViewResult").Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()).ToArray()
    End Function

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        If Not Form.IsDisposed Then Form.Dispose()
    End Sub

End Class

''' <summary>
''' Answers modal dialogs from a Windows Forms timer, in the order given; message boxes are closed and
''' their texts kept in Messages.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly m_answers As New Queue(Of Action(Of Form))
    Private ReadOnly m_answered As New HashSet(Of Form)
    Private ReadOnly m_timer As New Timer With {.Interval = 20}
    Private m_waiting As Date = Date.MaxValue

    Public Sub New()
        AddHandler m_timer.Tick, AddressOf Tick
        m_timer.Start()
    End Sub

    ''' <summary>
    ''' Answers the next modal dialog that is not a message box.
    ''' </summary>
    Public Sub Answer(ByVal action As Action(Of Form))
        m_answers.Enqueue(action)
    End Sub

    ''' <summary>
    ''' Answers a file dialog with a path, as a user types it and presses its button.
    ''' </summary>
    Public Sub AnswerFile(ByVal file As String)
        Answer(Sub(dialog)
                   Dim owner As Object = MainWindow.Member(Of Object)(dialog, "owner")
                   MainWindow.Member(Of ComboBox)(owner, "fileNameComboBox").Text = file
                   MainWindow.Member(Of Button)(owner, "openSaveButton").PerformClick()
               End Sub)
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso Not m_answered.Contains(f))
        If dialog Is Nothing Then
            m_waiting = Date.MaxValue
        ElseIf dialog.GetType().Name = "MessageBoxForm" Then
            m_answered.Add(dialog)
            Messages.Add(MainWindow.Member(Of String)(dialog, "msgbox_text"))
            dialog.BeginInvoke(New Action(AddressOf dialog.Close))
        ElseIf m_answers.Count > 0 Then
            m_answered.Add(dialog)
            Dim action As Action(Of Form) = m_answers.Dequeue()
            dialog.BeginInvoke(New Action(Sub() action(dialog)))
        ElseIf m_waiting = Date.MaxValue Then
            m_waiting = Date.Now
        ElseIf Date.Now - m_waiting > TimeSpan.FromSeconds(5) Then
            ' No answer was given for it: closed so that the test fails instead of hanging.
            m_answered.Add(dialog)
            Messages.Add("unanswered " & dialog.GetType().Name)
            dialog.Close()
        End If
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        m_timer.Dispose()
    End Sub

End Class
