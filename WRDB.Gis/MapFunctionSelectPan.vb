' Pans the map while the middle mouse button is dragged and zooms with the wheel about the cursor.
' A drag saves the start point and view on button down, offsets that view on each move and commits
' it with ResetExtents on release. Each wheel event resizes the view at once and restarts a 100 ms
' timer; its tick commits the view, clears the cached client size and ends the busy state set
' during the gesture.
Imports DotSpatial.Controls

''' <summary>
''' 此地图函数可以允许你使用鼠标中键来平移地图.
''' </summary>
Friend Class MapFunctionSelectPan : Inherits MapFunctionSelect

    Private _client As Rectangle
    ''' <summary>
    ''' Fixed at 1, so a positive wheel delta zooms in and a negative one zooms out.
    ''' </summary>
    Private ReadOnly _direction As Integer
    Private _dragStart As Point
    Private _isDragging As Boolean
    Private _mapFrame As IMapFrame
    Private _preventDrag As Boolean
    ''' <summary>
    ''' Stores the reciprocal of Sensitivity, so it lies between 2 and 100; the zoom formulas divide
    ''' by it.
    ''' </summary>
    Private _sensitivity As Double
    Private _source As Rectangle
    Private _timerInterval As Integer
    Private WithEvents _zoomTimer As Timer

    '''<summary>用指定的Map创建一个新的执行实例</summary>
    Public Sub New(inMap As IMap)

        MyBase.New(inMap)

        _direction = 1
        Map.Cursor = HandCursor
        CType(inMap, IBasicMap).FunctionMode = FunctionMode.None

        Configure()

    End Sub

    ''' <summary>
    ''' 获取或设置一个范围为0到1的数，此范围控制变焦的敏感度。0.01值变焦最介绍，而0.5是更敏感变焦
    ''' </summary>
    ''' <remarks>默认敏感度设置到0.5</remarks>
    Public Property Sensitivity As Double
        Get
            Return 1 / _sensitivity
        End Get
        Set(value As Double)
            ' 确保敏感度保持在
            If value > 0.5 Then
                value = 0.5
            ElseIf value < 0.01 Then
                value = 0.01
            End If
            ' The value is clamped before it is inverted, so the default 0.5 stores 2 and the
            ' getter returns the clamped value.
            _sensitivity = 1 / value
        End Set
    End Property

    ''' <summary>
    ''' 配置默认设置.
    ''' </summary>
    Private Sub Configure()
        YieldStyle = YieldStyles.Scroll
        _timerInterval = 100
        _zoomTimer = New Timer() With {.Interval = _timerInterval}
        _client = Rectangle.Empty
        Sensitivity = 0.5
        Name = "ScrollZoom"
    End Sub

    ''' <summary>
    ''' 使用鼠标滚轮放大或缩小，允许中键点击和拖动。
    ''' </summary>
    ''' <param name="e">GeoMouseArgs event arg.</param>
    Protected Overrides Sub OnMouseDown(e As GeoMouseArgs)
        MyBase.OnMouseDown(e)
        If e.Button = System.Windows.Forms.MouseButtons.Middle AndAlso _
            Not _preventDrag Then
            ' 切换到手掌图标，意味着拖动
            Map.Cursor = HandCursor
            _isDragging = True
            _dragStart = e.Location
            ' Each move offsets this starting view rather than the current one, so small deltas do
            ' not accumulate.
            _source = e.Map.MapFrame.View
            CType(Map, IBasicMap).IsBusy = True
        End If
    End Sub

    ''' <summary>
    ''' 使用鼠标滚轮放大或缩小，允许中键点击和拖动。
    ''' </summary>
    ''' <param name="e">GeoMouseArgs事件参数.</param>
    Protected Overrides Sub OnMouseMove(e As GeoMouseArgs)
        If _isDragging Then
            Dim delta As New Point()
            ' The delta is start minus current, so moving the cursor right shifts the view left
            ' and the map follows the mouse.
            delta.X = _dragStart.X - e.X
            delta.Y = _dragStart.Y - e.Y
            e.Map.MapFrame.View = New Rectangle(_source.X + delta.X, _source.Y + delta.Y, _source.Width, _
                _source.Height)
            CType(Map, IBasicMap).Invalidate()
        End If

        MyBase.OnMouseMove(e)
    End Sub

    ''' <summary>
    ''' 使用鼠标滚轮放大或缩小，允许中键点击和拖动。
    ''' </summary>
    ''' <param name="e">GeoMouseArgs event arg.</param>
    Protected Overrides Sub OnMouseUp(e As GeoMouseArgs)
        If e.Map.Layers.Count > 0 Then
            MyBase.OnMouseUp(e)
        End If

        ' 检查是在拖动并重置光标首先
        If e.Button = System.Windows.Forms.MouseButtons.Middle And _
            _isDragging Then
            _isDragging = False
            ' The flag is set only while ResetExtents runs and stops OnMouseDown from starting a
            ' drag during that call.
            _preventDrag = True
            e.Map.MapFrame.ResetExtents()
            _preventDrag = False
            CType(Map, IBasicMap).IsBusy = False
            Map.Cursor = HandCursor
        End If
    End Sub

    ''' <summary>
    ''' 使用鼠标滚轮放大或缩小，允许中键点击和拖动。
    ''' </summary>
    ''' <param name="e">GeoMouseArgs event arg.</param>
    Protected Overrides Sub OnMouseWheel(e As GeoMouseArgs)
        ' Because the timer is stopped and restarted here, its tick comes 100 ms after the last
        ' wheel event of a burst.
        _zoomTimer.Stop()
        '获取当前地图窗口，逻辑坐标.
        Dim deltaView As Rectangle = e.Map.MapFrame.View

        ' _client is captured on the first wheel event after a tick and then kept, so e.X /
        ' clientWidth is the cursor's fraction across the window while the view changes size.
        If _client = Rectangle.Empty Then
            _client = deltaView
        End If

        Dim clientWidth As Integer = _client.Width
        Dim clientHeight As Integer = _client.Height

        ' 获取当前地图窗口的宽度，逻辑坐标系，直接输出挪过来的
        Dim deltaWidth As Double = deltaView.Width
        ' 获取当前地图窗口的高度，逻辑坐标系，直接输出挪过来的
        Dim deltaHeight As Double = deltaView.Height

        ' 现在缩放或正常缩小:
        If _direction * e.Delta > 0 Then
            ' With the default _sensitivity of 2, increment is 4, so Inflate removes a quarter of
            ' the width from each side and halves it. For example, with width 1000, client width
            ' 1000 and cursor X 500, the new X is the old X + 250 and the width is 500.
            Dim increment As Double = 2 * _sensitivity 'deltaWidth / increment 获取中间的横坐标，逻辑坐标转换为像素坐标
            deltaView.Inflate(Convert.ToInt32(-deltaWidth / increment), Convert.ToInt32(-deltaHeight / increment))
            deltaView.X += Convert.ToInt32((e.X * deltaWidth) / (_sensitivity * clientWidth) - (deltaWidth / increment))
            deltaView.Y += Convert.ToInt32((e.Y * deltaHeight) / (_sensitivity * clientHeight) - (deltaHeight / increment))
        Else
            Dim increment As Double = 0.5 * _sensitivity
            ' Inflate adds half the width per side, doubling it. With width 1000, client width
            ' 1000 and cursor X 500, X becomes the old X − 500 and the width 2000, so the cursor
            ' point stays at the same fraction.
            deltaView.Inflate(Convert.ToInt32(deltaWidth / _sensitivity), Convert.ToInt32(deltaHeight / _sensitivity))
            deltaView.X += Convert.ToInt32(deltaWidth / _sensitivity - (e.X * deltaWidth) / (increment * clientWidth))
            deltaView.Y += Convert.ToInt32(deltaHeight / _sensitivity - (e.Y * deltaHeight) / (increment * clientHeight))
        End If

        e.Map.MapFrame.View = deltaView
        CType(e.Map, IBasicMap).Invalidate()

        _zoomTimer.Start()
        _mapFrame = e.Map.MapFrame
        CType(Map, IBasicMap).IsBusy = True

        MyBase.OnMouseWheel(e)

    End Sub

    ''' <summary>
    ''' 设置为状态为busy False，指示状态栏重绘.
    ''' </summary>
    ''' <param name="sender">not used</param>
    ''' <param name="e">not used</param>
    Private Sub _zoomTimer_Tick(sender As Object, e As EventArgs) Handles _zoomTimer.Tick
        ' Clearing _client makes the next burst re-read the window size. Exceptions from
        ' ResetExtents are discarded.
        _zoomTimer.Stop()
        If Not _mapFrame Is Nothing Then
            _client = Rectangle.Empty
            Try
                _mapFrame.ResetExtents()
            Catch ex As Exception
            End Try
            CType(Map, IBasicMap).IsBusy = False
        End If
    End Sub

End Class
