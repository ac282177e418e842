' Draws one picture into a given PictureBox through a Graphics from CreateGraphics. A picture is
' supplied in one of three ways: by setting image, by SetGetCopyObj with a clone plus angle and
' display method, or by SetReadPic with a file path that DrawPicture loads and resizes on first
' draw. Each of these first frees the held bitmap and Graphics. DrawPicture then works out the
' display size for DispMethod, rotates a freshly loaded file by Angle, clears the box and paints.
' Processing is set by the Set methods and cleared at the end of a DrawPicture that does not
' throw.
Imports System.Drawing.Imaging
Imports System.IO

Public Class clsPicDraw
    Private PicBox As PictureBox
    ''' <summary>
    ''' The bitmap that gets drawn. It is owned here and disposed whenever a new picture is set.
    ''' </summary>
    Private bm As Bitmap
    ''' <summary>
    ''' The last Graphics taken from PicBox, kept so it can be disposed before the next draw.
    ''' </summary>
    Private g As Graphics
    ''' <summary>
    ''' When this is non-empty and bm is Nothing, DrawPicture loads the file at this path.
    ''' </summary>
    Private strId As String = ""
    Private intAngle As Integer
    Private strDispMethod As String
    ' 画像の表示処理中かどうか
    Private blnProcessing As Boolean
    ' 表示対象フォト画像の幅
    Private intPictureWidth As Short
    ' 表示対象フォト画像の高さ
    Private intPictureHeight As Short
    ''' <summary>
    ''' Display size computed by DrawPicture for DispMethod. It is only reported through
    ''' DispPicWidth and DispPicHeight.
    ''' </summary>
    Private intDispWidth As Integer
    Private intDispHeight As Integer
    ' 表示対象画像を縮小表示する際の処理速度優先フラグ
    Private blnHighSpeed As Boolean
    ' クラス専用のログオブジェクト
    Private objLog As clsLog

    Public Sub New(ByVal p_Picbox As PictureBox)
        PicBox = p_Picbox
        blnProcessing = False
        blnHighSpeed = True
        ' Each instance logs to its own file, named after the PictureBox, under the log folder.
        objLog = New clsLog(g_strCurrentPath & "/log/picdraw_" & PicBox.Name & ".log")
    End Sub

    ' プロパティ
    Public Property image() As Image
        ' 表示対象画像
        Get
            Return bm
        End Get
        Set(ByVal value As Image)
            Dispose()
            If Not value Is Nothing Then
                bm = New Bitmap(value)
            End If
        End Set
    End Property

    Public Property Id() As String
        ' 表示対象フォト画像のＩＤ
        Get
            Return strId
        End Get
        Set(ByVal Value As String)
            strId = Value
        End Set
    End Property

    Public Property Angle() As Integer
        ' 画像表示角度
        Get
            Return intAngle
        End Get
        Set(ByVal Value As Integer)
            intAngle = Value
        End Set
    End Property

    Public Property DispMethod() As String
        ' 画像表示方法
        Get
            Return strDispMethod
        End Get
        Set(ByVal Value As String)
            strDispMethod = Value
        End Set
    End Property

    ' 画像の表示処理中かどうか
    Public Property Processing() As Boolean
        Get
            Return blnProcessing
        End Get
        Set(ByVal Value As Boolean)
            blnProcessing = Value
        End Set
    End Property

    Public Property PictureBox() As PictureBox
        ' 画像を表示するPictureBoxを取得か設定
        Get
            Return PicBox
        End Get
        Set(ByVal Value As PictureBox)
            PicBox = Value
        End Set
    End Property

    ' 実際の表示幅取得
    Public ReadOnly Property DispPicWidth() As Short
        Get
            Return intDispWidth
        End Get
    End Property

    ' 実際の表示高さ取得
    Public ReadOnly Property DispPicHeight() As Short
        Get
            Return intDispHeight
        End Get
    End Property

    ' 表示対象フォト画像の幅
    Public Property PictureWidth() As Short
        Get
            Return intPictureWidth
        End Get
        Set(ByVal Value As Short)
            intPictureWidth = Value
        End Set
    End Property

    ' 表示対象フォト画像の高さ
    Public Property PictureHeight() As Short
        Get
            Return intPictureHeight
        End Get
        Set(ByVal Value As Short)
            intPictureHeight = Value
        End Set
    End Property

    Public Property HighSpeed() As Boolean
        Get
            Return blnHighSpeed
        End Get
        Set(ByVal Value As Boolean)
            blnHighSpeed = Value
        End Set
    End Property

    ' 指定されたIDの画像を読み込む
    Public Sub SetReadPic(ByVal p_strPicPath As String)
        ' Only records the path. The file is read on the next DrawPicture.
        Dispose()
        strId = p_strPicPath
        blnProcessing = True
    End Sub

    ' 読み込んでいる画像をクリア
    Public Sub SetClearPic()
        ' Refresh repaints the box and removes what was drawn through CreateGraphics. With bm
        ' Nothing and strId empty, a later DrawPicture draws nothing and only clears Processing.
        Dispose()
        PicBox.Refresh()
        strId = ""
        intAngle = 0
        strDispMethod = ""
        blnProcessing = True
    End Sub

    ' 指定された画像イメージのコピーを取得
    Public Sub SetGetCopyObj(ByVal p_img As Image, ByVal strPicId As String, _
                              ByVal p_intAngle As Integer, ByVal p_strDispMethod As String)
        Dim strProc As String = "SetGetCopyObj"
        objLog.write(strProc, "I", "■画像描画オブジェクトコピー開始")
        Dispose()
        ' Clone gives an independent copy, so disposing bm later leaves p_img usable. The cast
        ' needs p_img to be a Bitmap.
        bm = CType(p_img.Clone, Bitmap)
        strId = strPicId
        intAngle = p_intAngle
        strDispMethod = p_strDispMethod
        blnProcessing = True
        objLog.write(strProc, "I", "画像パス：" & strId & _
                    "　回転角度：" & intAngle & "　表示方法：" & strDispMethod)
    End Sub

    '画像を描画する
    Public Sub DrawPicture()
        Dim blnOpen As Boolean = False
        Dim errbm As Bitmap
        Dim fis As FileStream
        Dim intHeight As Integer
        Dim intWidth As Integer
        Dim strProc As String = "DrawPicture"
        objLog.write(strProc, "I", "■画像表示処理開始")
        ' フォトＩＤ指定されていたらファイルから画像を読み込む
        If bm Is Nothing And strId <> "" Then
            If File.Exists(strId) Then
                blnOpen = True
                fis = New FileStream(strId, FileMode.Open, FileAccess.Read)
                objLog.write(strProc, "I", "画像ファイル読み込み完了:" & strId)
                Dim iPic As Image = Nothing
                Try
                    iPic = System.Drawing.Image.FromStream(fis, _
                        False, False)
                    objLog.write(strProc, "I", "画像イメージ取得完了:" & strId)
                    ' HighSpeed, True by default, uses GetThumbnailImage, whose required abort
                    ' callback is dummy. Otherwise the Bitmap constructor resamples. Both give
                    ' exactly PictureWidth × PictureHeight, so those must be set before drawing.
                    If blnHighSpeed Then
                        bm = CType(iPic.GetThumbnailImage(intPictureWidth, intPictureHeight, _
                            AddressOf dummy, IntPtr.Zero), Bitmap)
                    Else
                        bm = New Bitmap(iPic, _
                            intPictureWidth, intPictureHeight)
                    End If
                    objLog.write(strProc, "I", "画像イメージ（サイズ変更後）取得完了:" & strId)
                Catch
                    ' 読み込みに失敗したらファイルを閉じる
                    fis.Close()
                    ' Rethrowing leaves DrawPicture with Processing still True.
                    Throw
                Finally
                    'ビットマップのキャプチャを解放
                    If Not iPic Is Nothing Then iPic.Dispose()
                End Try
            Else
                ' ファイルが無いときはエラー画像を表示する（bm として Dispose で解放する）
                Dim asm As System.Reflection.Assembly = _
                    System.Reflection.Assembly.GetExecutingAssembly()
                Using objErrStream As Stream = asm.GetManifestResourceStream("picmng.errorpic.bmp"), _
                      objErrImage As Image = System.Drawing.Image.FromStream(objErrStream)
                    ' The error image is made square, PicBox.Width on both sides. blnOpen stays
                    ' False, so it is not rotated.
                    errbm = New Bitmap(objErrImage, PicBox.Width, PicBox.Width)
                End Using
                bm = errbm
            End If
        End If
        '読み込み用ファイルストリームを解放
        If blnOpen And Not fis Is Nothing Then
            fis.Close()
            fis = Nothing
        End If
        ' オブジェクト生成成功 かつ 表示方法指定あり
        If Not bm Is Nothing Then
            ' Width and height swap for 90 and 270 because the picture is drawn turned. Only these
            ' four angles set the sizes.
            Select Case intAngle
                Case 0, 180
                    intWidth = bm.Width
                    intHeight = bm.Height
                Case 90, 270
                    intWidth = bm.Height
                    intHeight = bm.Width
            End Select
            objLog.write(strProc, "I", "画像サイズ:" & intWidth & ":" & intHeight)
            Select Case strDispMethod
                Case "0"
                    'ピクチャーボックスに合わせて表示
                    intDispWidth = PicBox.Width
                    intDispHeight = PicBox.Height
                Case "1"
                    ' Fit to height: an 800 × 600 picture at angle 0 in a box 300 high gives 800 ×
                    ' (300 / 600) = 400 wide.
                    intDispWidth = intWidth * (PicBox.Height / intHeight)
                    intDispHeight = PicBox.Height
                Case "2"
                    intDispWidth = PicBox.Width
                    ' Fit to width scales the height the same way by the box width.
                    intDispHeight = intHeight * (PicBox.Width / intWidth)
                Case Else
                    ' Any other value, empty included, shows a message, and End then stops the
                    ' whole application.
                    MsgBox("表示方法取得失敗。", MsgBoxStyle.Exclamation, "エラー")
                    End
            End Select
            objLog.write(strProc, "I", "表示方法：" & strDispMethod & _
                        "　表示サイズ:" & intDispWidth & ":" & intDispHeight)

            '角度が指定されている場合、回転処理を行う
            If blnOpen Then
                Select Case intAngle
                    Case 0    ' 回転しない
                        bm.RotateFlip(RotateFlipType.RotateNoneFlipNone)
                    Case 90   ' ９０度
                        bm.RotateFlip(RotateFlipType.Rotate90FlipNone)
                    Case 180  ' １８０度
                        bm.RotateFlip(RotateFlipType.Rotate180FlipNone)
                    Case 270  ' ２７０度
                        bm.RotateFlip(RotateFlipType.Rotate270FlipNone)
                End Select
                objLog.write(strProc, "I", "回転処理完了。")
            End If
            ' フォトビットマップを読み込んだらコントロール作成（前回の Graphics は解放する）
            If Not g Is Nothing Then g.Dispose()
            g = PicBox.CreateGraphics
            objLog.write(strProc, "I", "Graphicsオブジェクトのインスタンス生成完了。")
            If Not (g Is Nothing) Then
                g.Clear(PicBox.BackColor)
            End If
            objLog.write(strProc, "I", "背景色描画完了。")
            ' DrawImage stretches bm over the box from the top-left corner. For 90 and 270 the
            ' width and height passed are swapped.
            Select Case intAngle
                Case 0, 180
                    g.DrawImage(bm, 0, 0, PicBox.Width, PicBox.Height)
                    objLog.write(strProc, "I", "描画:" & intAngle & ":" & PicBox.Width & ":" & PicBox.Height)
                Case 90, 270
                    g.DrawImage(bm, 0, 0, PicBox.Height, PicBox.Width)
                    objLog.write(strProc, "I", "描画:" & intAngle & ":" & PicBox.Height & ":" & PicBox.Width)
            End Select
        End If
        blnProcessing = False
    End Sub

    ' メモリリーク予防にDrawPictureメソッド内でbmプロパティからイメージを読み込む場合にコールバックデリゲートとして呼び出し
    Public Shared Function dummy() As Boolean
        ' Fits the abort-callback signature GetThumbnailImage requires. Returning False never
        ' aborts.
        Return False
    End Function

    ' オブジェクト解放
    Private Sub Dispose()
        If Not bm Is Nothing Then
            bm.Dispose()
            bm = Nothing
        End If
        If Not g Is Nothing Then
            g.Dispose()
            g = Nothing
        End If
    End Sub

End Class
