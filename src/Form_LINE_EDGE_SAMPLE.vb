' Runs line edge detection on a grayscale image, which comes either from a video device described
' by an ini file or from an image file, along a segment the user drags over the picture. Load sets
' up the library and the editable yellow segment, and Shown asks for the licence dialog and then
' opens the device through fnSetIniFile. A grab or a file load fills the shared m_image and makes
' it the detector's source. The detection button copies the numeric controls into m_lineedge, runs
' it, and adds a cross and a label to m_overlay for each edge, in pairs that
' ListViewResult_MouseUp indexes when hiding or showing them. m_flgVideoOpened guards every later
' use of m_video.
Imports FVIL.Data
Imports FVIL.Video
Imports FVIL.Edge
Imports FVIL.GDI

Public Class Form_LINE_EDGE_SAMPLE
    '　映像関連
    Private m_image As New CFviImage                    '取り込み画像
    ''' <summary>
    ''' Stays Nothing until FVIL.Video.Function.CreateInstance succeeds in fnSetIniFile; the grab,
    ''' trigger, exposure and closing code all reach the device through it.
    ''' </summary>
    Private m_video As CFviVideo = Nothing              '取り込みデバイスオブジェクト

    'ライン描画
    Private m_FigureOverlay As New WIL.GDI.FigureOverlay
    ''' <summary>
    ''' Holds only detection marks, always added as cross/label pairs, so figure 2i and 2i+1 belong
    ''' to result row i.
    ''' </summary>
    Private m_overlay As New CFviOverlay

    ''' <summary>
    ''' Its end points are converted into the detector's scan line each time detection runs, so the
    ''' edges found follow wherever the user last left it.
    ''' </summary>
    Private m_line As New CFviGdiLineSegment            'ユーザー指定線分図形

    'エッジ検出
    Private m_lineedge As New CFviLineEdge

    'タイマー
    Private m_timer As New FVIL.CFviTimeCounter
    ''' <summary>
    ''' In the shown code this instance is touched only by the grab handler; the ini dialog and the
    ''' file-load flag go through Form_BROWSEINI instead.
    ''' </summary>
    Public formBrowseIni As New Form_BROWSEINI
    Public m_strIniFilePath As String     'ini取得時のパス格納用

    ''' <summary>
    ''' Set True only after the device opens without an exception and reset when it is closed, so
    ''' handlers that fire before that, or after a failed open, leave m_video alone.
    ''' </summary>
    Private m_flgVideoOpened As Boolean         'ビデオが取り得できる状態か？

    '取り込み時間
    Dim msec As Double = 0.0

    ''' <summary>
    ''' フォームロード
    ''' すべての子コンポーネントを生成した後でコールされます
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub FormMainLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs once, before the form is shown and before any grab, file load or detection uses the
        ' library.
        FVIL._SetUp.InitVisionLibrary()

        m_flgVideoOpened = False                            'ビデオを取り込める状態ではない
        TextBoxTime.Text = "0"                              '取り込み時間初期化

        'ビデオ画像取込モードを生成
        ComboBoxTrigger.Items.Clear()
        ' The item indexes are written straight into m_video.Trigger by the selection handler, so
        ' the order normal, internal, external must stay as it is.
        ComboBoxTrigger.Items.Add("ノーマル")
        ComboBoxTrigger.Items.Add("内部トリガ")
        ComboBoxTrigger.Items.Add("外部トリガ")
        ComboBoxTrigger.SelectedIndex = 0

        'ライン図形の初期化
        m_FigureOverlay.AddMouseEventHandler(Me.CFviImageView1)                             'マウスイベントにリスナー登録

        ' Setting the coordinates below while the figure is disabled keeps intermediate positions
        ' from being drawn.
        m_line.Enable = False                                                               'ライン描画による初期線分（画面の対角線）が表示されるのを抑制
        m_line.Pen.Color = Color.Yellow
        m_FigureOverlay.Figures.Add(m_line)                                                 'オーバーレイに図形（線分）を追加
        m_FigureOverlay.Active = True                                                       'ユーザーによる図形編集を許可する
        ' The start segment runs from (0,0) to (100,100): a 45-degree diagonal about 141.4 pixels
        ' long in image coordinates.
        m_line.SX = 0.0F                                                                    'X座標初期位置
        m_line.SY = 0.0F                                                                    'Y座標初期位置
        m_line.EX = 100.0F
        m_line.EY = 100.0F
        m_line.Enable = True                                                                 '描画再開

    End Sub
    ''' <summary>
    ''' フォーカスを取得し、ユーザーの操作が可能になった後にコールされる
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub formMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Nothing else is set up until this dialog returns OK; any other result closes the form
        ' and skips the device open and view binding.
        Dim diagLicence As New dialogLicence

        If diagLicence.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            'ライセンスファイルを見つけられなかった場合は終了
            Me.Close()
            Return
        End If

        ' Opening the device first lets ChangeImageSize size m_image before it is bound to the
        ' view below.
        fnSetIniFile()

        ' The view and the detector share this one image object, so grabs and loads into m_image
        ' show up after a Refresh without rebinding.
        CFviImageView1.Image = m_image

        '表示オブジェクトへの登録
        CFviImageView1.Display.Overlays.Add(m_overlay)                            '画像にオーバレイを登録

        CFviImageView1.Display.Overlays.Add(m_FigureOverlay)                      '画像にライン描画を登録

        '再描画を行う
        CFviImageView1.Refresh()
    End Sub

    ''' <summary>
    ''' Asks for an ini path, opens the device from it and syncs the trigger and exposure controls;
    ''' with no path it either disables grabbing or closes the form.
    ''' </summary>
    Private Sub fnSetIniFile()

        ' Drops marks from any earlier detection before the device or image changes.
        m_overlay.Figures.Clear()

        ' Reset so that a cancelled dialog leaves an empty path and the else branch below runs.
        m_strIniFilePath = ""

        If Form_BROWSEINI.ShowDialog(Me) = DialogResult.OK Then
            m_strIniFilePath = Form_BROWSEINI.strIniFilePath
        End If

        ' An empty path is the only signal that no device should be opened.
        If m_strIniFilePath.Length > 0 Then
            '//////////////////////////////////////////////////////////////
            'IniFileから撮像関連定義を行います。
            'IniFileファイル名:Sample.ini
            'ビデオを開く
            '撮像、画像入力操作に必要なビデオオブジェクトを指定されたビデオデバイスコードに応じて生成する関数です。
            '指定されたビデオデバイスコードに従ってビデオオブジェクトを生成し、ビデオデバイスへのアクセスを初期化します。
            'ビデオデバイスに対する撮像、画像入力などのすべての操作は、ここで取得されたビデオオブジェクトが行います。
            'アプリケーションが直接ビデオデバイスにアクセスする必要はありません。
            'ビデオオブジェクトの生成に失敗した場合、nullを返します。
            'ビデオデバイスが接続されていない場合や、ビデオデバイスドライバがインストールされていない場合、ビデオデバイスの指定が間違っている場合、指定されたビデオデバイスの初期化に失敗した場合にnullが返ります。

            'FVIL.Video クラス formFunctionでカメラ設定を行う。
            Try

                ' On any exception from here on, control jumps to the handlers below,
                ' m_flgVideoOpened stays False and the grab button is not enabled by this path.
                m_video = FVIL.Video.Function.CreateInstance(m_strIniFilePath)
                m_video.ChangeImageSize(m_image)                  '取り込みサイズに合わせて、画像オブジェクトから作成済みのバッファを破壊します。

                ' Because the flag is set before the controls are updated, setting SelectedIndex
                ' and the exposure Value below raises their change handlers when the values
                ' differ, writing them back to the device; a trigger change also sleeps 350 ms.
                m_flgVideoOpened = True                             'ビデオ取り込み可

                'ビデオディバイスが持っている取り込みモード（内部トリガ、外部トリガ）を画面コンボボックスに適用
                'このアプリケーションのコンボボックスはデバイスが持つ取り込みモードの番号と一致しているため、値をそのままプロパティに設定しています。
                ComboBoxTrigger.SelectedIndex = CInt(m_video.Trigger)

                'Board系、FHXシリーズ(FHC3312は除く)の時、カメラのコントロールパネルを生成する
                If m_video.DeviceType <> FVIL.Video.DeviceType.DEVICE_USER_DSHOW Then       'fhc3312はusb2.0接続となるためAPIを利用して処理する
                    ' If the device reports an exposure outside the control's Minimum..Maximum,
                    ' this assignment throws and the general handler shows the message, while
                    ' m_flgVideoOpened stays True.
                    NumericUpDownExposure.Value = m_video.ExposureTime
                    ComboBoxTrigger.Enabled = True          'トリガーモード利用可
                    NumericUpDownExposure.Enabled = True    '積分時間（露出時間）利用可
                Else             'デバイスがFHC3312の時、
                    ComboBoxTrigger.Enabled = False         'トリガーモード利用不可
                    NumericUpDownExposure.Enabled = False   '積分時間（露出時間）利用不可
                End If

                '取り込み指定ボタン
                ButtonGrabOne.Enabled = True

            Catch ex As FVIL.CFviException
                MessageBox.Show(String.Format("ErrorCode={0}", ex.ErrorCode), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch exception As Exception
                MessageBox.Show(exception.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            'ビデオを開く(End)
        Else
            'ユーザーが選択状態を解除(キャンセル)して終了した場合、そこでアプリを終了する仕様とする
            If Form_BROWSEINI.UseFileFlg = True Then
                '取り込み指定ボタン
                ButtonGrabOne.Enabled = False
            Else
                ' Reached when the user cancelled and UseFileFlg is not True, meaning no image
                ' file has been loaded.
                Me.Close()
                Exit Sub
            End If
        End If

    End Sub
    ''' <summary>
    ''' "ビデオ画像を１回取り込む" をユーザーが指定
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub ButtonGrabOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGrabOne.Click
        ' Only the FHC3312 and FHC3313 branches use these, to reach their continuous-grab objects
        ' through a cast.
        Dim contGrab3312 As FVIL.Video.CFviContinuousGrabFHC3312
        Dim contGrab3313 As FVIL.Video.CFviContinuousGrabFHC3313
        Dim videoFHC3312 As FVIL.Video.CFviVideoFHC3312
        Dim videoFHC3313 As FVIL.Video.CFviVideoFHC3313

        Try
            '取得した線分に対して、エッジ検出を行う

            'ビデオ画像の取り込み
            m_overlay.Figures.Clear()               'エッジ再検出による重複を防ぐ
            ListViewResult.Items.Clear()            'エッジ再検出による重複を防ぐ

            formBrowseIni.UseFileFlg = False         'ファイル読み込みではないことを記録

            ' A device type not listed in any Case grabs nothing: m_image keeps its old content
            ' and msec keeps its last value, which is shown again.
            Select Case m_video.DeviceType
                Case DeviceType.DEVICE_USER_DSHOW, DeviceType.DEVICE_BOARD_FHC3309, DeviceType.DEVICE_USER_USB2,
                     DeviceType.DEVICE_BOARD_FHC3303, DeviceType.DEVICE_BOARD_FHC3307, DeviceType.DEVICE_BOARD_FHC3308
                    ' The timer brackets only the grab itself, so the displayed time excludes
                    ' overlay clearing and redraw.
                    m_timer.Start()
                    m_video.GrabImageSync(m_image)                      '１回取り込み
                    msec = m_timer.Stop()

                Case FVIL.Video.DeviceType.DEVICE_BOARD_FHC3312                      'FHC3312の時
                    videoFHC3312 = CType(m_video, CFviVideoFHC3312)
                    contGrab3312 = videoFHC3312.ContinuousGrab
                    ' The ring memory is locked onto m_image before GrabSync(1) takes a single
                    ' frame, and only GrabSync is timed.
                    contGrab3312.MemoryLock(m_image)                                'リングメモリのロック
                    m_timer.Start()                                                      'タイマーのスタート
                    contGrab3312.GrabSync(1)                                             '1枚目を取り込む
                    msec = m_timer.Stop()

                Case FVIL.Video.DeviceType.DEVICE_BOARD_FHC3313                      'FHC3313の時
                    videoFHC3313 = CType(m_video, CFviVideoFHC3313)
                    contGrab3313 = videoFHC3313.ContinuousGrab
                    ' Same lock, single-frame grab and timing as the FHC3312 branch, through the
                    ' FHC3313 types.
                    contGrab3313.MemoryLock(m_image)                       'リングメモリのロック
                    m_timer.Start()                                             'タイマーのスタート
                    contGrab3313.GrabSync(1)                               '1枚目を取り込む
                    msec = m_timer.Stop()
            End Select

            'タイムスタンプ生成
            TextBoxTime.Text = msec.ToString("0.000")

            '取り込んだ画像オブジェクトを読み込み元画像として、エッジ検出オブジェクトに適用
            m_lineedge.SrcImages(0) = m_image

            ' Redraws the new frame; older edge marks were cleared at the top, so none are left
            ' over a different image.
            CFviImageView1.Refresh()
        Catch ex As FVIL.CFviException
            MessageBox.Show(String.Format("ErrorCode={0}", ex.ErrorCode), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch exception As Exception
            MessageBox.Show(exception.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 取り込みモードが変更された
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub ComboBoxTrigger_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxTrigger.SelectedIndexChanged, ComboBoxTrigger.SelectedIndexChanged
        'ビデオ画像取込モードの切り替え
        Try
            ' Changes fired during startup, before the device is open, are ignored here.
            If (m_flgVideoOpened) Then
                ' The combo index is passed unchanged as the device trigger mode, e.g. index 2
                ' sets Trigger to 2.
                m_video.Trigger = CType(ComboBoxTrigger.SelectedIndex, UInt32)
                ' Blocks the UI thread for 350 ms after each mode change before further input is
                ' handled.
                System.Threading.Thread.Sleep(350)
            End If

        Catch ex As FVIL.CFviException
            MessageBox.Show(String.Format("ErrorCode={0}", ex.ErrorCode), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 積分時間（露光時間）変更
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub ExposureValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDownExposure.ValueChanged, NumericUpDownExposure.ValueChanged
        ' Convert.ToUInt32 rounds a Decimal to the nearest integer with ties to even (2.5 becomes
        ' 2), and a negative value throws OverflowException, which the general handler reports.
        Try
            'ビデオ画像取込モードの切り替え
            If (m_flgVideoOpened) Then m_video.ExposureTime = Convert.ToUInt32(NumericUpDownExposure.Value)

        Catch ex As FVIL.CFviException
            MessageBox.Show(String.Format("ErrorCode={0}", ex.ErrorCode), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' ユーザーが画像ファイルの読み込みを指定
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub ButtonLoadImageFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLoadImageFile.Click
        '//////////////////////////////////////////////////////////
        '画像ファイルを読み込みます。
        '//////////////////////////////////////////////////////////

        'オーバレイをクリア
        m_overlay.Figures.Clear()
        'エッジ再検出による重複を防ぐ
        ListViewResult.Items.Clear()

        'ファイル読み込みであることを記録
        Form_BROWSEINI.UseFileFlg = True

        'ビデオ画像の読み込み
        OpenFileDialog1.FileName = ""
        ' Filter index 1 is Bitmap, 2 Png, 3 Jpeg and 4 Tiff; each later line appends a
        ' description|pattern pair.
        OpenFileDialog1.Filter = "Bitmap ファイル (*.bmp;*.dib)|*.bmp;*.dib"
        OpenFileDialog1.Filter += "|Png ファイル (*.png)|*.png"
        OpenFileDialog1.Filter += "|Jpeg ファイル (*.jpg;*.jpeg)|*.jpg;*.jpeg"
        OpenFileDialog1.Filter += "|Tiff ファイル (*.tif;*.tiff)|*.tif;*.tiff"
        OpenFileDialog1.DefaultExt = "*.bmp"
        ' When the dialog is cancelled the sub exits, leaving m_image and the detector source
        ' unchanged.
        If (OpenFileDialog1.FileNames.Length <= 0 Or OpenFileDialog1.ShowDialog(Me) = DialogResult.Cancel) Then
            Exit Sub
        End If
        ' Whatever the file's own pixel format, the image is loaded into m_image as 8-bit mono,
        ' the same object the view and detector already use.
        Try
            'ファイルの読み込み
            FVIL.File.Function.LoadImageFile(OpenFileDialog1.FileName, m_image, FVIL.PixelMode.PixelMono8)

            '取り込んだ画像オブジェクトを読み込み元画像として、エッジ検出オブジェクトに適用
            m_lineedge.SrcImages(0) = m_image

            CFviImageView1.Refresh()

        Catch ex As FVIL.CFviException
            MessageBox.Show(String.Format("ErrorCode={0}", ex.ErrorCode), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch exception As Exception
            MessageBox.Show(exception.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        'ビデオ画像を読み込み（End） 
        CFviImageView1.Refresh()
    End Sub

    ''' <summary>
    ''' "画像出力" をユーザーが指定
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub ButtonSaveImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSaveImage.Click
        ' This dialog is local and created on each click, so the last folder and filter choice are
        ' not kept in a field.
        Dim SaveFileDialog As New SaveFileDialog
        Dim s_err_msg As String

        '//////////////////////////////////////////////////////////
        '画像ファイルを書き込みます。
        '//////////////////////////////////////////////////////////
        ''画像フォーマットサポート：bmp, dib, png, jpg, jpeg, tif, tiff, raw
        'ファイルフォーマットとしてサポートされていない画像フォーマットの場合、
        '"サポートされていない画像オブジェクトです"      時、Rawフォーマットでセーブできます。
        SaveFileDialog.Filter = "画像ファイル(*.bmp;*.dib;*.png;*.jpg;*.jpeg;*.tif;*.tiff;*.raw;*.pat)|*.bmp;*.dib;*.png;*.jpg;*.jpeg;*.tif;*.tiff;*.raw;*.pat"
        SaveFileDialog.Filter += "|Bitmap ファイル (*.bmp;*.dib)|*.bmp;*.dib"
        SaveFileDialog.Filter += "|Png ファイル (*.png)|*.png"
        SaveFileDialog.Filter += "|Jpeg ファイル (*.jpg;*.jpeg)|*.jpg;*.jpeg"
        SaveFileDialog.Filter += "|Tiff ファイル (*.tif;*.tiff)|*.tif;*.tiff"
        SaveFileDialog.Filter += "|Raw ファイル (*.raw)|*.raw"
        SaveFileDialog.Filter += "|すべてのファイル (*.*)|*.*"
        SaveFileDialog.OverwritePrompt = True

        If SaveFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Try
                ' Saves whatever the view holds, which is m_image as bound in Shown, without the
                ' edge marks or the line.
                FVIL.File.Function.SaveImageFile(SaveFileDialog.FileName(), CFviImageView1.Image())
            Catch ex As FVIL.CFviException
                s_err_msg = String.Format("ライブラリが例外を発行しました。code={0} func={1}", ex.ErrorCode, ex.Function)
                Select Case ex.ErrorCode
                    ' For these two error codes the message also tells the user to save in Raw
                    ' format instead.
                    Case FVIL.ErrorCode.UNSUPPORTED_IMAGE, FVIL.ErrorCode.WRONG_FORMAT_ALLOCATION
                        s_err_msg = s_err_msg + vbCrLf + "サポートされていない画像オブジェクトです。"
                        s_err_msg = s_err_msg + vbCrLf + "Raw 形式で保存してください。"
                End Select
                MessageBox.Show(s_err_msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch exception As Exception
                MessageBox.Show(exception.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' "エッジ検出実行" をユーザーが指定
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub ButtonDetection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDetection.Click


        'エッジ検出
        m_overlay.Figures.Clear()                   'エッジ再検出による重複を防ぐ
        ' With the list and m_overlay both emptied together, list row i and figure pair 2i/2i+1
        ' stay aligned for the new results.
        ListViewResult.Items.Clear()                'エッジ再検出による重複を防ぐ
        ' Redraws now so old marks disappear even if detection then fails.
        CFviImageView1.Refresh()           '描画（カーソル消去）

        'エッジ検出関連パラメータ(Start)ユーザーが選択した内容をライブラリが期待する内容に変換し、エッジ検出オブジェクトに格納
        fnLineEdgeParamSet()


        'エッジ検出実行
        If fnLineEdgeExec() = True Then

            '結果表示
            fnResultDisplay()

        End If

    End Sub

    ''' <summary>
    ''' 線検知の各種パラメータをユーザー入力から生成しメソッドにセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub fnLineEdgeParamSet()

        'エッジ検出関連パラメータ(Start)
        m_lineedge.ScanLine = m_line.ToCFviLineSegment                                          'ラインオブジェクトを読み込み、エッジ検出オブジェクトに適用
        ' Convert.ToInt32 of each Decimal rounds half to even, so a control showing 12.5 gives 12
        ' and 13.5 gives 14.
        m_lineedge.Threshold = Convert.ToInt32(NumericUpDownThreshold.Value)                'エッジ検出閾値
        m_lineedge.LineWidth = Convert.ToInt32(NumericUpDownLineWidth.Value)                    '検出ライン幅
        m_lineedge.Filter.minus_foot = Convert.ToInt32(NumericUpDownMinusFoot.Value)        '微分フィルタパラメータmineus_foot
        m_lineedge.Filter.plus_foot = Convert.ToInt32(NumericUpDownPlusFoot.Value)          '微分フィルタパラメータplus_foot
        m_lineedge.Filter.minus_len = Convert.ToInt32(NumericUpDownMinusLen.Value)          '微分フィルタパラメータminus_len
        m_lineedge.Filter.plus_len = Convert.ToInt32(NumericUpDownPlusLen.Value)            '微分フィルタパラメータ plus_len
        m_lineedge.Around = Convert.ToInt32(NumericUpDownAround.Value)                      '周辺情報の片幅数
        m_lineedge.Step = Convert.ToInt32(NumericUpDownStep.Value)                          'エッジ取得間隔

        'エッジ検出関連パラメータ(End)

    End Sub

    ''' <summary>
    ''' 線検知処理実行
    ''' </summary>
    ''' <returns>正常:true 失敗:false</returns>
    ''' <remarks></remarks>
    Private Function fnLineEdgeExec() As Boolean

        ' Stays False on any exception, so ButtonDetection_Click skips fnResultDisplay and the
        ' list and overlay stay empty.
        Dim rc As Boolean = False

        'エッジ検出実行
        Try
            ' Only Execute is timed, and this value replaces the grab time shown in TextBoxTime.
            m_timer.Start()
            ' Works on the image set in SrcImages(0) by the last grab or file load, with the
            ' parameters from fnLineEdgeParamSet.
            m_lineedge.Execute()                                                       'エッジ検出実行（検出したいエッジは画面上の図形を想定）
            msec = m_timer.Stop()
            ' Three decimals, e.g. 1.23456 is shown as 1.235.
            TextBoxTime.Text = msec.ToString("0.000")

            rc = True

        Catch ex As FVIL.CFviException                                                  'FVIL例外処理
            MessageBox.Show(String.Format("ErrorCode={0}", ex.ErrorCode), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception                                                           '.NET例外処理
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return rc
    End Function

    ''' <summary>
    ''' XY座標をグリッドに表示するのに必要なデータをライブラリに問い合わせ、表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub fnResultDisplay()

        'エッジ検出結果描画
        For prcnt As Integer = 0 To m_lineedge.Result.Count - 1
            ' Result(prcnt) is read in index order, so mark labels and list rows use the same
            ' numbers starting at 0.
            Dim edgePoint As CFviEdgeData
            edgePoint = m_lineedge.Result(prcnt)

            'グラフィック要素（CFviGdiFigure）を継承したコレクションに置き換える
            Dim point As New CFviGdiPoint(edgePoint.Position)
            ' The cross is 5 by 5 and centred on the sub-pixel edge position.
            point.Size = New Size(5, 5)
            point.Style = FVIL.GDI.FigureStyle.figureCross

            point.Pen.Color = Color.Red

            'エッジ位置に文字列を付加する
            Dim txt As New CFviGdiString
            txt.Text = prcnt.ToString
            txt.Position = edgePoint.Position
            txt.Align = CType(10, FVIL.GDI.TextAlign)           ' 3 x 3 グリッド中央
            txt.Color = Color.Red
            '数値が0（黒）の場合設定が効かない

            'オーバーレイに追加
            m_overlay.Figures.Add(point)
            ' The cross must be added before the label: ListViewResult_MouseUp treats figure 2i as
            ' the cross and 2i+1 as the label of row i.
            m_overlay.Figures.Add(txt)

            'グリッドに値を設定
            Dim subItems() As String = {prcnt.ToString, edgePoint.Position.X.ToString("0.00"), edgePoint.Position.Y.ToString("0.00"), edgePoint.Value.ToString("0.00")}
            Dim item As New ListViewItem(subItems)
            ListViewResult.Items.Add(item)
        Next

        'エッジ位置のカーソルを描画
        CFviImageView1.Refresh()
    End Sub

    ''' <summary>
    ''' "表示倍率を1倍にする" をユーザーが指定
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub ButtonMag1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonMag1.Click

        ' Scrolling is reset so the view shows the image from its top-left corner at 1x.
        CFviImageView1.Display.Magnification = 1.0#
        CFviImageView1.ScrollBarH.Value = 0
        CFviImageView1.ScrollBarV.Value = 0
        CFviImageView1.Refresh()
    End Sub
    ''' <summary>
    ''' "ウィンドウの大きさに合わせる" をユーザーが指定
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub ButtonFit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonFit.Click
        ' FitImageSize picks the magnification; the scroll bars are then reset to the origin.
        CFviImageView1.FitImageSize()
        CFviImageView1.ScrollBarH.Value = 0
        CFviImageView1.ScrollBarV.Value = 0
        CFviImageView1.Refresh()
    End Sub
    ''' <summary>
    ''' 表示倍率 ＋ 0.5
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub ButtonPlus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonPlus.Click
        Dim mag As Double = 0.0
        mag = CFviImageView1.Display.Magnification
        ' Grows in fixed steps, e.g. 1.0 becomes 1.5, then 2.0, with no upper limit here.
        mag += 0.5
        CFviImageView1.Display.Magnification = mag
        CFviImageView1.Refresh()
    End Sub
    ''' <summary>
    ''' 表示倍率 ー 0.5
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub ButtonMinus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonMinus.Click
        Dim mag As Double = 0.0
        mag = CFviImageView1.Display.Magnification
        mag -= 0.5
        ' The magnification never reaches zero or below: 0.5 minus 0.5 gives 0.0, which becomes
        ' 0.1, and 0.1 minus 0.5 becomes 0.1 as well.
        If mag <= 0.0 Then
            mag = 0.1
        End If
        CFviImageView1.Display.Magnification = mag
        ' Scrolling is reset only when the scaled image is narrower than the control, e.g. a
        ' 1024-pixel image at 0.5 is 512 wide, less than a 640-wide view.
        If CFviImageView1.Width - CFviImageView1.Image.HorzSize * mag > 0.0 Then
            CFviImageView1.ScrollBarH.Value = 0
        End If
        ' Same check as above for height, using VertSize and the control height.
        If CFviImageView1.Height - CFviImageView1.Image.VertSize * mag > 0.0 Then
            CFviImageView1.ScrollBarV.Value = 0
        End If
        CFviImageView1.Refresh()
    End Sub

    ''' <summary>
    ''' Ascope表示のON,OFF
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub CheckBoxAScope_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAscope.CheckedChanged
        'アスコープ表示のON,OFF
        Select Case CheckBoxAscope.CheckState
            ' Only Unchecked hides the A-scope; Case Else also covers the Indeterminate state,
            ' which turns it on.
            Case CheckState.Unchecked
                CFviImageView1.Display.OverlayAscope.Enable = False
                CFviImageView1.Display.OverlayAscope.Active = False
            Case Else
                CFviImageView1.Display.OverlayAscope.Enable = True
                CFviImageView1.Display.OverlayAscope.Active = True
        End Select
        CFviImageView1.Refresh()
    End Sub

    ''' <summary>
    ''' アプリ終了時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormMainFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '//////////////////////////////////////////////////////////////
        'ビデオを閉じる
        '//////////////////////////////////////////////////////////////
        'ビデオオブジェクトを破棄し、ビデオデバイスへのアクセスを無効にします。
        'ビデオオブジェクトの生成中、ビデオデバイスへのアクセスが行われている場合、
        'その操作が中断し、ビデオオブジェクトは無効な状態となります。
        'ビデオオブジェクトが無効になることによって、ビデオオブジェクトに対する操作は行えません。
        If m_flgVideoOpened Then
            ' Guarded by the flag so Close runs at most once and never on a device that failed to
            ' open.
            m_video.Close()
            m_flgVideoOpened = False
        End If

    End Sub

    ''' <summary>
    ''' リストがマウスUPなどのアクションを呼び出し
    ''' </summary>
    ''' <param name="sender">イベント制御オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub ListViewResult_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewResult.MouseUp
        ' Advances by two for each row because each result row owns a cross and a label in
        ' m_overlay.
        Dim configIndex As Integer = 0                          'Overlayコレクションで使用するインデックス

        For i As Integer = 0 To ListViewResult.Items.Count - 1
            '編集の可否
            Dim active As Boolean
            Dim item As ListViewItem = ListViewResult.Items(i)
            ' With nothing selected every mark is shown; with a selection only rows that are
            ' checked or selected keep their marks.
            If ListViewResult.SelectedItems.Count > 0 Then
                active = item.Checked Or item.Selected          'チェックか選択状態の場合、編集を許可
            Else
                active = True
            End If
            'Overlayコレクションで使用するインデックス
            m_overlay.Figures(configIndex).Enable = active

            ' With three rows and only row 1 selected, figures 2 and 3 are enabled and 0, 1, 4 and
            ' 5 are disabled.
            m_overlay.Figures(configIndex + 1).Enable = active

            configIndex += 2
        Next i
        ' Redraws once after all figures are updated rather than once per row.
        CFviImageView1.Refresh()
    End Sub
End Class
