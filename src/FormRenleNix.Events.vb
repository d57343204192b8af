' An on-screen keyboard form: clicks on KeyPadButton controls in the _Buttons grid become
' virtual-key codes passed to SendKeys.SendInput, along with sticky Shift, Ctrl, Alt and Win flags
' that a modifier click toggles and any other key clears. A timer follows the foreground window,
' joins this thread's input to it, hands focus back when the form itself comes forward, and polls
' the lock-key LEDs and IME open state. Context-menu handlers change the title bar, background,
' button style, colours, LED colour and key sound, and save each choice through PutIniStr. Colour
' changes flow through SetColorProperty and then SetButtonProperty, which repaints the buttons and
' reapplies modifier highlights through ControlKeyOnOff.
Partial Public Class FormRenleNix
    Inherits System.Windows.Forms.Form

    ' ウィンドウが閉じられるとき( END または ALT+F4 ｷｰ を含む)
    Private Sub FormRenleNix_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' タイマー停止
        Timer1.Enabled = False

        ' 最小化を通常に戻す
        If Not Me.WindowState = FormWindowState.Normal Then Me.WindowState = FormWindowState.Normal
        ' 位置を記録する
        PutIniStr("General", "Left", Me.Location.X.ToString, "")
        ' Both coordinates are read after the window state was forced back to Normal, so a
        ' minimized form saves its restored position rather than its minimized one.
        PutIniStr("General", "Top", Me.Location.Y.ToString, "")

    End Sub

    ' キーボードボタンクリック
    Private Sub Button_Click(sender As System.Object, e As System.EventArgs)
        Dim LabelExButton As KeyPadButton
        ' The handler has no Handles clause and casts sender directly, so it must only be attached
        ' to KeyPadButton instances; any other sender makes CType throw.
        LabelExButton = CType(sender, KeyPadButton)

        Dim KeyCode As Integer = LabelExButton.Key

        ' The four modifier keys only flip their sticky flag and highlight and send nothing; every
        ' other key is sent with whatever flags are currently set.
        Select Case KeyCode
            Case Keys.ShiftKey
                _ShiftStatus = Not _ShiftStatus
                ControlKeyOnOff(KeyCode, _ShiftStatus)

            Case Keys.ControlKey
                _CtrlStatus = Not _CtrlStatus
                ControlKeyOnOff(KeyCode, _CtrlStatus)

            Case Keys.LMenu
                _AltStatus = Not _AltStatus
                ControlKeyOnOff(KeyCode, _AltStatus)

            Case Keys.LWin
                _LWinStatus = Not _LWinStatus
                ControlKeyOnOff(KeyCode, _LWinStatus)

            Case Else
                ' 入力処理
                Dim VkCode As Integer = KeyCode

                ' With NumLock off, numeric-pad keys are remapped to their navigation meaning, as
                ' a physical keypad would behave; e.g. NumPad8 becomes Keys.Up and Decimal becomes
                ' Keys.Delete. With NumLock on, VkCode stays equal to KeyCode.
                Select Case System.Windows.Forms.Control.IsKeyLocked(Keys.NumLock)
                    Case False
                        ' テンキーモード
                        Select Case KeyCode
                            Case Keys.NumPad7 : VkCode = Keys.Home    ' 7 
                            Case Keys.NumPad8 : VkCode = Keys.Up      ' 8 
                            Case Keys.NumPad9 : VkCode = Keys.PageUp  ' 9 
                            Case Keys.NumPad4 : VkCode = Keys.Left    ' 4 
                            ' NumPad5 has no navigation meaning here, so VkCode becomes 0 and that
                            ' value is passed on to SendInput.
                            Case Keys.NumPad5 : VkCode = 0            ' 5 
                            Case Keys.NumPad6 : VkCode = Keys.Right   ' 6 
                            Case Keys.NumPad1 : VkCode = Keys.End     ' 1 
                            Case Keys.NumPad2 : VkCode = Keys.Down    ' 2 
                            Case Keys.NumPad3 : VkCode = Keys.PageDown ' 3 
                            Case Keys.NumPad0 : VkCode = Keys.Insert  ' 0 
                            Case Keys.Decimal : VkCode = Keys.Delete  ' . 
                        End Select
                End Select

                ' With sticky Ctrl on, Pause is replaced by Keys.Cancel, and the Ctrl flag is
                ' cleared before the send, so Cancel goes out without the Ctrl modifier.
                If _CtrlStatus Then
                    If KeyCode = Keys.Pause Then
                        VkCode = Keys.Cancel   ' Ctrl+BREAK
                        _CtrlStatus = False
                    End If
                End If

                ' The send happens first, then the optional click sound, then the release of all
                ' modifiers, so the flags apply to exactly this one keystroke.
                SendKeys.SendInput(VkCode, _ShiftStatus, _CtrlStatus, _AltStatus, _LWinStatus)

                If _KeySound Then
                    ' The click sound is a stream resource; WaitToComplete blocks the UI thread
                    ' until playback ends, playback errors are swallowed, and the stream is closed
                    ' either way.
                    Dim st As System.IO.Stream = My.Resources.Key
                    Try
                        My.Computer.Audio.Play(st, AudioPlayMode.WaitToComplete)
                    Catch ex As Exception
                    End Try
                    st.Close()
                End If

                ' オートキーアップ(CapsLock,NumLock,ScrolLock 以外)
                _ShiftStatus = False
                ' Clearing every flag and un-highlighting all four modifier keys after a normal
                ' key keeps the sticky modifiers single-use.
                _CtrlStatus = False
                _AltStatus = False
                _LWinStatus = False
                ControlKeyOnOff(Keys.ShiftKey, _ShiftStatus)
                ControlKeyOnOff(Keys.ControlKey, _CtrlStatus)
                ControlKeyOnOff(Keys.LMenu, _AltStatus)
                ControlKeyOnOff(Keys.LWin, _LWinStatus)
        End Select

    End Sub

    ' コントロールキーのオンオフ表示
    Private Sub ControlKeyOnOff(ByVal KeyCode As Integer, ByVal OnOff As Boolean)
        ' Scans the whole 10 by 17 grid and skips empty slots, so gaps in a row are tolerated
        ' here. Every button whose Key matches is recoloured, so duplicated keys such as two Shift
        ' buttons light up together.
        For i As Integer = 0 To 9
            For j As Integer = 0 To 16
                If _Buttons(i, j) IsNot Nothing Then
                    Dim button As KeyPadButton = _Buttons(i, j)
                    If _Buttons(i, j).Key = KeyCode Then
                        ' When on, lock colours come straight from the two lock colour pickers,
                        ' and the press colour equals the back colour, so pressing a locked key
                        ' shows no change. When off, the current scheme colours are restored.
                        If OnOff Then
                            button.ForeColor = ToolStripButtonExColorLockForeColor.PaintColor
                            button.ButtonColor = ToolStripButtonExColorLockBackColor.PaintColor
                            button.PressColor = ToolStripButtonExColorLockBackColor.PaintColor
                        Else
                            button.ForeColor = _ForeColor
                            button.ButtonColor = _ButtonColor
                            button.PressColor = _PressColor
                        End If
                        button.Invalidate()
                    End If
                End If
            Next j
        Next i
    End Sub

    ' タイマー
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Static values are initialised once, on the first tick: this form's own UI thread id,
        ' with 0 passed for the process-id argument.
        Static curThreadId As Integer = GetWindowThreadProcessId(Me.Handle, 0)

        ' キー入力のフォーカスの設定
        Static hWndTarget As IntPtr = IntPtr.Zero

        Dim activehWnd As IntPtr = GetForegroundWindow
        ' hWndTarget remembers the last foreground window seen. If this form has come forward and
        ' a target is known, foreground is handed back to that window so keystrokes keep going to
        ' it.
        If activehWnd = Me.Handle AndAlso Not hWndTarget = IntPtr.Zero Then
            ' 自ウィンドウがアクティブなら直前のウィンドウをアクティブに戻す
            SetForegroundWindow(hWndTarget)
        ElseIf activehWnd <> hWndTarget Then
            ' キーボード入力を有効にする
            Dim dwThreadID As Integer = GetWindowThreadProcessId(activehWnd, 0)
            ' Joins this thread's input to the foreground window's thread so key state and focus
            ' are shared; this runs only when the foreground window changes, and the previous
            ' target's thread is detached first.
            If hWndTarget <> IntPtr.Zero Then AttachThreadInput(curThreadId, GetWindowThreadProcessId(hWndTarget, 0), False)
            AttachThreadInput(curThreadId, dwThreadID, True)
            hWndTarget = activehWnd
        End If

        ' 自ウィンドウがアクティブなら Alt+Tab を送信してフォーカスを移す
        Static IsAltTabSent As Boolean = False

        ' Foreground is read again after the possible SetForegroundWindow above. If the form is
        ' still in front, Alt+Tab is sent (Tab with only the Alt flag set) once; IsAltTabSent
        ' blocks repeats on every tick until some other window becomes foreground.
        Dim activeWindowHandle As IntPtr = GetForegroundWindow()
        If Me.Handle = activeWindowHandle Then
            If Not IsAltTabSent Then
                SendKeys.SendInput(Keys.Tab, False, False, True, False)
                IsAltTabSent = True
            End If
        Else
            IsAltTabSent = False
        End If

        ' NumLock
        If Control.IsKeyLocked(System.Windows.Forms.Keys.NumLock) Then
            ' The LEDs are polled every tick, so lock changes made on a physical keyboard show up
            ' too; _LedOn is the image chosen in the LED menu.
            PictureBox_NumLock.BackgroundImage = _LedOn
        Else
            PictureBox_NumLock.BackgroundImage = My.Resources.LEDnone
        End If

        ' CapsLock
        If Control.IsKeyLocked(System.Windows.Forms.Keys.CapsLock) Then
            PictureBox_CapsLock.BackgroundImage = _LedOn
        Else
            PictureBox_CapsLock.BackgroundImage = My.Resources.LEDnone
        End If

        ' ScrollLock
        If Control.IsKeyLocked(System.Windows.Forms.Keys.Scroll) Then
            PictureBox_ScrollLock.BackgroundImage = _LedOn
        Else
            PictureBox_ScrollLock.BackgroundImage = My.Resources.LEDnone
        End If

        ' The IME queries are made against the default IME window of the tracked target window,
        ' not this form.
        Dim imeWnd As Integer = ImmGetDefaultIMEWnd(hWndTarget)

        ' kanji
        Dim LangMode As Integer = SendMessageInt(imeWnd, &H283, 5, 0)   ' WM_IME_CONTROL, IMC_GETOPENSTATUS

        Static kanjiCurVal As Integer = 0

        ' kanjiCurVal is reset to 0 whenever the IME reports closed, so a stale conversion mode
        ' never survives a close.
        If LangMode = 0 Then
            kanjiCurVal = 0
        End If

        ' _PreKanji caches the last open state, so Kanji buttons are recoloured only on a change.
        ' SetButtonProperty sets it to -1 after repainting, which forces a recolour on the next
        ' tick. The buttons are highlighted only when the status is exactly 1.
        If _PreKanji <> LangMode Then
            _PreKanji = LangMode
            Call ControlKeyOnOff(Keys.KanjiMode, (LangMode = 1))
        End If

        ' latin
        If _PreKanji <> 0 Then
            ' The conversion mode is queried only while the cached open state is non-zero.
            Dim kanjimode As Integer = SendMessageInt(imeWnd, &H283, 1, 0)   ' WM_IME_CONTROL, IMC_GETCONVERSIONMODE
            If kanjiCurVal <> kanjimode Then
                kanjiCurVal = kanjimode
            End If
        End If

    End Sub

    ' フォームのコンテキストメニュー表示
    Private Sub PictureBox_Settings_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Settings.MouseDown
        ' Any mouse button pressed on the settings picture shows the menu anchored at its top-left
        ' corner.
        ContextMenuStrip_Settings.Show(PictureBox_Settings, 0, 0)
    End Sub

    ' タイトル表示を切り替える
    Private Sub ToolStripMenuItemTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemTitleOn.Click, ToolStripMenuItemTitleOff.Click
        If sender Is ToolStripMenuItemTitleOn Then
            ' A title bar means the FixedDialog border; it is saved as the string "True" or
            ' "False" from the comparison below.
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        End If
        PutIniStr("General", "Title", CStr(Me.FormBorderStyle = FormBorderStyle.FixedDialog), "")
        ' sender is Object, so Checked is resolved late-bound at run time.
        sender.Checked = True
    End Sub

    ' 背景形式を切り替える
    Private Sub ToolStripSplitBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSplitBack_00.Click, ToolStripSplitBack_01.Click
        ' The menu item name encodes the value in its last two characters; e.g.
        ' ToolStripSplitBack_01 gives "01", which gives 1. A name not ending in two digits makes
        ' CInt throw.
        Dim bt As Integer = CInt(Microsoft.VisualBasic.Right(CType(sender, System.Windows.Forms.ToolStripMenuItem).Name, 2))
        PutIniStr("General", "BackType", CStr(bt), "")
        sender.Checked = True
        _BackType = bt
        ' Rebuilding with IniSave True also writes the current back colour.
        MakeFormBackgroundImage(True)
    End Sub
    Private Sub ToolStripSplitBackColor_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSplitBackColor.Click
        Dim cd As New ColorDialog
        ' The dialog starts from the picker's current colour. The background is rebuilt, and its
        ' colour saved, even when the dialog is cancelled.
        cd.Color = sender.PaintColor
        If cd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            sender.PaintColor = cd.Color
        End If
        cd.Dispose()
        MakeFormBackgroundImage(True)
    End Sub

    ' 背景のイメージを作る
    Private Sub MakeFormBackgroundImage(ByVal IniSave As Boolean)
        If IniSave Then
            Dim cr As System.Drawing.Color = ToolStripSplitBackColor.PaintColor
            ' Saved as #RRGGBB with each byte padded to two hex digits; e.g. R=5, G=200, B=16
            ' gives "5", "C8", "10", which gives "#05C810". Alpha is dropped.
            PutIniStr("General", "BackColor", "#" & Hex(cr.R).PadLeft(2, "0"c) & Hex(cr.G).PadLeft(2, "0"c) & Hex(cr.B).PadLeft(2, "0"c), "")
        End If

        ' A picture loaded from a file is released too, which frees the file.
        If Me.BackgroundImage IsNot Nothing AndAlso Me.BackgroundImage IsNot _Bitmap Then Me.BackgroundImage.Dispose()
        ' The previous generated bitmap is released before a new one is made, so repeated rebuilds
        ' do not pile up GDI+ images.
        If _Bitmap IsNot Nothing Then
            _Bitmap.Dispose()
            _Bitmap = Nothing
        End If

        ' Type 0 looks for Background.BMP, JPG, JPEG, GIF, then PNG in the application folder, and
        ' the first existing file wins. A file that fails to load leaves no background, but the
        ' search still stops there.
        If _BackType = 0 Then
            Me.BackgroundImage = Nothing
            Dim ext() As String = {"BMP", "JPG", "JPEG", "GIF", "PNG"}
            Dim filename As String
            For i As Integer = 0 To UBound(ext)
                filename = "Background." & ext(i)
                If System.IO.File.Exists(GetAppPath() & filename) Then
                    Try
                        Me.BackgroundImageLayout = Windows.Forms.ImageLayout.Stretch
                        Me.BackgroundImage = Image.FromFile(GetAppPath() & filename)
                    Catch ex As Exception
                    End Try
                    Exit For
                End If
            Next i
        Else
            Me.BackgroundImageLayout = ImageLayout.None
            ' The bitmap matches the client area, which must be non-empty, since Bitmap rejects a
            ' zero width or height.
            _Bitmap = New Bitmap(Me.ClientRectangle.Width, Me.ClientRectangle.Height)
            Dim g2 As Graphics = Graphics.FromImage(_Bitmap)
            ' 背景のカラーを塗る
            g2.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            g2.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality
            Using br As New SolidBrush(ToolStripSplitBackColor.PaintColor)
                g2.FillRectangle(br, Me.ClientRectangle)
            End Using
            ' エッジ
            Dim rct As New Rectangle
            rct = Me.ClientRectangle
            ' Each pass shrinks the previous rectangle by one pixel per side and then forces
            ' height 1. Starting from (0,0,W,H), the lines fall at y=1,2,3,4 with x=1,2,3,4 and
            ' widths W-2, W-4, W-6, W-8, forming a top highlight that fades from opaque to clear
            ' white.
            For i As Integer = 1 To 4
                rct.Inflate(-1, -1)
                rct.Height = 1
                Using gb As New Drawing2D.LinearGradientBrush(rct, Color.FromArgb(255, Color.White), Color.FromArgb(0, Color.White), Drawing2D.LinearGradientMode.ForwardDiagonal)
                    Using re As New Region(rct)
                        g2.FillRegion(gb, re)
                    End Using
                End Using
            Next i
            rct = Me.ClientRectangle
            ' The same stepping with width forced to 1 draws the left highlight at x=1..4, with
            ' heights H-2 down to H-8.
            For i As Integer = 1 To 4
                rct.Inflate(-1, -1)
                rct.Width = 1
                Using gb As New Drawing2D.LinearGradientBrush(rct, Color.FromArgb(255, Color.White), Color.FromArgb(0, Color.White), Drawing2D.LinearGradientMode.ForwardDiagonal)
                    Using re As New Region(rct)
                        g2.FillRegion(gb, re)
                    End Using
                End Using
            Next i
            ' 左下から右上
            Using gb As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, Color.FromArgb(192, ToolStripSplitBackColor.PaintColor), Color.FromArgb(255, CInt(Color.White.R / 3), CInt(Color.White.G / 3), CInt(Color.White.B / 3)), Drawing2D.LinearGradientMode.ForwardDiagonal)
                rct = Me.ClientRectangle
                ' Bottom bands of height 1 to 4 all end at the bottom edge and overlap, so the
                ' lowest row is painted four times and comes out darkest. X moves right by one
                ' pixel each pass.
                For i As Integer = 1 To 4
                    rct.X = rct.X + 1
                    rct.Width = rct.Width - 1
                    rct.Y = Me.ClientRectangle.Height - i
                    rct.Height = i
                    Using re As New Region(rct)
                        g2.FillRegion(gb, re)
                    End Using
                Next i
                rct = Me.ClientRectangle
                For i As Integer = 1 To 4
                    ' The mirror of the bottom loop builds up the right edge, with strips of width
                    ' 1 to 4 ending at the right border.
                    rct.X = Me.ClientRectangle.Width - i
                    rct.Width = i
                    rct.Y = rct.Y + 1
                    rct.Height = rct.Height - 1
                    Using re As New Region(rct)
                        g2.FillRegion(gb, re)
                    End Using
                Next i
            End Using
            ' 右上から左下
            Using gb As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, Color.FromArgb(0, Color.White), Color.FromArgb(160, Color.White), Drawing2D.LinearGradientMode.ForwardDiagonal)
                ' A final diagonal gloss, from clear to alpha-160 white, covers the area inset 4
                ' pixels on every side, inside the edge bands.
                Dim rct2 As New Rectangle
                rct2 = Me.ClientRectangle
                rct2.X = rct2.X + 4
                rct2.Y = rct2.Y + 4
                rct2.Width = rct2.Width - 8
                rct2.Height = rct2.Height - 8
                Using re As New Region(rct2)
                    g2.FillRegion(gb, re)
                End Using
            End Using
            g2.Dispose()
            ' The form's background now points at _Bitmap, which is why the disposal at the top
            ' skips BackgroundImage when it is _Bitmap and frees it only through _Bitmap.
            Me.BackgroundImage = _Bitmap
        End If
    End Sub

    ' タスクトレイメニューの最小化
    Private Sub ToolStripMenuItemMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ' タスクトレイメニューの上部に移動
    Private Sub ToolStripMenuItemMoveTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemMoveTop.Click
        ' _TopBottomFg records which edge was chosen; the form is snapped to the top of the
        ' screen.
        _TopBottomFg = True
        Me.Top = 0
    End Sub

    ' タスクトレイメニューの下部に移動
    Private Sub ToolStripMenuItemMoveBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemMoveBottom.Click
        _TopBottomFg = False
        ' Uses the full bounds of the primary screen, so the form's lower edge meets that screen's
        ' lower edge.
        Me.Top = Screen.PrimaryScreen.Bounds.Height - Me.Height
    End Sub

    ' ボタンのタイプの変更
    Private Sub ToolStripMenuItemButtonType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemButtonType_00.Click, ToolStripMenuItemButtonType_01.Click, ToolStripMenuItemButtonType_02.Click, ToolStripMenuItemButtonType_03.Click, ToolStripMenuItemButtonType_04.Click, ToolStripMenuItemButtonType_05.Click, ToolStripMenuItemButtonType_06.Click, ToolStripMenuItemButtonType_07.Click, ToolStripMenuItemButtonType_08.Click, ToolStripMenuItemButtonType_09.Click
        ' Suffixes 00 to 09 become the button style, which SetButtonProperty casts to
        ' LabelExKeyboardButton.StyleEnum without a range check.
        Dim bt As Integer = CInt(Microsoft.VisualBasic.Right(CType(sender, System.Windows.Forms.ToolStripMenuItem).Name, 2))
        PutIniStr("Button", "Type", CStr(bt), "")
        sender.Checked = True
        _ButtonType = bt
        SetButtonProperty()
    End Sub

    ' ボタンの配色の変更
    Private Sub ToolStripMenuItemButtonColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemButtonColor_00.Click, ToolStripMenuItemButtonColor_01.Click, ToolStripMenuItemButtonColor_02.Click, ToolStripMenuItemButtonColor_03.Click, ToolStripMenuItemButtonColor_04.Click, ToolStripMenuItemButtonColor_05.Click, ToolStripMenuItemButtonColor_06.Click, ToolStripMenuItemButtonColor_07.Click, ToolStripMenuItemButtonColor_08.Click, ToolStripMenuItemButtonColor_99.Click
        ' Suffix 99 selects the custom colours. SetColorProperty must run before
        ' SetButtonProperty, because the latter reads the fields it fills.
        Dim bt As Integer = CInt(Microsoft.VisualBasic.Right(CType(sender, System.Windows.Forms.ToolStripMenuItem).Name, 2))
        PutIniStr("Button", "Color", CStr(bt), "")
        sender.Checked = True
        _ColorType = bt
        SetColorProperty()
        SetButtonProperty()
    End Sub

    ' ボタンの配色の変更
    Private Sub ToolStripButtonExColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExColorForeColor.Click, ToolStripButtonExColorBackColor.Click, ToolStripButtonExColorPressColor.Click
        Dim cd As New ColorDialog
        ' The custom pickers are only read by SetColorProperty under scheme 99, so under a preset
        ' scheme a new colour is stored in the picker but not shown on the buttons.
        cd.Color = sender.PaintColor
        If cd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            sender.PaintColor = cd.Color
            SetColorProperty()
            SetButtonProperty()
        End If
        cd.Dispose()
    End Sub

    ' ボタンの配色の変更(ロックキーの色)
    Private Sub ToolStripButtonExColorLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExColorLockForeColor.Click, ToolStripButtonExColorLockBackColor.Click
        Dim cd As New ColorDialog
        cd.Color = sender.PaintColor
        If cd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            sender.PaintColor = cd.Color
            ' The lock colours are read directly by ControlKeyOnOff, which SetButtonProperty calls
            ' at its end, so the new colours appear on held modifiers at once.
            SetColorProperty()
            SetButtonProperty()
            SaveLockColor()
        End If
        cd.Dispose()
    End Sub

    ' ロックキーカラーの保存
    Private Sub SaveLockColor()
        Dim cr As Color
        cr = ToolStripButtonExColorLockForeColor.PaintColor
        ' Same #RRGGBB format as the background colour, one key per lock colour.
        PutIniStr("Button", "ControlKeyLockForeColor", "#" & Hex(cr.R).PadLeft(2, "0"c) & Hex(cr.G).PadLeft(2, "0"c) & Hex(cr.B).PadLeft(2, "0"c), "")
        cr = ToolStripButtonExColorLockBackColor.PaintColor
        PutIniStr("Button", "ControlKeyLockBackColor", "#" & Hex(cr.R).PadLeft(2, "0"c) & Hex(cr.G).PadLeft(2, "0"c) & Hex(cr.B).PadLeft(2, "0"c), "")
    End Sub

    ' キー入力時のビープ
    Private Sub ToolStripMenuItemKeySound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemKeySoundOn.Click, ToolStripMenuItemKeySoundOff.Click
        sender.Checked = True
        ' The choice is saved as "True" or "False" from the Boolean.
        If sender Is ToolStripMenuItemKeySoundOn Then
            _KeySound = True
        Else
            _KeySound = False
        End If
        PutIniStr("General", "KeySound", CStr(_KeySound), "")
    End Sub

    ' LEDの色
    Private Sub ToolStripMenuItemLed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemLed_00.Click, ToolStripMenuItemLed_01.Click, ToolStripMenuItemLed_02.Click, ToolStripMenuItemLed_03.Click
        Dim bt As Integer = CInt(Microsoft.VisualBasic.Right(CType(sender, System.Windows.Forms.ToolStripMenuItem).Name, 2))
        PutIniStr("General", "LED", CStr(bt), "")
        sender.Checked = True
        ' Only suffixes 0 to 3 change _LedOn, though any suffix is saved. The new image appears on
        ' the next timer tick.
        Select Case bt
            Case 0 : _LedOn = My.Resources.LEDblack
            Case 1 : _LedOn = My.Resources.LEDblue
            Case 2 : _LedOn = My.Resources.LEDgreen
            Case 3 : _LedOn = My.Resources.LEDred
        End Select
    End Sub

    ' 色の設定
    Private Sub SetColorProperty()
        ' Scheme 0 and any unknown number fall to Case Else, giving light grey.
        Select Case _ColorType
            Case 1
                _ForeColor = Color.Black
                _ButtonColor = Color.Gray
                _PressColor = Color.DimGray
            Case 2
                _ForeColor = Color.Black
                _ButtonColor = Color.LimeGreen
                _PressColor = Color.DarkGreen
            Case 3
                _ForeColor = Color.Black
                _ButtonColor = Color.Pink
                _PressColor = Color.HotPink
            Case 4
                _ForeColor = Color.Black
                _ButtonColor = Color.SkyBlue
                _PressColor = Color.DeepSkyBlue
            Case 5
                _ForeColor = Color.White
                _ButtonColor = Color.RoyalBlue
                _PressColor = Color.Navy
            Case 6
                _ForeColor = Color.Black
                _ButtonColor = Color.FromArgb(255, 255, 64)
                _PressColor = Color.FromArgb(255, 255, 0)
            Case 7
                _ForeColor = Color.White
                _ButtonColor = Color.Red
                _PressColor = Color.FromArgb(192, 0, 0)
            Case 8
                _ForeColor = Color.Black
                _ButtonColor = Color.FromArgb(128, 255, 255)
                _PressColor = Color.FromArgb(0, 255, 255)
            ' Scheme 99 takes its colours from the three pickers and saves all three every time it
            ' is applied.
            Case 99
                _ForeColor = ToolStripButtonExColorForeColor.PaintColor
                _ButtonColor = ToolStripButtonExColorBackColor.PaintColor
                _PressColor = ToolStripButtonExColorPressColor.PaintColor
                Dim cr As Color
                cr = ToolStripButtonExColorForeColor.PaintColor
                PutIniStr("Button", "CustomForeColor", "#" & Hex(cr.R).PadLeft(2, "0"c) & Hex(cr.G).PadLeft(2, "0"c) & Hex(cr.B).PadLeft(2, "0"c), "")
                cr = ToolStripButtonExColorBackColor.PaintColor
                PutIniStr("Button", "CustomBackColor", "#" & Hex(cr.R).PadLeft(2, "0"c) & Hex(cr.G).PadLeft(2, "0"c) & Hex(cr.B).PadLeft(2, "0"c), "")
                cr = ToolStripButtonExColorPressColor.PaintColor
                PutIniStr("Button", "CustomPressColor", "#" & Hex(cr.R).PadLeft(2, "0"c) & Hex(cr.G).PadLeft(2, "0"c) & Hex(cr.B).PadLeft(2, "0"c), "")
            Case Else
                _ForeColor = Color.Black
                _ButtonColor = Color.LightGray
                _PressColor = Color.DarkGray
        End Select
    End Sub

    ' ボタンのプロパティの設定
    Private Sub SetButtonProperty()
        ' Calls made while the form is hidden change nothing, so the stored style and colours take
        ' effect only on a later call made while the form is visible.
        If Me.Visible = False Then Exit Sub

        For i As Integer = 0 To 9
            For j As Integer = 0 To 16
                ' Unlike ControlKeyOnOff, this ends a row at its first empty slot, so buttons
                ' after a gap in a row keep their old style and colours.
                If _Buttons(i, j) Is Nothing Then Exit For
                Dim LabelExButton As KeyPadButton = _Buttons(i, j)
                LabelExButton.Style = CType(_ButtonType, LabelExKeyboardButton.StyleEnum)
                LabelExButton.ForeColor = _ForeColor
                LabelExButton.ButtonColor = _ButtonColor
                LabelExButton.PressColor = _PressColor
            Next j
        Next i

        ' Win系キーの色 
        If _ForeColor = Color.White AndAlso Not _ButtonType = 0 Then
            _Buttons(5, 1).Image = My.Resources.Lanvonor_White
            _Buttons(5, 8).Image = My.Resources.Lanvonor_White
            _Buttons(5, 9).Image = My.Resources.Apps_White
        Else
            _Buttons(5, 1).Image = My.Resources.Lanvonor
            _Buttons(5, 8).Image = My.Resources.Lanvonor
            _Buttons(5, 9).Image = My.Resources.Apps
        End If

        ' Repaints all buttons in their scheme colours first; the calls that follow then restore
        ' highlights for any modifiers still held.
        Me.Refresh()

        ' 漢字,ラテンの色
        _PreKanji = -1
        ' コントロールキーの色
        Call Me.ControlKeyOnOff(Keys.ShiftKey, _ShiftStatus)
        Call Me.ControlKeyOnOff(Keys.ControlKey, _CtrlStatus)
        Call Me.ControlKeyOnOff(Keys.LMenu, _AltStatus)
        Call Me.ControlKeyOnOff(Keys.LWin, _LWinStatus)
    End Sub

    ' INI ファイル
    Private Sub ToolStripMenuItemINI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemINI.Click
        Try
            ' Opens the settings file named after the assembly, from the application folder,
            ' through Process.Start; any exception, such as a missing file, is swallowed.
            System.Diagnostics.Process.Start(GetAppPath() & My.Application.Info.AssemblyName & ".ini")
        Catch ex As Exception
        End Try
    End Sub

    ' 終了
    Private Sub ToolStripMenuItemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExit.Click
        ' Closing raises FormClosing, which stops the timer and saves the window position.
        Me.Close()
    End Sub

End Class
