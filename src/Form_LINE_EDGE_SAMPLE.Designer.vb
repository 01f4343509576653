<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_LINE_EDGE_SAMPLE
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CFviDisplay1 As FVIL.GDI.CFviDisplay = New FVIL.GDI.CFviDisplay
        Dim CFviGdiBrush1 As FVIL.GDI.CFviGdiBrush = New FVIL.GDI.CFviGdiBrush
        Dim CFviDrawAscope1 As FVIL.GDI.CFviDrawAscope = New FVIL.GDI.CFviDrawAscope
        Dim CFviDrawGrid1 As FVIL.GDI.CFviDrawGrid = New FVIL.GDI.CFviDrawGrid
        Dim CFviDrawPatternModify1 As FVIL.GDI.CFviDrawPatternModify = New FVIL.GDI.CFviDrawPatternModify
        Dim CFviDrawPatternRegist1 As FVIL.GDI.CFviDrawPatternRegist = New FVIL.GDI.CFviDrawPatternRegist
        Dim CFviGdiPoint1 As FVIL.GDI.CFviGdiPoint = New FVIL.GDI.CFviGdiPoint
        Dim CFviGdiBrush2 As FVIL.GDI.CFviGdiBrush = New FVIL.GDI.CFviGdiBrush
        Dim CFviGdiPen1 As FVIL.GDI.CFviGdiPen = New FVIL.GDI.CFviGdiPen
        Dim CFviGdiRectangle1 As FVIL.GDI.CFviGdiRectangle = New FVIL.GDI.CFviGdiRectangle
        Dim CFviGdiBrush3 As FVIL.GDI.CFviGdiBrush = New FVIL.GDI.CFviGdiBrush
        Dim CFviGdiPen2 As FVIL.GDI.CFviGdiPen = New FVIL.GDI.CFviGdiPen
        Dim CFviDrawProcarea1 As FVIL.GDI.CFviDrawProcarea = New FVIL.GDI.CFviDrawProcarea
        Me.CFviImageView1 = New FVIL.Forms.CFviImageView
        Me.TextBoxTime = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonGrabOne = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ButtonMinus = New System.Windows.Forms.Button
        Me.ButtonPlus = New System.Windows.Forms.Button
        Me.ButtonFit = New System.Windows.Forms.Button
        Me.ButtonMag1 = New System.Windows.Forms.Button
        Me.CheckBoxAscope = New System.Windows.Forms.CheckBox
        Me.ButtonSaveImage = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.groupBox2 = New System.Windows.Forms.GroupBox
        Me.groupBox4 = New System.Windows.Forms.GroupBox
        Me.NumericUpDownPlusLen = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownMinusLen = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownPlusFoot = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownMinusFoot = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.NumericUpDownStep = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownAround = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownLineWidth = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownThreshold = New System.Windows.Forms.NumericUpDown
        Me.label8 = New System.Windows.Forms.Label
        Me.label7 = New System.Windows.Forms.Label
        Me.label6 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.NumericUpDownExposure = New System.Windows.Forms.NumericUpDown
        Me.ComboBoxTrigger = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ButtonDetection = New System.Windows.Forms.Button
        Me.ButtonLoadImageFile = New System.Windows.Forms.Button
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.ListViewResult = New System.Windows.Forms.ListView
        Me.ColumnHeaderNo = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderX = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderY = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderStrength = New System.Windows.Forms.ColumnHeader
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox3.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        Me.groupBox4.SuspendLayout()
        CType(Me.NumericUpDownPlusLen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMinusLen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownPlusFoot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMinusFoot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownAround, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownLineWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDownExposure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CFviImageView1
        '
        Me.CFviImageView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        CFviDisplay1.AllocateOption = CType(0, FVIL.AllocateOption)
        CFviDisplay1.BackBufferMode = FVIL.GDI.BackBufferMode.BackBufferNone
        CFviDisplay1.BackBufferSize = New System.Drawing.Size(0, 0)
        CFviGdiBrush1.AllocateOption = CType(0, FVIL.AllocateOption)
        CFviGdiBrush1.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CFviGdiBrush1.DenyDisposeBody = True
        CFviGdiBrush1.ErrorCode = CType(0, FVIL.ErrorCode)
        CFviGdiBrush1.Hatch = FVIL.GDI.HatchStyle.HatchBDiagonal
        CFviGdiBrush1.Style = FVIL.GDI.BrushStyle.Solid
        CFviDisplay1.Background = CFviGdiBrush1
        CFviDisplay1.BkColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CFviDisplay1.BkMode = FVIL.GDI.BkMode.BkModeNone
        CFviDisplay1.DenyDisposeBody = False
        CFviDisplay1.DisplayChannel = FVIL.ChannelID.R_INDEX
        CFviDisplay1.DisplayRect = New System.Drawing.Rectangle(0, 0, 649, 465)
        CFviDisplay1.ErrorCode = CType(0, FVIL.ErrorCode)
        CFviDisplay1.EssentialMaskColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        CFviDisplay1.EssentialMaskEnable = False
        CFviDisplay1.HalftoneMode = False
        CFviDisplay1.ImageSize = New System.Drawing.Size(640, 480)
        CFviDisplay1.Magnification = 1
        CFviDisplay1.MaskAlpha = CType(127, Byte)
        CFviDisplay1.MaskColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CFviDisplay1.MaskEnable = False
        CFviDrawAscope1.Active = False
        CFviDrawAscope1.AllocateOption = CType(0, FVIL.AllocateOption)
        CFviDrawAscope1.DenyDisposeBody = False
        CFviDrawAscope1.Enable = False
        CFviDrawAscope1.ErrorCode = CType(0, FVIL.ErrorCode)
        CFviDrawAscope1.Scaling = False
        CFviDrawAscope1.ScalingMode = CType(1, FVIL.GDI.ScalingMode)
        CFviDisplay1.OverlayAscope = CFviDrawAscope1
        CFviDrawGrid1.Active = False
        CFviDrawGrid1.AllocateOption = CType(0, FVIL.AllocateOption)
        CFviDrawGrid1.DenyDisposeBody = False
        CFviDrawGrid1.Enable = False
        CFviDrawGrid1.ErrorCode = CType(0, FVIL.ErrorCode)
        CFviDrawGrid1.Scaling = False
        CFviDrawGrid1.ScalingMode = FVIL.GDI.ScalingMode.DisplayOnly
        CFviDisplay1.OverlayGrid = CFviDrawGrid1
        CFviDrawPatternModify1.Active = False
        CFviDrawPatternModify1.AllocateOption = CType(0, FVIL.AllocateOption)
        CFviDrawPatternModify1.ColorEssential = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        CFviDrawPatternModify1.ColorMask = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CFviDrawPatternModify1.DenyDisposeBody = False
        CFviDrawPatternModify1.Enable = False
        CFviDrawPatternModify1.ErrorCode = CType(0, FVIL.ErrorCode)
        CFviDrawPatternModify1.MaskBit = FVIL.Data.Pattern.MaskBit.bit1
        CFviDrawPatternModify1.MaskCursorMode = FVIL.GDI.MaskCursorMode.DrawMask
        CFviDrawPatternModify1.MaskCursorSize = New System.Drawing.Size(1, 1)
        CFviDrawPatternModify1.Scaling = True
        CFviDrawPatternModify1.ScalingMode = FVIL.GDI.ScalingMode.DisplayOnly
        CFviDisplay1.OverlayPatternModify = CFviDrawPatternModify1
        CFviDrawPatternRegist1.Active = False
        CFviDrawPatternRegist1.AllocateOption = CType(0, FVIL.AllocateOption)
        CFviGdiPoint1.AllocateOption = CType(0, FVIL.AllocateOption)
        CFviGdiPoint1.BkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CFviGdiPoint1.BkMode = FVIL.GDI.BkMode.BkModeTransparent
        CFviGdiBrush2.AllocateOption = CType(0, FVIL.AllocateOption)
        CFviGdiBrush2.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CFviGdiBrush2.DenyDisposeBody = True
        CFviGdiBrush2.ErrorCode = CType(0, FVIL.ErrorCode)
        CFviGdiBrush2.Hatch = FVIL.GDI.HatchStyle.HatchBDiagonal
        CFviGdiBrush2.Style = FVIL.GDI.BrushStyle.Solid
        CFviGdiPoint1.Brush = CFviGdiBrush2
        CFviGdiPoint1.DenyDisposeBody = False
        CFviGdiPoint1.Enable = True
        CFviGdiPoint1.ErrorCode = CType(0, FVIL.ErrorCode)
        CFviGdiPen1.AllocateOption = CType(0, FVIL.AllocateOption)
        CFviGdiPen1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CFviGdiPen1.DenyDisposeBody = True
        CFviGdiPen1.ErrorCode = CType(0, FVIL.ErrorCode)
        CFviGdiPen1.Style = FVIL.GDI.PenStyle.Solid
        CFviGdiPen1.Width = CType(1, UInt32)
        CFviGdiPoint1.Pen = CFviGdiPen1
        CFviGdiPoint1.Select = False
        CFviGdiPoint1.Size = New System.Drawing.Size(10, 10)
        CFviGdiPoint1.Style = FVIL.GDI.FigureStyle.figureCross
        CFviGdiPoint1.X = 10
        CFviGdiPoint1.Y = 10
        CFviDrawPatternRegist1.CenterMark = CFviGdiPoint1
        CFviDrawPatternRegist1.DenyDisposeBody = False
        CFviDrawPatternRegist1.Enable = False
        CFviDrawPatternRegist1.ErrorCode = CType(0, FVIL.ErrorCode)
        CFviGdiRectangle1.AllocateOption = CType(0, FVIL.AllocateOption)
        CFviGdiRectangle1.BkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CFviGdiRectangle1.BkMode = FVIL.GDI.BkMode.BkModeTransparent
        CFviGdiRectangle1.Bottom = 100
        CFviGdiBrush3.AllocateOption = CType(0, FVIL.AllocateOption)
        CFviGdiBrush3.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        CFviGdiBrush3.DenyDisposeBody = True
        CFviGdiBrush3.ErrorCode = CType(0, FVIL.ErrorCode)
        CFviGdiBrush3.Hatch = FVIL.GDI.HatchStyle.HatchBDiagonal
        CFviGdiBrush3.Style = FVIL.GDI.BrushStyle.Solid
        CFviGdiRectangle1.Brush = CFviGdiBrush3
        CFviGdiRectangle1.DenyDisposeBody = False
        CFviGdiRectangle1.Enable = True
        CFviGdiRectangle1.ErrorCode = CType(0, FVIL.ErrorCode)
        CFviGdiRectangle1.FillAlpha = CType(63, Byte)
        CFviGdiRectangle1.FillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        CFviGdiRectangle1.FillEnable = True
        CFviGdiRectangle1.Left = 10
        CFviGdiPen2.AllocateOption = CType(0, FVIL.AllocateOption)
        CFviGdiPen2.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        CFviGdiPen2.DenyDisposeBody = True
        CFviGdiPen2.ErrorCode = CType(0, FVIL.ErrorCode)
        CFviGdiPen2.Style = FVIL.GDI.PenStyle.Solid
        CFviGdiPen2.Width = CType(1, UInt32)
        CFviGdiRectangle1.Pen = CFviGdiPen2
        CFviGdiRectangle1.Right = 100
        CFviGdiRectangle1.RoundSize = New System.Drawing.Size(0, 0)
        CFviGdiRectangle1.Select = False
        CFviGdiRectangle1.Top = 10
        CFviDrawPatternRegist1.RegistRect = CFviGdiRectangle1
        CFviDrawPatternRegist1.Scaling = True
        CFviDrawPatternRegist1.ScalingMode = CType(1, FVIL.GDI.ScalingMode)
        CFviDisplay1.OverlayPatternRegist = CFviDrawPatternRegist1
        CFviDrawProcarea1.Active = False
        CFviDrawProcarea1.AllocateOption = CType(0, FVIL.AllocateOption)
        CFviDrawProcarea1.DenyDisposeBody = False
        CFviDrawProcarea1.Enable = False
        CFviDrawProcarea1.ErrorCode = CType(0, FVIL.ErrorCode)
        CFviDrawProcarea1.Scaling = False
        CFviDrawProcarea1.ScalingMode = FVIL.GDI.ScalingMode.DisplayOnly
        CFviDisplay1.OverlayProcarea = CFviDrawProcarea1
        CFviDisplay1.PixelMode = CType(0, FVIL.PixelMode)
        Me.CFviImageView1.Display = CFviDisplay1
        Me.CFviImageView1.EnableMouseGrip = False
        Me.CFviImageView1.EnableScrollBar = True
        Me.CFviImageView1.FocusMode = FVIL.Forms.FocusMode.NEAREST_CENTER
        Me.CFviImageView1.Image = Nothing
        Me.CFviImageView1.Location = New System.Drawing.Point(3, 5)
        Me.CFviImageView1.Name = "CFviImageView1"
        Me.CFviImageView1.Size = New System.Drawing.Size(649, 465)
        Me.CFviImageView1.TabIndex = 0
        '
        'TextBoxTime
        '
        Me.TextBoxTime.Location = New System.Drawing.Point(12, 18)
        Me.TextBoxTime.Name = "TextBoxTime"
        Me.TextBoxTime.ReadOnly = True
        Me.TextBoxTime.Size = New System.Drawing.Size(65, 19)
        Me.TextBoxTime.TabIndex = 8
        Me.TextBoxTime.TabStop = False
        Me.TextBoxTime.Text = "0"
        Me.TextBoxTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(77, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 12)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "ms"
        '
        'ButtonGrabOne
        '
        Me.ButtonGrabOne.Location = New System.Drawing.Point(103, 12)
        Me.ButtonGrabOne.Name = "ButtonGrabOne"
        Me.ButtonGrabOne.Size = New System.Drawing.Size(85, 31)
        Me.ButtonGrabOne.TabIndex = 0
        Me.ButtonGrabOne.Text = "Grab One"
        Me.ButtonGrabOne.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ButtonMinus)
        Me.GroupBox3.Controls.Add(Me.ButtonPlus)
        Me.GroupBox3.Controls.Add(Me.ButtonFit)
        Me.GroupBox3.Controls.Add(Me.ButtonMag1)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 501)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(256, 71)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Display Size"
        '
        'ButtonMinus
        '
        Me.ButtonMinus.Location = New System.Drawing.Point(195, 25)
        Me.ButtonMinus.Name = "ButtonMinus"
        Me.ButtonMinus.Size = New System.Drawing.Size(47, 31)
        Me.ButtonMinus.TabIndex = 3
        Me.ButtonMinus.Text = "－"
        Me.ButtonMinus.UseVisualStyleBackColor = True
        '
        'ButtonPlus
        '
        Me.ButtonPlus.Location = New System.Drawing.Point(136, 25)
        Me.ButtonPlus.Name = "ButtonPlus"
        Me.ButtonPlus.Size = New System.Drawing.Size(47, 31)
        Me.ButtonPlus.TabIndex = 2
        Me.ButtonPlus.Text = "＋"
        Me.ButtonPlus.UseVisualStyleBackColor = True
        '
        'ButtonFit
        '
        Me.ButtonFit.Location = New System.Drawing.Point(77, 25)
        Me.ButtonFit.Name = "ButtonFit"
        Me.ButtonFit.Size = New System.Drawing.Size(47, 31)
        Me.ButtonFit.TabIndex = 1
        Me.ButtonFit.Text = "Fit"
        Me.ButtonFit.UseVisualStyleBackColor = True
        '
        'ButtonMag1
        '
        Me.ButtonMag1.Location = New System.Drawing.Point(18, 25)
        Me.ButtonMag1.Name = "ButtonMag1"
        Me.ButtonMag1.Size = New System.Drawing.Size(47, 31)
        Me.ButtonMag1.TabIndex = 0
        Me.ButtonMag1.Text = "x１"
        Me.ButtonMag1.UseVisualStyleBackColor = True
        '
        'CheckBoxAscope
        '
        Me.CheckBoxAscope.AutoSize = True
        Me.CheckBoxAscope.Location = New System.Drawing.Point(27, 464)
        Me.CheckBoxAscope.Name = "CheckBoxAscope"
        Me.CheckBoxAscope.Size = New System.Drawing.Size(62, 16)
        Me.CheckBoxAscope.TabIndex = 7
        Me.CheckBoxAscope.Text = "Ascope"
        Me.CheckBoxAscope.UseVisualStyleBackColor = True
        '
        'ButtonSaveImage
        '
        Me.ButtonSaveImage.Location = New System.Drawing.Point(153, 592)
        Me.ButtonSaveImage.Name = "ButtonSaveImage"
        Me.ButtonSaveImage.Size = New System.Drawing.Size(100, 33)
        Me.ButtonSaveImage.TabIndex = 6
        Me.ButtonSaveImage.Text = "Save Image"
        Me.ButtonSaveImage.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.groupBox2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonDetection)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonLoadImageFile)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonSaveImage)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBoxTime)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBoxAscope)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonGrabOne)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(944, 647)
        Me.SplitContainer1.SplitterDistance = 285
        Me.SplitContainer1.TabIndex = 11
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.groupBox4)
        Me.groupBox2.Controls.Add(Me.NumericUpDownStep)
        Me.groupBox2.Controls.Add(Me.NumericUpDownAround)
        Me.groupBox2.Controls.Add(Me.NumericUpDownLineWidth)
        Me.groupBox2.Controls.Add(Me.NumericUpDownThreshold)
        Me.groupBox2.Controls.Add(Me.label8)
        Me.groupBox2.Controls.Add(Me.label7)
        Me.groupBox2.Controls.Add(Me.label6)
        Me.groupBox2.Controls.Add(Me.Label12)
        Me.groupBox2.Location = New System.Drawing.Point(12, 162)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(256, 285)
        Me.groupBox2.TabIndex = 35
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Parameter"
        '
        'groupBox4
        '
        Me.groupBox4.Controls.Add(Me.NumericUpDownPlusLen)
        Me.groupBox4.Controls.Add(Me.NumericUpDownMinusLen)
        Me.groupBox4.Controls.Add(Me.NumericUpDownPlusFoot)
        Me.groupBox4.Controls.Add(Me.NumericUpDownMinusFoot)
        Me.groupBox4.Controls.Add(Me.Label2)
        Me.groupBox4.Controls.Add(Me.label3)
        Me.groupBox4.Controls.Add(Me.Label4)
        Me.groupBox4.Controls.Add(Me.Label5)
        Me.groupBox4.Location = New System.Drawing.Point(15, 78)
        Me.groupBox4.Name = "groupBox4"
        Me.groupBox4.Size = New System.Drawing.Size(229, 127)
        Me.groupBox4.TabIndex = 9
        Me.groupBox4.TabStop = False
        Me.groupBox4.Text = "微分フィルタパラメータ"
        '
        'NumericUpDownPlusLen
        '
        Me.NumericUpDownPlusLen.Location = New System.Drawing.Point(106, 97)
        Me.NumericUpDownPlusLen.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.NumericUpDownPlusLen.Name = "NumericUpDownPlusLen"
        Me.NumericUpDownPlusLen.Size = New System.Drawing.Size(114, 19)
        Me.NumericUpDownPlusLen.TabIndex = 13
        Me.NumericUpDownPlusLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NumericUpDownMinusLen
        '
        Me.NumericUpDownMinusLen.Location = New System.Drawing.Point(106, 72)
        Me.NumericUpDownMinusLen.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.NumericUpDownMinusLen.Name = "NumericUpDownMinusLen"
        Me.NumericUpDownMinusLen.Size = New System.Drawing.Size(114, 19)
        Me.NumericUpDownMinusLen.TabIndex = 12
        Me.NumericUpDownMinusLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NumericUpDownPlusFoot
        '
        Me.NumericUpDownPlusFoot.Location = New System.Drawing.Point(106, 47)
        Me.NumericUpDownPlusFoot.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.NumericUpDownPlusFoot.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownPlusFoot.Name = "NumericUpDownPlusFoot"
        Me.NumericUpDownPlusFoot.Size = New System.Drawing.Size(114, 19)
        Me.NumericUpDownPlusFoot.TabIndex = 11
        Me.NumericUpDownPlusFoot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownPlusFoot.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDownMinusFoot
        '
        Me.NumericUpDownMinusFoot.Location = New System.Drawing.Point(106, 22)
        Me.NumericUpDownMinusFoot.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.NumericUpDownMinusFoot.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownMinusFoot.Name = "NumericUpDownMinusFoot"
        Me.NumericUpDownMinusFoot.Size = New System.Drawing.Size(114, 19)
        Me.NumericUpDownMinusFoot.TabIndex = 10
        Me.NumericUpDownMinusFoot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownMinusFoot.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 99)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "plus_len："
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(17, 74)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(60, 12)
        Me.label3.TabIndex = 2
        Me.label3.Text = "minus_len："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "plus_foot："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "minus_foot："
        '
        'NumericUpDownStep
        '
        Me.NumericUpDownStep.Location = New System.Drawing.Point(121, 249)
        Me.NumericUpDownStep.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.NumericUpDownStep.Name = "NumericUpDownStep"
        Me.NumericUpDownStep.Size = New System.Drawing.Size(120, 19)
        Me.NumericUpDownStep.TabIndex = 7
        Me.NumericUpDownStep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NumericUpDownAround
        '
        Me.NumericUpDownAround.Location = New System.Drawing.Point(121, 218)
        Me.NumericUpDownAround.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.NumericUpDownAround.Name = "NumericUpDownAround"
        Me.NumericUpDownAround.Size = New System.Drawing.Size(120, 19)
        Me.NumericUpDownAround.TabIndex = 6
        Me.NumericUpDownAround.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownAround.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'NumericUpDownLineWidth
        '
        Me.NumericUpDownLineWidth.Location = New System.Drawing.Point(121, 53)
        Me.NumericUpDownLineWidth.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.NumericUpDownLineWidth.Name = "NumericUpDownLineWidth"
        Me.NumericUpDownLineWidth.Size = New System.Drawing.Size(120, 19)
        Me.NumericUpDownLineWidth.TabIndex = 5
        Me.NumericUpDownLineWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NumericUpDownThreshold
        '
        Me.NumericUpDownThreshold.Location = New System.Drawing.Point(121, 22)
        Me.NumericUpDownThreshold.Name = "NumericUpDownThreshold"
        Me.NumericUpDownThreshold.Size = New System.Drawing.Size(120, 19)
        Me.NumericUpDownThreshold.TabIndex = 4
        Me.NumericUpDownThreshold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownThreshold.Value = New Decimal(New Integer() {75, 0, 0, 0})
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Location = New System.Drawing.Point(13, 251)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(85, 12)
        Me.label8.TabIndex = 3
        Me.label8.Text = "エッジ取得間隔："
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(13, 220)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(105, 12)
        Me.label7.TabIndex = 2
        Me.label7.Text = "周辺情報の片幅数："
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(13, 55)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(73, 12)
        Me.label6.TabIndex = 1
        Me.label6.Text = "検出ライン幅："
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(85, 12)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "エッジ検出閾値："
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.NumericUpDownExposure)
        Me.GroupBox1.Controls.Add(Me.ComboBoxTrigger)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 96)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Board"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(32, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 12)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Trigger Mode："
        '
        'NumericUpDownExposure
        '
        Me.NumericUpDownExposure.Location = New System.Drawing.Point(121, 48)
        Me.NumericUpDownExposure.Maximum = New Decimal(New Integer() {3276750, 0, 0, 0})
        Me.NumericUpDownExposure.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownExposure.Name = "NumericUpDownExposure"
        Me.NumericUpDownExposure.Size = New System.Drawing.Size(120, 19)
        Me.NumericUpDownExposure.TabIndex = 2
        Me.NumericUpDownExposure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownExposure.ThousandsSeparator = True
        Me.NumericUpDownExposure.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'ComboBoxTrigger
        '
        Me.ComboBoxTrigger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTrigger.FormattingEnabled = True
        Me.ComboBoxTrigger.Location = New System.Drawing.Point(121, 22)
        Me.ComboBoxTrigger.Name = "ComboBoxTrigger"
        Me.ComboBoxTrigger.Size = New System.Drawing.Size(120, 20)
        Me.ComboBoxTrigger.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(19, 51)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 12)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Video Exposure："
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(224, 70)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(23, 12)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "μs"
        '
        'ButtonDetection
        '
        Me.ButtonDetection.Location = New System.Drawing.Point(30, 593)
        Me.ButtonDetection.Name = "ButtonDetection"
        Me.ButtonDetection.Size = New System.Drawing.Size(100, 31)
        Me.ButtonDetection.TabIndex = 28
        Me.ButtonDetection.Text = "エッジ検出実行"
        Me.ButtonDetection.UseVisualStyleBackColor = True
        '
        'ButtonLoadImageFile
        '
        Me.ButtonLoadImageFile.Location = New System.Drawing.Point(194, 12)
        Me.ButtonLoadImageFile.Name = "ButtonLoadImageFile"
        Me.ButtonLoadImageFile.Size = New System.Drawing.Size(85, 31)
        Me.ButtonLoadImageFile.TabIndex = 10
        Me.ButtonLoadImageFile.Text = "LoadFile"
        Me.ButtonLoadImageFile.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.CFviImageView1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.ListViewResult)
        Me.SplitContainer2.Size = New System.Drawing.Size(655, 647)
        Me.SplitContainer2.SplitterDistance = 473
        Me.SplitContainer2.TabIndex = 1
        '
        'ListViewResult
        '
        Me.ListViewResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewResult.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderNo, Me.ColumnHeaderX, Me.ColumnHeaderY, Me.ColumnHeaderStrength})
        Me.ListViewResult.FullRowSelect = True
        Me.ListViewResult.GridLines = True
        Me.ListViewResult.HoverSelection = True
        Me.ListViewResult.Location = New System.Drawing.Point(3, 3)
        Me.ListViewResult.Name = "ListViewResult"
        Me.ListViewResult.Size = New System.Drawing.Size(649, 164)
        Me.ListViewResult.TabIndex = 0
        Me.ListViewResult.UseCompatibleStateImageBehavior = False
        Me.ListViewResult.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderNo
        '
        Me.ColumnHeaderNo.Text = "No"
        '
        'ColumnHeaderX
        '
        Me.ColumnHeaderX.Text = "X"
        Me.ColumnHeaderX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeaderX.Width = 80
        '
        'ColumnHeaderY
        '
        Me.ColumnHeaderY.Text = "Y"
        Me.ColumnHeaderY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeaderY.Width = 80
        '
        'ColumnHeaderStrength
        '
        Me.ColumnHeaderStrength.Text = "Strength"
        Me.ColumnHeaderStrength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeaderStrength.Width = 80
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Form_LINE_EDGE_SAMPLE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(944, 647)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "Form_LINE_EDGE_SAMPLE"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Line Edge Sample"
        Me.GroupBox3.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox2.PerformLayout()
        Me.groupBox4.ResumeLayout(False)
        Me.groupBox4.PerformLayout()
        CType(Me.NumericUpDownPlusLen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMinusLen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownPlusFoot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMinusFoot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownAround, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownLineWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDownExposure, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CFviImageView1 As FVIL.Forms.CFviImageView
    Friend WithEvents TextBoxTime As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonGrabOne As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonMinus As System.Windows.Forms.Button
    Friend WithEvents ButtonPlus As System.Windows.Forms.Button
    Friend WithEvents ButtonFit As System.Windows.Forms.Button
    Friend WithEvents ButtonMag1 As System.Windows.Forms.Button
    Friend WithEvents CheckBoxAscope As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonSaveImage As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownExposure As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxTrigger As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonLoadImageFile As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private WithEvents ButtonDetection As System.Windows.Forms.Button
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ListViewResult As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderNo As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderX As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderY As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As GroupBox
    Private WithEvents groupBox2 As GroupBox
    Private WithEvents groupBox4 As GroupBox
    Private WithEvents NumericUpDownPlusLen As NumericUpDown
    Private WithEvents NumericUpDownMinusLen As NumericUpDown
    Private WithEvents NumericUpDownPlusFoot As NumericUpDown
    Private WithEvents NumericUpDownMinusFoot As NumericUpDown
    Private WithEvents Label2 As Label
    Private WithEvents label3 As Label
    Private WithEvents Label4 As Label
    Private WithEvents Label5 As Label
    Private WithEvents NumericUpDownStep As NumericUpDown
    Private WithEvents NumericUpDownAround As NumericUpDown
    Private WithEvents NumericUpDownLineWidth As NumericUpDown
    Private WithEvents NumericUpDownThreshold As NumericUpDown
    Private WithEvents label8 As Label
    Private WithEvents label7 As Label
    Private WithEvents label6 As Label
    Private WithEvents Label12 As Label
    Friend WithEvents ColumnHeaderStrength As System.Windows.Forms.ColumnHeader
End Class
