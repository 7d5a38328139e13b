' Rescales the bitmap images on Windows Forms controls, and the font sizes on ZedGraph panes, by
' the ratio of the screen's horizontal DPI to 96. The public AdjustControlImagesDpiScale reads
' that ratio once from the container and walks the control tree recursively. It sends buttons,
' picture boxes, tool strips and tab controls to type-specific helpers, which swap each image for
' a new bitmap from ScaleImage. ZedGraph fonts are scaled only through AdjustZedGraphDpiScale.
' Every call scales from the current sizes, so running it twice on the same controls scales them
' twice.
Imports System.Drawing.Drawing2D
' In namespace WRDB, which every part's files sit in, so that callers in all parts see it without an import.
Namespace Global.WRDB

Public Module modHighDpiHelper

    Public Sub AdjustControlImagesDpiScale(ByVal container As Windows.Forms.Control)
        ' Value forces the Lazy at once, so CreateGraphics runs here; a disposed container yields
        ' 1.
        Dim dpiScale As Single = GetDpiScale(container).Value
        ' A context menu's entries live in Items rather than Controls, so walking Controls would
        ' miss them.
        If TypeOf container Is ContextMenuStrip Then
            ' Scale the context menu items but not the context strip.
            AdjustToolStripItemDpiScale(CType(container, ToolStrip).Items, dpiScale)
        Else
            ' Only the children are scaled; the container's own image, if it has one, is left as
            ' is.
            AdjustControlImagesDpiScale(container.Controls, dpiScale)
        End If
    End Sub

    Private Sub AdjustButtonImageDpiScale(ByVal button As ButtonBase, ByVal dpiScale As Single)
        Dim img = button.Image
        If img IsNot Nothing Then
            button.Image = ScaleImage(img, dpiScale)
        End If
    End Sub

    Private Sub AdjustControlImagesDpiScale(ByVal controls As Control.ControlCollection, ByVal dpiScale As Single)
        For Each ctrl As Control In controls
            If TypeOf ctrl Is ButtonBase Then
                ' This applies to all controls that inherit from ButtonBase.
                AdjustButtonImageDpiScale(CType(ctrl, ButtonBase), dpiScale)
            ElseIf TypeOf ctrl Is PictureBox Then
                AdjustPictureBoxDpiScale(CType(ctrl, PictureBox), dpiScale)
            ElseIf TypeOf ctrl Is ToolStrip Then
                ' Adjusts images on all "child" controls of the type ToolStrip.
                ' This applies to ToolStrip, MenuStrip, and StatusStrip.
                AdjustToolStripItemDpiScale(CType(ctrl, ToolStrip).Items, dpiScale)
            ElseIf TypeOf ctrl Is ContextMenuStrip Then
                AdjustToolStripItemDpiScale(CType(ctrl, ToolStrip).Items, dpiScale)
            ElseIf Not TypeOf ctrl Is ZedGraph.ZedGraphControl Then
                If TypeOf ctrl Is TabControl Then
                    AdjustTabControlDpiScale(CType(ctrl, TabControl), dpiScale)
                End If
            End If
            ' Runs for every control, whatever branch matched, so panels, tab pages and other
            ' nested containers are reached at any depth.
            AdjustControlImagesDpiScale(ctrl.Controls, dpiScale)
        Next
    End Sub

    Private Sub AdjustPictureBoxDpiScale(ByVal pictureBox As PictureBox, ByVal dpiScale As Single)
        ' Picture boxes in any other size mode keep their original image.
        If pictureBox.Image IsNot Nothing AndAlso pictureBox.SizeMode = PictureBoxSizeMode.AutoSize Then
            pictureBox.Image = ScaleImage(pictureBox.Image, dpiScale)
        End If
    End Sub

    ''' <summary>
    ''' Adjust the FontSizes on the graph pane for DPI.
    ''' </summary>
    ''' <param name="zed"></param>
    ''' <remarks></remarks>
    Public Sub AdjustZedGraphDpiScale(ByVal zed As ZedGraph.ZedGraphControl)
        AdjustZedGraphDpiScale(zed, GetDpiScale(zed).Value)
    End Sub

    ''' <summary>
    ''' Sizes are multiplied in place, e.g. a 12 pt title at scale 1.5 becomes 18 pt.
    ''' </summary>
    Private Sub AdjustZedGraphDpiScale(ByVal zed As ZedGraph.ZedGraphControl, ByVal dpiScale As Single)
        Dim pane As ZedGraph.GraphPane = zed.GraphPane
        pane.Title.FontSpec.Size *= dpiScale
        For axisIdx = 1 To 4
            ' Choose is 1-based, so the loop picks X, X2, Y and Y2 in turn, and all four axes get
            ' both title and tick-label fonts scaled.
            Dim axis As ZedGraph.Axis = Choose(axisIdx, pane.XAxis, pane.X2Axis, pane.YAxis, pane.Y2Axis)
            axis.Title.FontSpec.Size *= dpiScale
            axis.Scale.FontSpec.Size *= dpiScale
        Next axisIdx
        pane.Legend.FontSpec.Size *= dpiScale
        ' Redraws the graph so the new font sizes show at once.
        zed.Refresh()
        pane = Nothing
    End Sub

    ''' <summary>
    ''' Recurses into the DropDownItems of menu items, split buttons and drop-down buttons, so
    ''' submenus at any depth are scaled.
    ''' </summary>
    Private Sub AdjustToolStripItemDpiScale(ByVal toolstripitems As ToolStripItemCollection,
                    ByVal dpiScale As Single)
        For Each item In toolstripitems
            If TypeOf item Is ToolStripButton Then
                With CType(item, ToolStripButton)
                    ' With ImageScaling None the strip does not resize the image to its
                    ' ImageScalingSize, so the scaled bitmap shows at its own pixel size, and
                    ' AutoSize lets the item grow to fit it.
                    .ImageScaling = ToolStripItemImageScaling.None
                    .AutoSize = True
                    If .Image IsNot Nothing Then
                        .Image = ScaleImage(.Image, dpiScale)
                    End If
                End With
            ElseIf TypeOf item Is ToolStripMenuItem Then
                With CType(item, ToolStripMenuItem)
                    .ImageScaling = ToolStripItemImageScaling.None
                    .AutoSize = True
                    If .Image IsNot Nothing Then
                        .Image = ScaleImage(.Image, dpiScale)
                    End If
                    AdjustToolStripItemDpiScale(.DropDownItems, dpiScale)
                End With
            ElseIf TypeOf item Is ToolStripSplitButton Then
                With CType(item, ToolStripSplitButton)
                    ' Unlike plain buttons and menu items, these change ImageScaling only when an
                    ' image exists, and AutoSize is left untouched.
                    If .Image IsNot Nothing Then
                        .ImageScaling = ToolStripItemImageScaling.None
                        .Image = ScaleImage(.Image, dpiScale)
                    End If
                    AdjustToolStripItemDpiScale(.DropDownItems, dpiScale)
                End With
            ElseIf TypeOf item Is ToolStripDropDownButton Then
                With CType(item, ToolStripDropDownButton)
                    If .Image IsNot Nothing Then
                        .ImageScaling = ToolStripItemImageScaling.None
                        .Image = ScaleImage(.Image, dpiScale)
                    End If
                    AdjustToolStripItemDpiScale(.DropDownItems, dpiScale)
                End With
            Else
                ' The ToolStripItemCollection Class includes the following items.
                ' ToolStripSeparator, ToolStripControlHost, ToolStripComboBox,
                ' ToolStripLabel, ToolStripProgressBar, ToolStripStatusLabel,
                ' and ToolStripTextBox.  None of these use images.
            End If
        Next
    End Sub

    Private Sub AdjustTabControlDpiScale(ByVal tab As TabControl, ByVal dpiScale As Single)
        If tab.ImageList IsNot Nothing AndAlso tab.ImageList.Images.Count > 0 Then
            Dim scaledImages As New List(Of Image)
            Dim imageKeys As New List(Of String)
            ' Images and keys are collected before ImageSize is changed and the list is cleared.
            ' They are then re-added in the same order under the same keys, so the tabs'
            ' ImageIndex and ImageKey values still resolve.
            For i = 0 To tab.ImageList.Images.Count - 1
                Using original As Image = tab.ImageList.Images(i)
                    scaledImages.Add(ScaleImage(original, dpiScale))
                End Using
                imageKeys.Add(tab.ImageList.Images.Keys(i))
            Next
            ' ImageSize must grow too, e.g. 16x16 becomes 24x24 at 1.5, or the list would resize
            ' the added images back to the old size.
            tab.ImageList.ImageSize = ScaleSize(tab.ImageList.ImageSize, dpiScale)
            tab.ImageList.Images.Clear()
            For i = 0 To scaledImages.Count - 1
                tab.ImageList.Images.Add(imageKeys(i), scaledImages(i))
            Next
        End If
    End Sub

    Private Function CloseToOne(ByVal dpiScale As Single) As Boolean
        Const delta As Double = 0.001
        ' True when the scale lies within 0.001 of 1, e.g. 1.0005.
        Return Math.Abs(dpiScale - 1) < delta
    End Function

    ''' <summary>
    ''' The Lazy defers creating a Graphics until Value is read, and both callers read it at once. A
    ''' null or disposed control gives 1.
    ''' </summary>
    Friend Function GetDpiScale(ByVal control As Windows.Forms.Control) As Lazy(Of Single)
        Return New Lazy(Of Single)(
            Function()
                If control Is Nothing OrElse control.IsDisposed Then
                    Return 1
                End If
                Using g As Graphics = control.CreateGraphics()
                    ' 96 DPI counts as 100 %: 120 DPI gives 1.25 and 144 DPI gives 1.5. Only the
                    ' horizontal DPI is used, for both width and height.
                    Return g.DpiX / 96.0F
                End Using
            End Function)
    End Function

    Private Function ScaleImage(ByVal Image As Image, ByVal dpiScale As Single) As Image
        Dim newSize As Size = ScaleSize(Image.Size, dpiScale)
        Dim bmp As Bitmap = New Bitmap(newSize.Width, newSize.Height)
        Using g = Graphics.FromImage(bmp)
            Dim mode As InterpolationMode = InterpolationMode.HighQualityBicubic
            ' For example, 192 DPI gives 2.0, which takes nearest-neighbour, so each source pixel
            ' becomes a 2x2 block; below 2 the bicubic smoothing is used.
            If dpiScale >= 2.0 Then
                mode = InterpolationMode.NearestNeighbor
            End If
            g.InterpolationMode = mode
            g.DrawImage(Image, New Rectangle(New Point(), newSize))
        End Using
        Return bmp
    End Function

    Private Function ScaleSize(ByVal size As Size, ByVal scale As Single) As Size
        ' CInt rounds halves to even, so at 1.5 a width of 15 gives 22.5 and becomes 22, while 17
        ' gives 25.5 and becomes 26.
        Return New Size(CInt(size.Width * scale), CInt(size.Height * scale))
    End Function

End Module

End Namespace
