' Draws a Label-based keyboard key in one of ten painted styles, with one, two or four captions,
' and tracks the mouse to show normal, hover and pressed looks. The mouse and enabled overrides
' only update the private button state and call Invalidate. OnPaint then reads that state, the
' style number, the two colours and the caption settings, and draws the whole key, so every visual
' change goes through a repaint. Rounded shapes come from the two GetRoundRectGraphicsPath
' overloads: the ratio version computes a corner size and passes it to the size version. The
' nested designer hides several image-related properties from the design-time property grid.
Imports System.ComponentModel

<System.ComponentModel.Designer(GetType(LabelExKeyboardButton.LabelExKeyboardButtonDesigner)), _
    System.Drawing.ToolboxBitmap(GetType(Label))> _
Partial Public Class LabelExKeyboardButton
    Inherits Label

    ''' <summary>キーのスタイル</summary>
    Public Enum StyleEnum
        ''' <summary>
        ''' Order matters because OnPaint compares the stored style with the numbers 0 to 9, so
        ''' StyleNormal is 0 and StylePatternNo9 is 9; inserting or reordering members changes which
        ''' drawing branch each value selects.
        ''' </summary>
        StyleNormal
        StyleFlat
        StyleRoundRect
        StyleRoundRect2
        StyleRegiButton
        StyleAquaRectangle
        StyleAquaRoundRect
        StyleAquaRoundRect2
        StylePatternNo8
        StylePatternNo9
    End Enum

    ''' <summary>ボタンの状態</summary>
    Private Enum ButtonState
        ''' <summary>
        ''' Normal paints with ButtonColor; Over and Pressed both paint with PressColor, and only
        ''' Pressed also shifts the drawing one pixel right and down.
        ''' </summary>
        Normal 'ノーマル
        Over 'マウスが乗っている
        Pressed '押されている
    End Enum

    ''' <summary>
    ''' Holds the Style value as its integer ordinal, which is what the OnPaint branches test.
    ''' </summary>
    Private _Style As Integer
    Private _BackgroundImageFile_Normal As String = "" 'ボタンのノーマル状態の画像ファイル
    Private _BackgroundImageFile_Over As String = ""  'ボタンのオーバー状態の画像ファイル
    Private _BackgroundImageFile_Pressed As String = ""  'ボタンのプレス状態の画像ファイル
    Private _resizeEeventArgs As EventArgs = Nothing

    ''' <summary>
    ''' ButtonColor
    ''' PressColor
    ''' </summary>
    Private _ButtonColor As Color
    ''' <summary>
    ''' Colour of the key face whenever the state is not Normal, so it shows on hover as well as
    ''' while pressed.
    ''' </summary>
    Private _PressColor As Color

    ''' <summary>
    ''' ButtonCaption
    ''' </summary>
    Private _ButtonCaptionType As Integer
    ''' <summary>
    ''' Has five slots, but SetCaptionText and the multi-caption painting only use indexes 1 to 4,
    ''' so index 0 is reachable only through the CaptionText indexer; an index outside 0 to 4 raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private _CaptionText() As String = {"", "", "", "", ""}

    ''' <summary>
    ''' Fills caption slots 1 to 4 in one call for the two- and four-caption layouts; the
    ''' two-caption layout reads only slots 1 and 2. Nothing is invalidated here, so the new
    ''' captions appear at the next paint.
    ''' </summary>
    Public Sub SetCaptionText(ByVal Str1 As String, ByVal Str2 As String, ByVal Str3 As String, ByVal Str4 As String)

        _CaptionText(1) = Str1
        _CaptionText(2) = Str2
        _CaptionText(3) = Str3
        _CaptionText(4) = Str4

    End Sub

    ''' <summary>ボタンの状態</summary>
    Private _btnState As ButtonState

    <Category("表示"), _
        Description("表示するボタンのタイプ"), _
        DefaultValue(StyleEnum.StyleRegiButton)> _
    Public Property Style() As StyleEnum
        Get
            Return CType(_Style, StyleEnum)
        End Get

        Set(ByVal Value As StyleEnum)
            ' Stores the ordinal and invalidates so the new style appears at once; the colour,
            ' caption type and caption setters below do not invalidate, so their changes appear at
            ' the next repaint.
            _Style = Value
            Me.Invalidate() '再描画する
        End Set
    End Property

    ''' <summary>ボタンの色</summary>
    <Description("ボタンの通常時の色"), _
    Category("表示")>
    Public Property ButtonColor() As Color
        Get
            Return _ButtonColor
        End Get
        Set(ByVal value As Color)
            _ButtonColor = value
        End Set
    End Property

    <Description("ボタンが凹んだ場合の色"), _
    Category("表示")>
    Public Property PressColor() As Color
        Get
            Return _PressColor
        End Get
        Set(ByVal value As Color)
            _PressColor = value
        End Set
    End Property

    ''' <summary>
    ''' Selects the caption layout in OnPaint: 4 draws slots 1 to 4 in the four quarters, 2 draws
    ''' slots 1 and 2 as upper and lower lines, and any other value draws the control's Text
    ''' centred.
    ''' </summary>
    Public Property ButtonCaptionType() As Integer
        Get
            Return _ButtonCaptionType
        End Get
        Set(ByVal value As Integer)
            _ButtonCaptionType = value
        End Set
    End Property

    ''' <summary>
    ''' Default indexed property, so key(3) reads or writes caption slot 3 directly; it does not
    ''' repaint.
    ''' </summary>
    Default Public Property CaptionText(ByVal No As Integer) As String
        Get
            Return _CaptionText(No)
        End Get
        Set(ByVal value As String)
            _CaptionText(No) = value
        End Set
    End Property


    ''' <summary>クリックされたときの処理</summary>
    ''' <param name="e">イベントデータ</param>
    Protected Overrides Sub OnClick(ByVal e As EventArgs)

        ' Control.MousePosition is in screen coordinates, so it is converted to client coordinates
        ' before the hit test; a click that ends outside the key returns it to Normal instead of
        ' leaving the hover look.
        If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) Then

            _btnState = ButtonState.Over

        Else

            _btnState = ButtonState.Normal

        End If

        Me.Invalidate()

        ' The base call runs after the state change, so Click handlers already see the state back
        ' at Over or Normal.
        MyBase.OnClick(e)

    End Sub

    ''' <summary>EnabledPropertyChangedイベントの時、再描画する</summary>
    ''' <param name="e">イベントデータ</param>
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)

        MyBase.OnEnabledChanged(e)  '戻す
        ' Resets to Normal whether the key is being enabled or disabled, so a key disabled while
        ' hovered or pressed does not stay drawn that way.
        Me._btnState = ButtonState.Normal
        Me.Invalidate() '再描画

    End Sub

    ''' <summary>Mosueがコントロールに入った時の処理</summary>
    ''' <param name="e">イベントデータ</param>
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)

        MyBase.OnMouseEnter(e)
        _btnState = ButtonState.Over
        Me.Invalidate()

    End Sub

    ''' <summary>MouseDownイベント</summary>
    ''' <param name="mevent">イベントデータ</param>
    Protected Overrides Sub OnMouseDown(ByVal mevent As MouseEventArgs)

        MyBase.OnMouseDown(mevent)

        '左クリックがなされたとき
        If mevent.Button = Windows.Forms.MouseButtons.Left Then
            ' Only the left button presses the key; other buttons raise the base event but leave
            ' the look unchanged.
            _btnState = ButtonState.Pressed
            Me.Invalidate()
        End If

    End Sub

    ''' <summary>Mouseがコントロールから離れた時の処理</summary>
    ''' <param name="e">イベントデータ</param>
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        ' Leaving the control always returns to Normal, dropping both PressColor and the pressed
        ' offset.
        Me._btnState = ButtonState.Normal
        Me.Invalidate()
    End Sub

    ''' <summary>MouseMoveイベント</summary>
    ''' <param name="mevent">イベントデータ</param>
    Protected Overrides Sub OnMouseMove(ByVal mevent As MouseEventArgs)

        MyBase.OnMouseMove(mevent)

        ' MouseEventArgs coordinates are already client-relative, unlike the screen position used
        ' in OnClick.
        If Me.ClientRectangle.Contains(mevent.X, mevent.Y) Then

            ' Re-entering while the mouse is captured and the state is Over turns it back into
            ' Pressed, so dragging out and back in with the button held restores the pressed look.
            If Me.Capture = True And _btnState = ButtonState.Over Then

                _btnState = ButtonState.Pressed
                Me.Invalidate()

            End If

        Else

            ' Dragging out while pressed drops to Over, which keeps PressColor but removes the
            ' one-pixel press offset.
            If _btnState = ButtonState.Pressed Then

                _btnState = ButtonState.Over
                Me.Invalidate()

            End If

        End If

    End Sub

    ''' <summary>Paintイベント　実際の描画処理</summary>
    ''' <param name="pevent">イベントデータ</param>
    Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)

        '色を決定
        Dim c As Color = Me.ButtonColor
        If _btnState <> ButtonState.Normal Then
            c = Me.PressColor
        End If

        pevent.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        pevent.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality

        '描画領域
        Dim rc As Rectangle = Me.ClientRectangle
        ' Shrinking by one keeps the right and bottom edges of fills and outlines inside the
        ' client area; an 80x40 key draws into 79x39. A key 1 pixel wide or high ends painting
        ' here, before the image and text.
        rc.Height -= 1
        rc.Width -= 1
        If rc.Width <= 0 Or rc.Height <= 0 Then Exit Sub

        ' The pressed look is produced by moving every shape drawn from rc one pixel right and
        ' down.
        If _btnState = ButtonState.Pressed Then
            'ボタンが押されている場合は少しずらして描画
            rc.X += 1
            rc.Y += 1
        End If

        ' Style 0 draws a themed push button through ButtonRenderer over the parent's background
        ' and ignores ButtonColor and PressColor; it uses the full client rectangle, not rc.
        If _Style = 0 Then

            '上下左右にできる凹凸陰影をすべて表示する
            ButtonRenderer.DrawParentBackground(pevent.Graphics, Me.ClientRectangle, Me)
            ' Draw the button the default way.
            Dim buttoncircle As Rectangle = Me.ClientRectangle
            ' Maps the private state onto the renderer's push button state; the disabled look is
            ' only chosen from Normal, which OnEnabledChanged forces.
            Select Case _btnState
                Case ButtonState.Normal
                    If Not Me.Enabled Then
                        System.Windows.Forms.ButtonRenderer.DrawButton(pevent.Graphics, buttoncircle, System.Windows.Forms.VisualStyles.PushButtonState.Disabled)
                    Else
                        System.Windows.Forms.ButtonRenderer.DrawButton(pevent.Graphics, buttoncircle, System.Windows.Forms.VisualStyles.PushButtonState.Normal)
                    End If
                Case ButtonState.Over
                    System.Windows.Forms.ButtonRenderer.DrawButton(pevent.Graphics, buttoncircle, System.Windows.Forms.VisualStyles.PushButtonState.Hot)
                Case ButtonState.Pressed
                    buttoncircle.X += 1
                    buttoncircle.Y += 1
                    System.Windows.Forms.ButtonRenderer.DrawButton(pevent.Graphics, buttoncircle, System.Windows.Forms.VisualStyles.PushButtonState.Pressed)
            End Select

        End If

        ' Style 1 is a flat fill followed by a diagonal white sheen running from transparent at
        ' top left to half opacity at bottom right, inset 2 pixels so a band of plain colour
        ' remains as a border.
        If _Style = 1 Then
            'ボタン色で塗りつぶす
            Using b As Brush = New SolidBrush(c)
                pevent.Graphics.FillRectangle(b, rc)
            End Using

            '白い色で枠を描く
            Using b As Brush = New Drawing2D.LinearGradientBrush(rc, _
                Color.FromArgb(0, Color.White), _
                Color.FromArgb(128, Color.White), _
                Drawing2D.LinearGradientMode.ForwardDiagonal)
                Dim rcF As Rectangle = rc
                rcF.Inflate(-2, -2)
                pevent.Graphics.FillRectangle(b, rcF)
            End Using
        End If

        ' Styles 2 and 3 differ only in corner size: for an 80x40 key the inner rectangle is
        ' 77x37, and ratio 2 gives 18x18 corner ellipses (18.5 rounds to even) while ratio 1.2
        ' gives 31x31.
        If _Style = 2 OrElse _Style = 3 Then
            '小さくする
            Dim rc2 As Rectangle = rc
            rc2.Inflate(-1, -1)

            'パスの作成
            Dim path As Drawing2D.GraphicsPath
            If _Style = 2 Then
                path = GetRoundRectGraphicsPath(rc2, 2)
            Else
                path = GetRoundRectGraphicsPath(rc2, 1.2)
            End If

            'ボタン色で塗りつぶす
            Using b As Brush = New SolidBrush(c)
                pevent.Graphics.FillPath(b, path)
            End Using

            '白い色で枠を描く
            Using b As Brush = New Drawing2D.LinearGradientBrush(rc, _
                Color.FromArgb(0, Color.White), _
                Color.FromArgb(128, Color.White), _
                Drawing2D.LinearGradientMode.ForwardDiagonal)
                pevent.Graphics.FillPath(b, path)
            End Using

            ' Stroking the outline 2 pixels wide in the key colour after the sheen keeps the
            ' rounded edge solid in that colour.
            Using b As Pen = New Pen(c, 2)
                pevent.Graphics.DrawPath(b, path)
            End Using

            path.Dispose()
        End If

        ' Style 4 is a bevelled key: flat fill, 3-pixel white highlight strips along the top and
        ' left, stacked shadow strips along the bottom and right, then a diagonal sheen inset 3
        ' pixels.
        If _Style = 4 Then
            'ボタン色で塗りつぶす
            Using b As Brush = New SolidBrush(c)
                pevent.Graphics.FillRectangle(b, rc)
            End Using
            Dim rc2 As Rectangle

            '上側
            rc2 = rc
            rc2.Inflate(-1, -1)
            ' The strip is 3 pixels high starting one pixel inside rc, and its vertical gradient
            ' fades from opaque white at the top to transparent.
            rc2.Height = 3
            Using b As Brush = New Drawing2D.LinearGradientBrush(rc2, _
                Color.FromArgb(255, Color.White), _
                Color.FromArgb(0, Color.White), _
                Drawing2D.LinearGradientMode.Vertical)
                Using region As Region = New Region(rc2)
                    pevent.Graphics.FillRegion(b, region)
                End Using
            End Using

            '左側
            rc2 = rc
            rc2.Inflate(-1, -1)
            ' Same highlight on the left side, 3 pixels wide and fading horizontally.
            rc2.Width = 3
            Using b As Brush = New Drawing2D.LinearGradientBrush(rc2, _
                Color.FromArgb(255, Color.White), _
                Color.FromArgb(0, Color.White), _
                Drawing2D.LinearGradientMode.Horizontal)
                Using region As Region = New Region(rc2)
                    pevent.Graphics.FillRegion(b, region)
                End Using
            End Using

            '下側と右側
            Using b As Brush = New Drawing2D.LinearGradientBrush(rc, _
                Color.FromArgb(192, c), _
                Color.FromArgb(255, CInt(Color.White.R / 3), CInt(Color.White.G / 3), CInt(Color.White.B / 3)), _
                Drawing2D.LinearGradientMode.ForwardDiagonal)
                ' The shadow brush runs diagonally from the key colour at alpha 192 to an opaque
                ' grey whose channels are each 255/3, that is 85.
                Dim rc2s As Rectangle
                Dim i As Integer
                rc2s = rc
                ' Each pass adds a strip ending at the bottom edge that is one row taller and one
                ' pixel narrower on the left, so they overlap: for rc height 39 they cover row 38,
                ' rows 37-38 and rows 36-38, and row 38, painted three times, is darkest.
                For i = 1 To 3
                    rc2s.X += 1
                    rc2s.Width -= 1
                    ' Y comes from rc.Height rather than rc.Bottom, so rc's press offset is not
                    ' included and is added back explicitly below.
                    rc2s.Y = rc.Height - i
                    If _btnState = ButtonState.Pressed Then
                        rc2s.Y += 1
                    End If
                    rc2s.Height = i
                    Using region As Region = New Region(rc2s)
                        pevent.Graphics.FillRegion(b, region)
                    End Using
                Next
                rc2s = rc
                ' Same stacking on the right edge: each pass covers the last 1, 2 and then 3
                ' columns, starting one pixel lower and one pixel shorter each time.
                For i = 1 To 3
                    rc2s.X = rc.Width - i
                    If _btnState = ButtonState.Pressed Then
                        rc2s.X += 1
                    End If
                    rc2s.Width = i
                    rc2s.Y += 1
                    rc2s.Height -= 1
                    Using region As Region = New Region(rc2s)
                        pevent.Graphics.FillRegion(b, region)
                    End Using
                Next
            End Using

            '白い色で枠を描く
            Using b As Brush = New Drawing2D.LinearGradientBrush(rc, _
                Color.FromArgb(0, Color.White), _
                Color.FromArgb(160, Color.White), _
                Drawing2D.LinearGradientMode.ForwardDiagonal)
                Dim rcF As Rectangle = rc
                ' This sheen reaches alpha 160 and is inset 3 pixels so it stays inside the
                ' highlight and shadow strips.
                rcF.Inflate(-3, -3)
                Using region As Region = New Region(rcF)
                    pevent.Graphics.FillRegion(b, region)
                End Using
            End Using
        End If

        ' Style 5 splits the face in two: the upper half gets a white gloss fading downward, and
        ' the lower half a faint white glow rising toward the bottom.
        If _Style = 5 Then
            'ボタン色で塗りつぶす
            Using b As Brush = New SolidBrush(c)
                pevent.Graphics.FillRectangle(b, rc)
            End Using

            Dim rc2 As Rectangle

            '上側
            rc2 = rc
            ' CInt rounds halves to even, so with rc height 39 the 19.5 becomes 20 and the upper
            ' half is 20 rows high.
            rc2.Height = CInt(rc2.Height / 2)
            Using b As Brush = New Drawing2D.LinearGradientBrush(rc2, _
                Color.FromArgb(255, Color.White), _
                Color.FromArgb(0, Color.White), _
                Drawing2D.LinearGradientMode.Vertical)
                ' The brush was built on the half before insetting, so the gradient spans the
                ' whole half while the fill stays 2 pixels inside it.
                rc2.Inflate(-2, -2)
                pevent.Graphics.FillRectangle(b, rc2)
            End Using

            '下側
            rc2 = rc
            ' With rc at Y 0 and height 39, the lower half starts at CInt(19.5) = 20 and is also
            ' 20 high.
            rc2.Y = CInt(rc2.Y + rc2.Height / 2)
            rc2.Height = CInt(rc2.Height / 2)
            Using b As Brush = New Drawing2D.LinearGradientBrush(rc2, _
                Color.FromArgb(0, Color.White), _
                Color.FromArgb(64, Color.White), _
                Drawing2D.LinearGradientMode.Vertical)
                rc2.Inflate(-2, -2)
                pevent.Graphics.FillRectangle(b, rc2)
            End Using
        End If

        ' Styles 6 and 7 draw a rounded key with a grey 2-pixel outline, a rounded white gloss
        ' across the upper part and a small elliptical glow near the bottom; 6 uses ratio 2
        ' corners and 7 the larger ratio 1.2 corners.
        If _Style = 6 OrElse _Style = 7 Then
            Dim rc2 As Rectangle = rc
            rc2.Inflate(-1, -1)
            Dim path As Drawing2D.GraphicsPath
            If _Style = 6 Then
                path = GetRoundRectGraphicsPath(rc2, 2)
            Else
                path = GetRoundRectGraphicsPath(rc2, 1.2)
            End If

            'ボタン色で塗りつぶす
            Using b As Brush = New SolidBrush(c)
                pevent.Graphics.FillPath(b, path)
            End Using

            '灰色で縁を描く
            Using b As Pen = New Pen(Color.Gray, 2)
                pevent.Graphics.DrawPath(b, path)
            End Using
            path.Dispose()

            rc2 = rc
            Dim sz As Size

            ' sz only sets the gloss inset: a quarter of its width becomes the left margin, and
            ' half of it is taken off the width.
            If _Style = 6 Then
                rc2.X += 1
                rc2.Y += 1
                rc2.Width -= 3
                rc2.Height -= 3

                ' For an 80x40 key in style 6 (rc 79x39), rc2 becomes 1,1,76,36 and sz is
                ' CInt(36/2.2) = 16.
                If rc2.Width < rc2.Height Then
                    sz = New Size(CInt(rc2.Width / 2.2), CInt(rc2.Width / 2.2))
                Else
                    sz = New Size(CInt(rc2.Height / 2.2), CInt(rc2.Height / 2.2))
                End If
            Else
                rc2.X += 1
                rc2.Y += 1
                rc2.Width -= 2
                rc2.Height -= 2

                If rc2.Width < rc2.Height Then
                    sz = New Size(CInt(rc2.Width / 1.2), CInt(rc2.Width / 1.2))
                Else
                    sz = New Size(CInt(rc2.Height / 1.2), CInt(rc2.Height / 1.2))
                End If
            End If

            ' Continuing that example: X = 1 + 16/4 = 5, Y = 4, Width = 76 - 8 = 68 and Height =
            ' CInt(14.4) = 14, so the gloss covers about the top two fifths.
            rc2.X = CInt(rc2.X + sz.Width / 4)
            rc2.Y += 3
            rc2.Width = CInt(rc2.Width - sz.Width / 2)
            rc2.Height = CInt(rc2.Height * 2 / 5)

            ' Ratio 1.1 makes the corner ellipse almost as tall as the gloss (14/1.1 rounds to
            ' 13), giving nearly semicircular ends.
            path = GetRoundRectGraphicsPath(rc2, 1.1)

            '角の丸い白い長方形を描く
            Using b As Brush = New Drawing2D.LinearGradientBrush(rc2, _
                Color.FromArgb(223, Color.White), _
                Color.FromArgb(0, c), _
                Drawing2D.LinearGradientMode.Vertical)
                pevent.Graphics.FillPath(b, path)
            End Using

            path.Dispose()

            ' Bottom glow for rc 79x39: Y = CInt(28.86) = 29, width CInt(75/2) = 38 (37.5 rounds
            ' to even), height CInt(35/5) = 7 and X = 2 + 19 = 21, so a 38x7 ellipse roughly
            ' centred across the key.
            rc2 = rc
            rc2.X += 2
            rc2.Y = CInt(rc2.Height * 3.7 / 5)
            rc2.Width -= 4
            rc2.Height -= 4
            rc2.Width = CInt(rc2.Width / 2)
            rc2.Height = CInt(rc2.Height * 1 / 5)
            rc2.X = CInt(rc2.X + (rc2.Width / 2))

            ' The glow's gradient runs from transparent key colour at the top to faint white at
            ' the bottom.
            Using b As Brush = New Drawing2D.LinearGradientBrush(rc2, _
                Color.FromArgb(0, c), _
                Color.FromArgb(32, Color.White), _
                Drawing2D.LinearGradientMode.Vertical)
                pevent.Graphics.FillEllipse(b, rc2)
            End Using
        End If

        ' Style 8 stacks three rounded rectangles with ratio 3.5 (key colour, white inset 2, key
        ' colour inset 4), leaving a 2-pixel white ring, then adds a gloss on the upper half of
        ' the area inset 6.
        If _Style = 8 Then
            Dim rc2 As Rectangle = rc
            Dim path As Drawing2D.GraphicsPath
            path = GetRoundRectGraphicsPath(rc2, 3.5)

            'ボタン色で塗りつぶす
            Using b As Brush = New SolidBrush(c)
                pevent.Graphics.FillPath(b, path)
            End Using

            path.Dispose()
            rc2 = rc
            rc2.Inflate(-2, -2)

            '白い色で塗りつぶす
            path = GetRoundRectGraphicsPath(rc2, 3.5)

            Using b As Brush = New SolidBrush(Color.White)
                pevent.Graphics.FillPath(b, path)
            End Using

            path.Dispose()
            rc2 = rc
            rc2.Inflate(-4, -4)

            'ボタン色で塗りつぶす
            path = GetRoundRectGraphicsPath(rc2, 3.5)

            Using b As Brush = New SolidBrush(c)
                pevent.Graphics.FillPath(b, path)
            End Using

            path.Dispose()

            rc2 = rc
            rc2.Inflate(-6, -6)
            Dim sz As Size

            ' The corner size comes from the full inset area before its height is halved: for rc
            ' 79x39, 67x27 gives CInt(27/3.5) = 8, and then the height becomes CInt(13.5) = 14.
            If rc2.Width < rc2.Height Then
                sz = New Size(CInt(rc2.Width / 3.5), CInt(rc2.Width / 3.5))
            Else
                sz = New Size(CInt(rc2.Height / 3.5), CInt(rc2.Height / 3.5))
            End If

            rc2.Height = CInt(rc2.Height / 2)
            ' The Size overload is used so the corners follow the full-height ratio rather than
            ' the halved rectangle.
            path = GetRoundRectGraphicsPath(rc2, sz)

            Using b As Brush = New Drawing2D.LinearGradientBrush(rc2, _
                Color.FromArgb(223, Color.White), _
                Color.FromArgb(0, c), _
                Drawing2D.LinearGradientMode.Vertical)
                pevent.Graphics.FillPath(b, path)
            End Using

            path.Dispose()
        End If

        ' Style 9 draws a round or oval key with two radial gradients: an outer ellipse lit near
        ' the upper left and an inner ellipse lit near the lower right.
        If _Style = 9 Then
            '円を塗りつぶす
            Dim path As New Drawing2D.GraphicsPath()
            path.AddEllipse(rc)
            Using b As New Drawing2D.PathGradientBrush(path)
                b.SurroundColors = New Color() {c}
                If _btnState = ButtonState.Pressed Then
                    ' CenterPoint is 18% of the width and height measured from the client origin,
                    ' plus 1 when pressed; for 79x39 that is about (14.22, 7.02).
                    b.CenterPoint = New PointF(CType(rc.Width * 0.18 + 1, Single), CType(rc.Height * 0.18 + 1, Single))
                Else
                    b.CenterPoint = New PointF(CType(rc.Width * 0.18, Single), CType(rc.Height * 0.18, Single))
                End If
                b.CenterColor = Color.FromArgb(240, Color.White)
                pevent.Graphics.FillEllipse(b, rc)
            End Using
            path.Dispose()

            '枠を作る
            path = New Drawing2D.GraphicsPath()
            ' The inner ellipse margin is 10% of the shorter side: for 79x39, 3.9 rounds to 4,
            ' giving rcC = 4,4,71,31.
            Dim margin As Integer = 0
            If rc.Width < rc.Height Then
                margin = CType(rc.Width * 0.1, Integer)
            Else
                margin = CType(rc.Height * 0.1, Integer)
            End If
            Dim rcC As New Rectangle(margin, margin, rc.Width - margin * 2, rc.Height - margin * 2)
            If _btnState = ButtonState.Pressed Then
                rcC.X += 1
                rcC.Y += 1
            End If
            path.AddEllipse(rcC)
            '枠を白で描く
            Using b As New Drawing2D.PathGradientBrush(path)
                b.SurroundColors = New Color() {c}
                If _btnState = ButtonState.Pressed Then
                    ' The inner highlight sits at 95% of rcC's size, near its lower right; for
                    ' 71x31 that is about (67.45, 29.45).
                    b.CenterPoint = New PointF(CType(rcC.Width * 0.95 + 1, Single), CType(rcC.Height * 0.95 + 1, Single))
                Else
                    b.CenterPoint = New PointF(CType(rcC.Width * 0.95, Single), CType(rcC.Height * 0.95, Single))
                End If
                b.CenterColor = Color.FromArgb(200, Color.White)
                pevent.Graphics.FillEllipse(b, rcC)
            End Using
            path.Dispose()
        End If

        '画像がある場合は描画する
        If Me.Image IsNot Nothing Then
            '画像を置くポイント取得
            Dim ptImg As PointF
            ' Centres the image after scaling both sides by GlobalValue.gScaleFont: an 80x40 key
            ' with a 16x16 image and factor 1.5 draws it 24x24 at (28, 8). The image is drawn over
            ' the style shapes and under the text.
            ptImg.X = CSng((Me.ClientRectangle.Width - (Me.Image.Width * GlobalValue.gScaleFont)) / 2)
            ptImg.Y = CSng((Me.ClientRectangle.Height - (Me.Image.Height * GlobalValue.gScaleFont)) / 2)

            '押された時のボタン押下処理に対して画像をずらして置かせる記述
            If _btnState = ButtonState.Pressed Then
                ptImg.X += 1
                ptImg.Y += 1
            End If

            pevent.Graphics.DrawImage(Me.Image, ptImg.X, ptImg.Y, _
                                     Me.Image.Width * GlobalValue.gScaleFont, _
                                     Me.Image.Height * GlobalValue.gScaleFont)  'ボタンに画像を描画する
        End If

        '描画領域
        Dim rcText As RectangleF = Me.ClientRectangle
        ' A zero-sized client area stops here; otherwise the text is drawn last so it sits over
        ' the shapes and image.
        If rcText.Width <= 0 Or rcText.Height <= 0 Then Exit Sub

        'テキスト描画の領域
        rcText.X -= 10
        rcText.Width += 20

        pevent.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        ' Every caption branch picks the text colour the same way: system ControlText for
        ' StyleNormal, otherwise ForeColor; disabled keys use ControlPaint.DrawStringDisabled
        ' instead.
        Select Case _ButtonCaptionType
            Case 4
                Dim sfTemp As New StringFormat
                With sfTemp
                    .LineAlignment = StringAlignment.Center
                    .Alignment = StringAlignment.Center
                End With

                Dim strTemp As String
                ' Each caption gets a half-width, half-height cell: at scale 1 on an 80x40 key,
                ' caption 1 is lower left at (3,18), 2 upper left at (3,4), 3 lower right at
                ' (36,18) and 4 upper right at (36,3).
                For i As Integer = 1 To 4 ' 4 Caption
                    rcText = Me.ClientRectangle
                    strTemp = _CaptionText(i)

                    Select Case i
                        Case 1 '1st
                            rcText.Y = rcText.Height / 2
                            rcText.X = rcText.X + (3 * GlobalValue.gScaleFont)
                            rcText.Y = rcText.Y - (2 * GlobalValue.gScaleFont)
                        Case 2 '2nd
                            rcText.X = rcText.X + (3 * GlobalValue.gScaleFont)
                            rcText.Y = rcText.Y + (4 * GlobalValue.gScaleFont)
                        Case 3 '3rd
                            rcText.Y = rcText.Height / 2
                            rcText.X = rcText.Width / 2
                            rcText.X = rcText.X - (4 * GlobalValue.gScaleFont)
                            rcText.Y = rcText.Y - (2 * GlobalValue.gScaleFont)
                        Case 4 '4th
                            rcText.X = rcText.Width / 2
                            rcText.X = rcText.X - (4 * GlobalValue.gScaleFont)
                            rcText.Y = rcText.Y + (3 * GlobalValue.gScaleFont)
                    End Select

                    rcText.Width = rcText.Width / 2
                    rcText.Height = rcText.Height / 2

                    If Me.Enabled Then
                        If _btnState = ButtonState.Pressed Then
                            rcText.X = rcText.X + 1
                            rcText.Y = rcText.Y + 1
                        End If

                        Dim tcText As Color
                        If _Style = StyleEnum.StyleNormal Then
                            tcText = System.Drawing.SystemColors.ControlText
                        Else
                            tcText = Me.ForeColor
                        End If

                        Using b As New SolidBrush(tcText)
                            '文字が"ろ"記号」の場合Courier New(英語フォント)を用いる
                            If _CaptionText(3) = "ろ" AndAlso i = 1 Then
                                Using fnt As New Font("Courier New", Me.Font.Size)
                                    pevent.Graphics.DrawString(strTemp, fnt, b, rcText, sfTemp)
                                End Using
                            Else
                                pevent.Graphics.DrawString(strTemp, Me.Font, b, rcText, sfTemp)
                            End If
                        End Using
                    Else
                        System.Windows.Forms.ControlPaint.DrawStringDisabled(pevent.Graphics, strTemp, Me.Font, _
                                      SystemColors.ControlLightLight, rcText, sfTemp)
                    End If
                Next

            Case 2 'Fx, Page, Home, End, Break, SysRq, Ctrl key; 2-text
                Dim stf As New StringFormat
                With stf
                    .LineAlignment = StringAlignment.Center
                    .Alignment = StringAlignment.Center
                End With

                Dim txt As String
                Dim fn As Font
                For i As Integer = 1 To 2 ' 2 text
                    rcText = Me.ClientRectangle
                    rcText.X -= 10
                    rcText.Width += 20
                    txt = _CaptionText(i)
                    ' A fresh copy of the control font is made for each caption and disposed at
                    ' the end of each pass, so the enlargement below never changes Me.Font.
                    fn = New Font(Me.Font.Name, Me.Font.Size)

                    Select Case i
                        Case 1 '1st
                            ' A "Caps" caption is squeezed to 80% width, and its layout width is
                            ' divided by 0.8 so it still spans the key after the transform (80
                            ' becomes 100, drawn as 80). Because the rectangle is rebuilt from
                            ' ClientRectangle, it loses the 10-pixel widening.
                            If txt.StartsWith("Caps") Then
                                pevent.Graphics.ScaleTransform(0.8, 1)
                                rcText = New Rectangle(Me.ClientRectangle.X, Me.ClientRectangle.Y + 2, Me.ClientRectangle.Width / 0.8, Me.ClientRectangle.Height)
                            ElseIf txt.StartsWith("Pause") OrElse txt.StartsWith("PrtSc") Then
                                rcText.Y += (2 * GlobalValue.gScaleY)
                            Else
                                ' Any other first caption moves down 4 units of gScaleY and grows
                                ' by 5 units of gScaleFont.
                                rcText.Y += (4 * GlobalValue.gScaleY)
                                fn.Dispose()
                                fn = New Font(Me.Font.Name, Me.Font.Size + (5 * GlobalValue.gScaleFont))
                            End If
                        Case 2 '2nd
                            ' The second caption starts at half height, and with the height halved
                            ' below it fills the lower half.
                            rcText.Y = rcText.Height / 2

                            If txt.StartsWith("英数") Then
                                ' ScaleTransform multiplies into the Graphics transform, which
                                ' this method does not reset: after a "Caps" first caption the
                                ' 1.25 factor brings the horizontal scale back to 1.0, and
                                ' otherwise it stretches the text to 125%.
                                pevent.Graphics.ScaleTransform(1.25, 1)
                                rcText = Me.ClientRectangle
                                rcText.X -= 10
                                rcText.Width += 20
                                rcText.Y = rcText.Height / 2

                                rcText.Y = rcText.Y - (2 * GlobalValue.gScaleY)
                            End If

                            If txt.StartsWith("Break") OrElse txt.StartsWith("SysRq") Then
                                rcText.Y -= (1 * GlobalValue.gScaleY)
                            End If
                    End Select

                    rcText.Height = rcText.Height / 2

                    If Me.Enabled Then
                        If _btnState = ButtonState.Pressed Then
                            rcText.X = rcText.X + 1
                            rcText.Y = rcText.Y + 1
                        End If

                        Dim tcText As Color
                        If _Style = StyleEnum.StyleNormal Then
                            tcText = System.Drawing.SystemColors.ControlText
                        Else
                            tcText = Me.ForeColor
                        End If

                        Using b As New SolidBrush(tcText)
                            pevent.Graphics.DrawString(txt, fn, b, rcText, stf)
                        End Using
                    Else
                        System.Windows.Forms.ControlPaint.DrawStringDisabled(pevent.Graphics, txt, fn, _
                                      SystemColors.ControlLightLight, rcText, stf)
                    End If
                    fn.Dispose()
                Next

                ' Pause and PrtSc keys get a 2-pixel bar across the middle, inset 5 pixels from
                ' each side; on a 40-high key it starts at Y 19, moved one pixel right and down
                ' when pressed.
                If _CaptionText(1).StartsWith("Pause") OrElse _CaptionText(1).StartsWith("PrtSc") Then
                    Dim tcText As Color
                    If _Style = StyleEnum.StyleNormal Then
                        tcText = System.Drawing.SystemColors.ControlText
                    Else
                        tcText = Me.ForeColor
                    End If

                    Using b As New SolidBrush(tcText)
                        If _btnState = ButtonState.Pressed Then 'If ButtonState, pushed down
                            pevent.Graphics.FillRectangle(b, 5 + 1, CSng(Me.Height / 2) - 1 + 1, Me.Width - 10, 2)
                        Else
                            pevent.Graphics.FillRectangle(b, 5, CSng(Me.Height / 2) - 1, Me.Width - 10, 2)
                        End If
                    End Using
                End If

            Case Else ' 1 Text
                Dim sf As New StringFormat
                With sf
                    .LineAlignment = StringAlignment.Center
                    .Alignment = StringAlignment.Center
                End With

                'テキストがある場合は、その描画
                If Me.Enabled Then
                    If _btnState = ButtonState.Pressed Then
                        rcText.X = rcText.X + 1
                        rcText.Y = rcText.Y + 1
                    End If

                    Dim tcText As Color
                    If _Style = StyleEnum.StyleNormal Then
                        tcText = System.Drawing.SystemColors.ControlText
                    Else
                        tcText = Me.ForeColor
                    End If

                    Using b As New SolidBrush(tcText)
                        ' A Text beginning with "漢字" is replaced by a fixed three-line label, and
                        ' the rest of Text is not drawn.
                        If Me.Text.StartsWith("漢字") = True Then
                            '文字位置変更
                            sf.Alignment = StringAlignment.Center
                            pevent.Graphics.DrawString("半／" & vbCrLf & "／全" & vbCrLf & "漢字", Me.Font, b, rcText, sf)
                        Else
                            pevent.Graphics.DrawString(Me.Text, Me.Font, b, rcText, sf)
                        End If

                    End Using
                Else
                    System.Windows.Forms.ControlPaint.DrawStringDisabled(pevent.Graphics, Me.Text, Me.Font, _
                                      SystemColors.ControlLightLight, rcText, sf)
                End If

                ' The "Lock" hint is added only below this font size (13.9 times gScaleFont) and
                ' only for texts containing "Shift" or equal to exactly "Ctrl" or "Alt".
                If Me.Font.Size < (13.9 * GlobalValue.gScaleFont) Then
                    If Me.Text.IndexOf("Shift") >= 0 OrElse Me.Text = "Ctrl" OrElse Me.Text = "Alt" Then
                        Dim sf2 As New StringFormat
                        With sf2
                            .LineAlignment = StringAlignment.Center
                            .Alignment = StringAlignment.Center
                        End With
                        'テキストがある場合は、その描画
                        If Me.Enabled Then
                            If _btnState = ButtonState.Pressed Then
                                rcText.X = rcText.X + 1
                                rcText.Y = rcText.Y + 1
                            End If

                            Dim tcText As Color
                            If _Style = StyleEnum.StyleNormal Then
                                tcText = System.Drawing.SystemColors.ControlText
                            Else
                                tcText = Me.ForeColor
                            End If

                            Using b As New SolidBrush(tcText), fnt As New Font("Courier New", (7 * GlobalValue.gScaleFont))
                                ' Two leading line breaks push "Lock" below the centred main text
                                ' within the same rectangle.
                                pevent.Graphics.DrawString(vbCrLf & vbCrLf & "Lock", fnt, b, rcText, sf2)
                            End Using
                        Else
                            Using fnt As New Font("Courier New", (7 * GlobalValue.gScaleFont))
                                System.Windows.Forms.ControlPaint.DrawStringDisabled(pevent.Graphics, vbCrLf & vbCrLf & "Lock", fnt, _
                                              SystemColors.ControlLightLight, rcText, sf2)
                            End Using
                        End If
                    End If
                End If

        End Select

    End Sub

    ''' <summary>角の丸い長方形の図形を返す</summary>
    ''' <param name="rc">長方形</param>
    ''' <param name="DivValue">楕円の大きさを決定する値</param>
    ''' <returns>丸い長方形を描くためのGraphicsPath</returns>
    Private Function GetRoundRectGraphicsPath(ByVal rc As Rectangle, ByVal DivValue As Single) As Drawing2D.GraphicsPath
        '楕円の大きさ
        Dim szEllipse As Size
        ' The corner ellipse is the shorter side divided by DivValue and rounded by CInt: a 77x37
        ' rectangle with DivValue 2 gives 18x18 (18.5 rounds to even), and a DivValue of 1 would
        ' make the corners as large as the shorter side.
        If rc.Width < rc.Height Then
            szEllipse = New Size(CInt(rc.Width / DivValue), CInt(rc.Width / DivValue))
        Else
            szEllipse = New Size(CInt(rc.Height / DivValue), CInt(rc.Height / DivValue))
        End If

        'パスの作成
        Return GetRoundRectGraphicsPath(rc, szEllipse)
    End Function

    ''' <summary>角の丸い長方形の図形を返す</summary>
    ''' <param name="rc">長方形</param>
    ''' <param name="sz">丸く切り取る大きさ</param>
    ''' <returns>丸い長方形を描くためのGraphicsPath</returns>
    Private Function GetRoundRectGraphicsPath(ByVal rc As Rectangle, ByVal sz As Size) As Drawing2D.GraphicsPath
        Dim path As New Drawing2D.GraphicsPath()
        path.FillMode = Drawing2D.FillMode.Winding
        ' The arcs go clockwise from the top right around all four corners; AddArc joins each arc
        ' to the previous point with a straight line, which forms the right, bottom and left
        ' edges. The caller owns the returned path and must dispose it.
        path.AddArc(rc.Right - sz.Width, rc.Top, sz.Width, sz.Height, 270, 90)
        path.AddArc(rc.Right - sz.Width, rc.Bottom - sz.Height, sz.Width, sz.Height, 0, 90)
        path.AddArc(rc.Left, rc.Bottom - sz.Height, sz.Width, sz.Height, 90, 90)
        path.AddArc(rc.Left, rc.Top, sz.Width, sz.Height, 180, 90)
        ' Repeating the first arc draws the straight top edge from the top-left corner back to the
        ' top right, closing the outline without CloseFigure.
        path.AddArc(rc.Right - sz.Width, rc.Top, sz.Width, sz.Height, 270, 90)

        Return path
    End Function

    ''' <summary>
    ''' Works at design time only: it removes the listed properties from the property grid, but they
    ''' remain on the control, and OnPaint still draws Image when it is set from code.
    ''' </summary>
    Friend Class LabelExKeyboardButtonDesigner
        Inherits System.Windows.Forms.Design.ControlDesigner

        Protected Overrides Sub PostFilterProperties(ByVal Properties As System.Collections.IDictionary)

            ' Runs after the base filtering, so these removals apply to the final property set;
            ' IDictionary.Remove leaves the dictionary unchanged if a name is absent.
            Properties.Remove("FlatStyle")
            Properties.Remove("Image")
            Properties.Remove("ImageAlign")
            Properties.Remove("ImageIndex")
            Properties.Remove("ImageKey")
            Properties.Remove("ImageList")

        End Sub

    End Class

End Class
