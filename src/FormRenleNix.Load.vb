' Builds the on-screen keyboard when the form loads. Values read through GetIniStr from the
' General and Button sections set the window position, title, background, opacity, move and
' key-sound flags, LED image, button style and colour scheme, and tick the matching menu items.
' Each KeyPadButton is then created and stored by row in the two-dimensional _Buttons array, given
' shared styling, wired to Button_Click and added to that row's TableLayoutPanel. Once every
' control exists, each one's location, size and font are recorded. The width and height scale
' factors are then chosen, and SetSizeProperty, SetColorProperty, SetButtonProperty and
' MakeFormBackgroundImage run in that order before Timer1 starts.
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Partial Public Class FormRenleNix
    Inherits System.Windows.Forms.Form

#Region "フォームイベント処理"

#Region "ロード"

    ''' <summary>
    ''' The order of the steps matters. The _ButtonType and colour fields are assigned before any
    ''' button copies them. All buttons and dummy labels are added before GetAllControls takes its
    ''' snapshot. gScaleX, gScaleY and gScaleFont are assigned before the three Set calls at the end
    ''' run.
    ''' </summary>
    Private Sub FormRenleNix_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Section As String
        Dim sval As String
        Dim FontDefault As System.Drawing.Font
        Dim HoseiKubun As Integer

        Section = "General"

        ' The saved Left and Top values are stored with the fixed size 910 by 258 under the key
        ' "Form". This is the same collection that later receives one rectangle per control, keyed
        ' by control name.
        _ControlRectangle.Add("Form", New Rectangle(CInt(GetIniStr(Section, "Left", "0", "")), CInt(GetIniStr(Section, "Top", "0", "")), 910, 258))

        ' bool starts as True, and the empty Catch keeps it True when CBool cannot convert the
        ' Title value. A missing or unreadable setting therefore ticks the title-on item.
        Dim bool As Boolean
        bool = True
        Try
            bool = CBool(GetIniStr(Section, "Title", "True", ""))
        Catch ex As System.Exception

        End Try
        ' Only the item that matches the setting is ticked here. Nothing in this method unticks
        ' the other item.
        If bool Then
            ToolStripMenuItemTitleOn.Checked = True
        Else
            ToolStripMenuItemTitleOff.Checked = True
        End If
        With Me
            .ShowInTaskbar = True
            .TopMost = True
            .MinimizeBox = True
        End With
        '背景色の設定
        _BackType = CInt(GetIniStr(Section, "BackType", "1", ""))

        ' The BackType default is "1". Any other number, for example 5, is stored back as 0 and
        ' ticks item 00, so _BackType always ends as 0 or 1.
        Select Case _BackType
            Case 1
                ToolStripSplitBack_01.Checked = True
            Case Else
                ToolStripSplitBack_00.Checked = True
                _BackType = 0
        End Select

        '標準の背景色を設定する
        ToolStripSplitBackColor.PaintColor = SystemColors.Control
        ' PaintColor is set to SystemColors.Control just before this block, so a hex value that
        ' makes ColorTranslator.FromHtml throw leaves that colour in place. A value such as
        ' "#FF8000" is passed on as "0xFF8000", while a name such as "Navy" or "Control" goes to
        ' Color.FromName.
        With ToolStripSplitBackColor
            sval = GetIniStr(Section, "BackColor", "Control", "")
            Try
                If sval.StartsWith("#") Then
                    .PaintColor = ColorTranslator.FromHtml(Replace(sval, "#", "0x"))
                Else
                    ' Color.FromName does not throw on an unknown name. It returns a colour that
                    ' is not a known colour and has all components zero, so the Catch only ever
                    ' handles failures from the hex branch.
                    .PaintColor = System.Drawing.Color.FromName(sval)
                End If
            Catch ex As System.Exception
            End Try
        End With

        Try
            ' Val reads the leading number of the string and returns 0 when there is none.
            ' Prefixing "" turns a Nothing result into an empty string. For example, "80" gives
            ' 0.8 and "75%" gives Val 75, so 0.75.
            Me.Opacity = Val("" & GetIniStr(Section, "Opacity", "100", "")) / 100.0
        Catch ex As System.Exception
        End Try
        Try
            ' When CBool cannot convert the Move value, the Catch leaves _Move unchanged.
            _Move = CBool(GetIniStr(Section, "Move", "True", ""))
        Catch ex As System.Exception
        End Try

        ' This name is used for every button font built below, except _Buttons(5, 1), which is
        ' given Courier New.
        _DefaultFontName = GetIniStr(Section, "Font", "ＭＳ Ｐゴシック", "")

        _KeySound = CBool(GetIniStr(Section, "KeySound", "True", ""))
        If _KeySound = True Then
            ToolStripMenuItemKeySoundOn.Checked = True
        Else
            ToolStripMenuItemKeySoundOff.Checked = True
        End If

        ' ledint drives two separate Selects. The first ticks a menu item and sends any value
        ' outside 0 to 3 to item 01. The second has no Case Else, so _LedOn is assigned only for
        ' 0, 1, 2 or 3 and keeps its earlier value otherwise.
        Dim ledint As Integer = CInt(GetIniStr(Section, "LED", "1", ""))
        Select Case ledint
            Case 0
                ToolStripMenuItemLed_00.Checked = True
            Case 2
                ToolStripMenuItemLed_02.Checked = True
            Case 3
                ToolStripMenuItemLed_03.Checked = True
            Case Else
                ToolStripMenuItemLed_01.Checked = True
        End Select
        Select Case ledint
            Case 0
                _LedOn = My.Resources.LEDblack
            Case 1
                _LedOn = My.Resources.LEDblue
            Case 2
                _LedOn = My.Resources.LEDgreen
            Case 3
                _LedOn = My.Resources.LEDred
        End Select
        'ボタン設定の読込み
        Section = "Button"
        ' Types 0 to 9 are kept as read. Any other number, for example 12, is stored back as 3,
        ' the same as the default. _ButtonType later becomes the Style of every button.
        _ButtonType = CInt(GetIniStr(Section, "Type", "3", ""))
        Select Case _ButtonType
            Case 0
                ToolStripMenuItemButtonType_00.Checked = True
            Case 1
                ToolStripMenuItemButtonType_01.Checked = True
            Case 2
                ToolStripMenuItemButtonType_02.Checked = True
            Case 4
                ToolStripMenuItemButtonType_04.Checked = True
            Case 5
                ToolStripMenuItemButtonType_05.Checked = True
            Case 6
                ToolStripMenuItemButtonType_06.Checked = True
            Case 7
                ToolStripMenuItemButtonType_07.Checked = True
            Case 8
                ToolStripMenuItemButtonType_08.Checked = True
            Case 9
                ToolStripMenuItemButtonType_09.Checked = True
            Case Else
                ToolStripMenuItemButtonType_03.Checked = True
                _ButtonType = 3
        End Select

        ' These presets match the defaults the loop below passes to GetIniStr. A hex value that
        ' fails to convert therefore leaves the same colour an absent setting would give.
        ToolStripButtonExColorForeColor.PaintColor = Color.Black
        ToolStripButtonExColorBackColor.PaintColor = Color.LightGray
        ToolStripButtonExColorPressColor.PaintColor = Color.DarkGray

        ' One loop serves all three custom colour pickers. cnt selects the picker, its key and its
        ' default text, and Case Else covers cnt = 3 (the press colour).
        For cnt As Integer = 1 To 3
            Dim toolStripColor As ToolStripButtonExColor
            Dim colorDefault As String
            Dim colorKey As String

            Select Case cnt
                Case 1
                    toolStripColor = ToolStripButtonExColorForeColor
                    colorKey = "CustomForeColor"
                    colorDefault = "Black"
                Case 2
                    toolStripColor = ToolStripButtonExColorBackColor
                    colorKey = "CustomBackColor"
                    colorDefault = "LightGray"
                Case Else
                    toolStripColor = ToolStripButtonExColorPressColor
                    colorKey = "CustomPressColor"
                    colorDefault = "DarkGray"
            End Select
            Dim addcolor As String = GetIniStr(Section, colorKey, colorDefault, "")

            ' This uses the same hex-or-name conversion as the background colour. A failed hex
            ' conversion keeps the preset assigned above.
            Try
                If addcolor.StartsWith("#") Then
                    toolStripColor.PaintColor = ColorTranslator.FromHtml(Replace(addcolor, "#", "0x"))
                Else
                    toolStripColor.PaintColor = System.Drawing.Color.FromName(addcolor)
                End If
            Catch ex As System.Exception
            End Try
        Next

        ' Colour types 1 to 8 and 99 are kept as read. Everything else, including the default 0,
        ' is stored as 0, so _ColorType is always one of those ten values.
        _ColorType = CInt(GetIniStr(Section, "Color", "0", ""))
        Select Case _ColorType
            Case 1
                ToolStripMenuItemButtonColor_01.Checked = True
            Case 2
                ToolStripMenuItemButtonColor_02.Checked = True
            Case 3
                ToolStripMenuItemButtonColor_03.Checked = True
            Case 4
                ToolStripMenuItemButtonColor_04.Checked = True
            Case 5
                ToolStripMenuItemButtonColor_05.Checked = True
            Case 6
                ToolStripMenuItemButtonColor_06.Checked = True
            Case 7
                ToolStripMenuItemButtonColor_07.Checked = True
            Case 8
                ToolStripMenuItemButtonColor_08.Checked = True
            Case 99 'Custom
                ToolStripMenuItemButtonColor_99.Checked = True
            Case Else
                ToolStripMenuItemButtonColor_00.Checked = True
                _ColorType = 0
        End Select

        ' The presets White and Black match the defaults of the two keys read in the loop below,
        ' so a failed hex conversion falls back to the same colours.
        ToolStripButtonExColorLockForeColor.PaintColor = Color.White
        ToolStripButtonExColorLockBackColor.PaintColor = Color.Black

        ' This follows the same pattern as the custom-colour loop, for two pickers. cnt = 1 is the
        ' lock foreground and Case Else is the lock background.
        For cnt As Integer = 1 To 2
            Dim toolStripColor As ToolStripButtonExColor
            Dim colorDefault As String
            Dim colorKey As String

            Select Case cnt
                Case 1
                    toolStripColor = ToolStripButtonExColorLockForeColor
                    colorKey = "ControlKeyLockForeColor"
                    colorDefault = "White"
                Case Else
                    toolStripColor = ToolStripButtonExColorLockBackColor
                    colorKey = "ControlKeyLockBackColor"
                    colorDefault = "Black"
            End Select
            Dim addcolor As String = GetIniStr(Section, colorKey, colorDefault, "")

            Try
                If addcolor.StartsWith("#") Then
                    toolStripColor.PaintColor = ColorTranslator.FromHtml(Replace(addcolor, "#", "0x"))
                Else
                    toolStripColor.PaintColor = System.Drawing.Color.FromName(addcolor)
                End If
            Catch ex As System.Exception
            End Try
        Next

        ' Every button loop first assigns this 18-point font, then its Select may replace it.
        ' Indices not listed in a Select keep 18 points, while Case Else replaces it for every
        ' remaining index.
        FontDefault = New System.Drawing.Font(_DefaultFontName, 18.0!, System.Drawing.FontStyle.Regular)

        'フォームデザイン呼び出し
        _Buttons(0, 0) = New KeyPadButton("ESC", Keys.Escape)
        ' Row 0 holds Esc and F1 to F12, indices 0 to 12, all using the two-argument constructor
        ' of caption and key.
        _Buttons(0, 1) = New KeyPadButton("F1", Keys.F1)
        _Buttons(0, 2) = New KeyPadButton("F2", Keys.F2)
        _Buttons(0, 3) = New KeyPadButton("F3", Keys.F3)
        _Buttons(0, 4) = New KeyPadButton("F4", Keys.F4)
        _Buttons(0, 5) = New KeyPadButton("F5", Keys.F5)
        _Buttons(0, 6) = New KeyPadButton("F6", Keys.F6)
        _Buttons(0, 7) = New KeyPadButton("F7", Keys.F7)
        _Buttons(0, 8) = New KeyPadButton("F8", Keys.F8)
        _Buttons(0, 9) = New KeyPadButton("F9", Keys.F9)
        _Buttons(0, 10) = New KeyPadButton("F10", Keys.F10)
        _Buttons(0, 11) = New KeyPadButton("F11", Keys.F11)
        _Buttons(0, 12) = New KeyPadButton("F12", Keys.F12)

        ' Each row loop gives its buttons the same treatment. Each button gets a name, a font,
        ' Dock Fill with zero margin so it fills its table cell, and a transparent BackColor. It
        ' also copies _ButtonType, _ForeColor, _ButtonColor and _PressColor as they stand at this
        ' point.
        For idx As Integer = 0 To 12
            With _Buttons(0, idx)
                ' The names follow the pattern Button{row}_{two-digit index}, so idx 5 gives
                ' "Button0_05". These names later become the keys in _ControlRectangle and
                ' _ControlFont.
                .Name = String.Format("Button0_{0:d2}", idx)
                .Font = FontDefault

                Select Case idx
                    Case 0
                        .Font = New System.Drawing.Font(_DefaultFontName, 11.0!, System.Drawing.FontStyle.Regular)
                    ' Every index from 0 to 12 is listed in this Select, so no row-0 button keeps
                    ' the 18-point default.
                    Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12
                        .Font = New System.Drawing.Font(_DefaultFontName, 12.0!, System.Drawing.FontStyle.Regular)
                End Select

                .Dock = DockStyle.Fill
                .Margin = New Padding(0, 0, 0, 0)
                .Style = _ButtonType
                .ForeColor = _ForeColor
                .BackColor = Color.Transparent
                .ButtonColor = _ButtonColor
                .PressColor = _PressColor
            End With
            ' Every button in every row is wired to the same Button_Click handler.
            AddHandler _Buttons(0, idx).Click, AddressOf Button_Click
            ' TableLayoutPanel fills its cells in the order controls are added, so the add order
            ' here is the on-screen order.
            TableLayoutPanel1.Controls.Add(_Buttons(0, idx))

            ' A label is added after Esc, F4 and F8, which gives the cell order Esc, label, F1–F4,
            ' label, F5–F8, label, F9–F12: 16 cells in all. Each label's name includes idx, so the
            ' three names are distinct.
            Select Case idx
                Case 0, 4, 8
                    Dim Lab As New Label
                    Lab.Name = "DummyLabel_" & CStr(idx)
                    TableLayoutPanel1.Controls.Add(Lab)
            End Select
        Next
        ' Row 1, the number row, holds 15 buttons at indices 0 to 14 in TableLayoutPanel2. The
        ' five-argument constructor takes four strings before the key, and "" fills a slot that a
        ' key does not use.
        _Buttons(1, 0) = New KeyPadButton("漢字", Keys.KanjiMode)
        _Buttons(1, 1) = New KeyPadButton("1", "!", "ぬ", "", Keys.D1)
        ' In VB, """" is a string holding a single double-quote character.
        _Buttons(1, 2) = New KeyPadButton("2", """", "ふ", "", Keys.D2)
        _Buttons(1, 3) = New KeyPadButton("3", "#", "あ", "ぁ", Keys.D3)
        _Buttons(1, 4) = New KeyPadButton("4", "$", "う", "ぅ", Keys.D4)
        _Buttons(1, 5) = New KeyPadButton("5", "%", "え", "ぇ", Keys.D5)
        _Buttons(1, 6) = New KeyPadButton("6", "&", "お", "ぉ", Keys.D6)
        _Buttons(1, 7) = New KeyPadButton("7", "'", "や", "ゃ", Keys.D7)
        _Buttons(1, 8) = New KeyPadButton("8", "(", "ゆ", "ゅ", Keys.D8)
        _Buttons(1, 9) = New KeyPadButton("9", ")", "よ", "ょ", Keys.D9)
        _Buttons(1, 10) = New KeyPadButton("0", " ", "わ", "を", Keys.D0)
        _Buttons(1, 11) = New KeyPadButton("-", "=", "ほ", "", Keys.OemMinus)
        _Buttons(1, 12) = New KeyPadButton("^", "~", "へ", "", Keys.Oem7)
        _Buttons(1, 13) = New KeyPadButton("\", "|", "ー", "", Keys.Oem5)
        ' vbCrLf splits the caption across two lines.
        _Buttons(1, 14) = New KeyPadButton("Back" & vbCrLf & "Space", Keys.Back)

        For idx As Integer = 0 To 14
            With _Buttons(1, idx)
                .Name = String.Format("Button1_{0:d2}", idx)
                .Font = FontDefault

                ' The Kanji key gets 7.5 points, Back Space 9 and all the others 11. Because Case
                ' Else exists, no button in this row keeps 18 points.
                Select Case idx
                    Case 0
                        .Font = New System.Drawing.Font(_DefaultFontName, 7.5!)
                    Case 14
                        .Font = New System.Drawing.Font(_DefaultFontName, 9.0!, System.Drawing.FontStyle.Regular)
                    Case Else
                        .Font = New System.Drawing.Font(_DefaultFontName, 11.0!, System.Drawing.FontStyle.Regular)
                End Select

                .Dock = DockStyle.Fill
                .Margin = New Padding(0, 0, 0, 0)
                .Style = _ButtonType
                .ForeColor = _ForeColor
                .BackColor = Color.Transparent
                .ButtonColor = _ButtonColor
                .PressColor = _PressColor
            End With
            AddHandler _Buttons(1, idx).Click, AddressOf Button_Click
            TableLayoutPanel2.Controls.Add(_Buttons(1, idx))
        Next
        ' Row 2 holds Tab, Q to P, @, [ and Enter, 14 buttons at indices 0 to 13 in
        ' TableLayoutPanel3.
        _Buttons(2, 0) = New KeyPadButton("Tab↹", Keys.Tab)

        ' For letter keys, the first of the four strings is empty and the letter is passed as the
        ' second.
        _Buttons(2, 1) = New KeyPadButton("", "Q", "た", "", Keys.Q)
        _Buttons(2, 2) = New KeyPadButton("", "W", "て", "", Keys.W)
        _Buttons(2, 3) = New KeyPadButton("", "E", "い", "", Keys.E)
        _Buttons(2, 4) = New KeyPadButton("", "R", "す", "", Keys.R)
        _Buttons(2, 5) = New KeyPadButton("", "T", "か", "", Keys.T)
        _Buttons(2, 6) = New KeyPadButton("", "Y", "ん", "", Keys.Y)
        _Buttons(2, 7) = New KeyPadButton("", "U", "な", "", Keys.U)
        _Buttons(2, 8) = New KeyPadButton("", "I", "に", "", Keys.I)
        _Buttons(2, 9) = New KeyPadButton("", "O", "ら", "", Keys.O)
        _Buttons(2, 10) = New KeyPadButton("", "P", "せ", "", Keys.P)
        _Buttons(2, 11) = New KeyPadButton("@", "`", "゛", "", Keys.Oem3)
        _Buttons(2, 12) = New KeyPadButton("[", "{", "゜", "「", Keys.Oem4)
        ' This Enter button and the "↵" button at _Buttons(3, 13) are both built with Keys.Enter,
        ' one at the end of row 2 and one at the end of row 3.
        _Buttons(2, 13) = New KeyPadButton("Enter", Keys.Enter)

        For idx As Integer = 0 To 13
            With _Buttons(2, idx)
                .Name = String.Format("Button2_{0:d2}", idx)
                .Font = FontDefault

                Select Case idx
                    Case 0
                        .Font = New System.Drawing.Font(_DefaultFontName, 14.0!, System.Drawing.FontStyle.Regular)
                    Case 13
                        .Font = New System.Drawing.Font(_DefaultFontName, 14.0!, System.Drawing.FontStyle.Regular)
                    Case Else
                        .Font = New System.Drawing.Font(_DefaultFontName, 11.0!, System.Drawing.FontStyle.Regular)
                End Select

                .Dock = DockStyle.Fill
                .Margin = New Padding(0, 0, 0, 0)
                .Style = _ButtonType
                .ForeColor = _ForeColor
                .BackColor = Color.Transparent
                .ButtonColor = _ButtonColor
                .PressColor = _PressColor
            End With
            AddHandler _Buttons(2, idx).Click, AddressOf Button_Click
            TableLayoutPanel3.Controls.Add(_Buttons(2, idx))
        Next


        ' Row 3 holds Caps Lock, A to L, ;, :, ] and ↵, 14 buttons in TableLayoutPanel4.
        _Buttons(3, 0) = New KeyPadButton("Caps Lock", "英数", "", "", Keys.CapsLock)
        _Buttons(3, 1) = New KeyPadButton("", "A", "ち", "", Keys.A)
        _Buttons(3, 2) = New KeyPadButton("", "S", "と", "", Keys.S)
        _Buttons(3, 3) = New KeyPadButton("", "D", "し", "", Keys.D)
        _Buttons(3, 4) = New KeyPadButton("", "F", "は", "", Keys.F)
        _Buttons(3, 5) = New KeyPadButton("", "G", "き", "", Keys.G)
        _Buttons(3, 6) = New KeyPadButton("", "H", "く", "", Keys.H)
        _Buttons(3, 7) = New KeyPadButton("", "J", "ま", "", Keys.J)
        _Buttons(3, 8) = New KeyPadButton("", "K", "の", "", Keys.K)
        _Buttons(3, 9) = New KeyPadButton("", "L", "り", "", Keys.L)
        _Buttons(3, 10) = New KeyPadButton(";", "+", "れ", "", Keys.Oemplus)
        _Buttons(3, 11) = New KeyPadButton(":", "*", "け", "", Keys.Oem1)
        _Buttons(3, 12) = New KeyPadButton("]", "}", "む", "」", Keys.Oem6)
        _Buttons(3, 13) = New KeyPadButton("↵", Keys.Enter)

        For idx As Integer = 0 To 13
            With _Buttons(3, idx)
                .Name = String.Format("Button3_{0:d2}", idx)
                .Font = FontDefault

                Select Case idx
                    Case 0
                        .Font = New System.Drawing.Font(_DefaultFontName, 10.0!, System.Drawing.FontStyle.Regular)
                    Case 13
                        ' The ↵ button is the only one in this row drawn in bold, at 14 points.
                        .Font = New System.Drawing.Font(_DefaultFontName, 14.0!, System.Drawing.FontStyle.Bold)
                    Case Else
                        .Font = New System.Drawing.Font(_DefaultFontName, 11.0!, System.Drawing.FontStyle.Regular)
                End Select

                .Dock = DockStyle.Fill
                .Margin = New Padding(0, 0, 0, 0)
                .Style = _ButtonType
                .ForeColor = _ForeColor
                .BackColor = Color.Transparent
                .ButtonColor = _ButtonColor
                .PressColor = _PressColor
            End With
            AddHandler _Buttons(3, idx).Click, AddressOf Button_Click
            TableLayoutPanel4.Controls.Add(_Buttons(3, idx))
        Next

        ' Row 4 has 13 buttons in TableLayoutPanel5. The left and right Shift buttons carry
        ' different key values, ShiftKey and RShiftKey. The "\" key here uses Oem102, unlike the
        ' "\" in row 1, which uses Oem5.
        _Buttons(4, 0) = New KeyPadButton("⇧Shift", Keys.ShiftKey)
        _Buttons(4, 1) = New KeyPadButton("", "Z", "つ", "っ", Keys.Z)
        _Buttons(4, 2) = New KeyPadButton("", "X", "さ", "", Keys.X)
        _Buttons(4, 3) = New KeyPadButton("", "C", "そ", "", Keys.C)
        _Buttons(4, 4) = New KeyPadButton("", "V", "ひ", "", Keys.V)
        _Buttons(4, 5) = New KeyPadButton("", "B", "こ", "", Keys.B)
        _Buttons(4, 6) = New KeyPadButton("", "N", "み", "", Keys.N)
        _Buttons(4, 7) = New KeyPadButton("", "M", "も", "", Keys.M)
        _Buttons(4, 8) = New KeyPadButton(",", "<", "ね", "、", Keys.Oemcomma)
        _Buttons(4, 9) = New KeyPadButton(".", ">", "る", "。", Keys.OemPeriod)
        _Buttons(4, 10) = New KeyPadButton("/", "?", "め", "・", Keys.Oem2)
        _Buttons(4, 11) = New KeyPadButton("\", "_", "ろ", "", Keys.Oem102)
        _Buttons(4, 12) = New KeyPadButton("⇧Shift", Keys.RShiftKey)

        For idx As Integer = 0 To 12
            With _Buttons(4, idx)
                .Name = String.Format("Button4_{0:d2}", idx)
                .Font = FontDefault

                Select Case idx
                    Case 0
                        .Font = New System.Drawing.Font(_DefaultFontName, 13.0!, System.Drawing.FontStyle.Regular)
                    Case 12
                        .Font = New System.Drawing.Font(_DefaultFontName, 14.0!, System.Drawing.FontStyle.Regular)
                    Case Else
                        .Font = New System.Drawing.Font(_DefaultFontName, 11.0!, System.Drawing.FontStyle.Regular)
                End Select

                .Dock = DockStyle.Fill
                .Margin = New Padding(0, 0, 0, 0)
                .Style = _ButtonType
                .ForeColor = _ForeColor
                .BackColor = Color.Transparent
                .ButtonColor = _ButtonColor
                .PressColor = _PressColor
            End With
            AddHandler _Buttons(4, idx).Click, AddressOf Button_Click
            TableLayoutPanel5.Controls.Add(_Buttons(4, idx))
        Next

        ' Row 5, the bottom row, holds 11 buttons in TableLayoutPanel6. Indices 8 and 9 have empty
        ' captions, and index 1's caption is two line breaks followed by "Lock".
        _Buttons(5, 0) = New KeyPadButton("Ctrl", Keys.ControlKey)
        _Buttons(5, 1) = New KeyPadButton(vbCrLf & vbCrLf & "Lock", Keys.LWin)
        _Buttons(5, 2) = New KeyPadButton("Alt", Keys.LMenu)

        _Buttons(5, 3) = New KeyPadButton("無変換", Keys.IMENonconvert)

        _Buttons(5, 4) = New KeyPadButton("Space", Keys.Space)

        _Buttons(5, 5) = New KeyPadButton("変換", Keys.IMEConvert)

        ' This caption spans three lines, which is why this button gets the 7-point font below.
        _Buttons(5, 6) = New KeyPadButton("カタカナ" & vbCrLf & "ひらがな" & vbCrLf & "ローマ字", Keys.KanaMode)

        _Buttons(5, 7) = New KeyPadButton("Alt", Keys.RMenu)
        _Buttons(5, 8) = New KeyPadButton("", Keys.RWin)
        _Buttons(5, 9) = New KeyPadButton("", Keys.Apps)
        _Buttons(5, 10) = New KeyPadButton("Ctrl", Keys.RControlKey)

        For idx As Integer = 0 To 10
            With _Buttons(5, idx)
                .Name = String.Format("Button5_{0:d2}", idx)
                .Font = FontDefault

                ' Every index from 0 to 10 is listed, so no button in this row keeps the 18-point
                ' default.
                Select Case idx
                    Case 0, 2
                        .Font = New System.Drawing.Font(_DefaultFontName, 13.0!, System.Drawing.FontStyle.Regular)
                    Case 4, 7, 10
                        .Font = New System.Drawing.Font(_DefaultFontName, 14.0!, System.Drawing.FontStyle.Regular)
                    Case 1
                        ' This font uses a fixed family name rather than _DefaultFontName, so the
                        ' Font setting does not affect this button.
                        .Font = New Font("Courier New", 7, FontStyle.Regular)
                    Case 3, 5
                        .Font = New System.Drawing.Font(_DefaultFontName, 11.0!, System.Drawing.FontStyle.Regular)
                    Case 6
                        .Font = New System.Drawing.Font(_DefaultFontName, 7.0!, System.Drawing.FontStyle.Regular)
                End Select

                .Dock = DockStyle.Fill
                .Margin = New Padding(0, 0, 0, 0)
                .Style = _ButtonType
                .ForeColor = _ForeColor
                .BackColor = Color.Transparent
                .ButtonColor = _ButtonColor
                .PressColor = _PressColor
            End With
            AddHandler _Buttons(5, idx).Click, AddressOf Button_Click
            TableLayoutPanel6.Controls.Add(_Buttons(5, idx))
        Next

        ' Row 6 holds the six editing keys in TableLayoutPanel7. Page Up and Page Down use
        ' two-line captions.
        _Buttons(6, 0) = New KeyPadButton("Insert", Keys.Insert)
        _Buttons(6, 1) = New KeyPadButton("Home", Keys.Home)

        _Buttons(6, 2) = New KeyPadButton("Page" & vbCrLf & "Up", Keys.PageUp)

        _Buttons(6, 3) = New KeyPadButton("Delete", Keys.Delete)
        _Buttons(6, 4) = New KeyPadButton("End", Keys.End)

        _Buttons(6, 5) = New KeyPadButton("Page" & vbCrLf & "Down", Keys.PageDown)

        For idx As Integer = 0 To 5
            With _Buttons(6, idx)
                .Name = String.Format("Button6_{0:d2}", idx)
                .Font = FontDefault

                ' Insert, Home and Delete get 8 points, End gets 10, and Page Up and Page Down
                ' fall to Case Else at 9 points.
                Select Case idx
                    Case 0, 1, 3
                        .Font = New System.Drawing.Font(_DefaultFontName, 8.0!, System.Drawing.FontStyle.Regular)
                    Case 4
                        .Font = New System.Drawing.Font(_DefaultFontName, 10.0!, System.Drawing.FontStyle.Regular)
                    Case Else
                        .Font = New System.Drawing.Font(_DefaultFontName, 9.0!, System.Drawing.FontStyle.Regular)
                End Select

                .Dock = DockStyle.Fill
                .Margin = New Padding(0, 0, 0, 0)
                .Style = _ButtonType
                .ForeColor = _ForeColor
                .BackColor = Color.Transparent
                .ButtonColor = _ButtonColor
                .PressColor = _PressColor
            End With
            AddHandler _Buttons(6, idx).Click, AddressOf Button_Click
            TableLayoutPanel7.Controls.Add(_Buttons(6, idx))
        Next

        ' Row 7 holds the four arrow keys, indices 0 to 3. Index 0 is Up.
        _Buttons(7, 0) = New KeyPadButton("↑", Keys.Up)
        _Buttons(7, 1) = New KeyPadButton("←", Keys.Left)
        _Buttons(7, 2) = New KeyPadButton("↓", Keys.Down)
        _Buttons(7, 3) = New KeyPadButton("→", Keys.Right)

        For idx As Integer = 0 To 3
            With _Buttons(7, idx)
                .Name = String.Format("Button7_{0:d2}", idx)
                .Font = FontDefault

                ' This Select has only Case Else, so all four arrows get 16 points.
                Select Case idx
                    Case Else
                        .Font = New System.Drawing.Font(_DefaultFontName, 16.0!, System.Drawing.FontStyle.Regular)
                End Select

                .Dock = DockStyle.Fill
                .Margin = New Padding(0, 0, 0, 0)
                .Style = _ButtonType
                .ForeColor = _ForeColor
                .BackColor = Color.Transparent
                .ButtonColor = _ButtonColor
                .PressColor = _PressColor
            End With
            AddHandler _Buttons(7, idx).Click, AddressOf Button_Click
            ' Up is placed alone in TableLayoutPanel11, and Left, Down and Right go to
            ' TableLayoutPanel8 in that order.
            If idx = 0 Then
                TableLayoutPanel11.Controls.Add(_Buttons(7, idx))
            Else
                TableLayoutPanel8.Controls.Add(_Buttons(7, idx))
            End If
        Next

        ' Row 9, the numeric pad, is built before row 8. The two rows use separate panels, so only
        ' the order within each row decides cell placement. Its 17 buttons go into
        ' TableLayoutPanel9.
        _Buttons(9, 0) = New KeyPadButton("Num" & vbCrLf & "Lock", Keys.NumLock)

        _Buttons(9, 1) = New KeyPadButton("/", Keys.Divide)
        _Buttons(9, 2) = New KeyPadButton("*", Keys.Multiply)
        _Buttons(9, 3) = New KeyPadButton("-", Keys.Subtract)
        _Buttons(9, 4) = New KeyPadButton("7", "Home", "", "", Keys.NumPad7)
        _Buttons(9, 5) = New KeyPadButton("8", "↑", "", "", Keys.NumPad8)
        _Buttons(9, 6) = New KeyPadButton("9", "PgUp", "", "", Keys.NumPad9)
        _Buttons(9, 7) = New KeyPadButton("+", Keys.Add)
        _Buttons(9, 8) = New KeyPadButton("4", "←", "", "", Keys.NumPad4)
        _Buttons(9, 9) = New KeyPadButton("5", "", "", "", Keys.NumPad5)
        _Buttons(9, 10) = New KeyPadButton("6", "→", "", "", Keys.NumPad6)
        _Buttons(9, 11) = New KeyPadButton("1", "End", "", "", Keys.NumPad1)
        _Buttons(9, 12) = New KeyPadButton("2", "↓", "", "", Keys.NumPad2)
        _Buttons(9, 13) = New KeyPadButton("3", "PgDn", "", "", Keys.NumPad3)
        _Buttons(9, 14) = New KeyPadButton("Enter", Keys.Enter)
        _Buttons(9, 15) = New KeyPadButton("0", "Ins", "", "", Keys.NumPad0)
        _Buttons(9, 16) = New KeyPadButton(".", "Del", "", "", Keys.Decimal)

        For idx As Integer = 0 To 16
            With _Buttons(9, idx)
                .Name = String.Format("Button9_{0:d2}", idx)
                .Font = FontDefault

                ' Both cases give 9 points. Indices 1, 2, 3 and 7 (/, *, - and +) are not listed,
                ' so those four keep the 18-point default.
                Select Case idx
                    Case 0, 14
                        .Font = New System.Drawing.Font(_DefaultFontName, 9.0!, System.Drawing.FontStyle.Regular)
                    Case 4, 5, 6, 8, 9, 10, 11, 12, 13, 15, 16
                        .Font = New System.Drawing.Font(_DefaultFontName, 9.0!, System.Drawing.FontStyle.Regular)
                End Select

                .Dock = DockStyle.Fill
                .Margin = New Padding(0, 0, 0, 0)
                .Style = _ButtonType
                .ForeColor = _ForeColor
                .BackColor = Color.Transparent
                .ButtonColor = _ButtonColor
                .PressColor = _PressColor
            End With
            AddHandler _Buttons(9, idx).Click, AddressOf Button_Click
            TableLayoutPanel9.Controls.Add(_Buttons(9, idx))
        Next
        ' The spans are set after all 17 buttons are in the panel. + and Enter each cover two rows
        ' and 0 covers two columns, so the panel re-lays the cells around them.
        With TableLayoutPanel9
            .SetRowSpan(_Buttons(9, 7), 2)
            .SetRowSpan(_Buttons(9, 14), 2)
            .SetColumnSpan(_Buttons(9, 15), 2)
        End With

        ' Row 8 holds PrtSc, Scroll Lock and Pause, three buttons in TableLayoutPanel10.
        _Buttons(8, 0) = New KeyPadButton("PrtSc", "SysRq", "", "", Keys.PrintScreen)

        _Buttons(8, 1) = New KeyPadButton("Scroll" & vbCrLf & "Lock", Keys.Scroll)
        _Buttons(8, 2) = New KeyPadButton("Pause", "Break", "", "", Keys.Pause)

        For idx As Integer = 0 To 2
            With _Buttons(8, idx)
                .Name = String.Format("Button8_{0:d2}", idx)
                .Font = FontDefault

                ' This Select has only Case Else, so all three buttons get 8 points.
                Select Case idx
                    Case Else
                        .Font = New System.Drawing.Font(_DefaultFontName, 8.0!, System.Drawing.FontStyle.Regular)
                End Select

                .Dock = DockStyle.Fill
                .Margin = New Padding(0, 0, 0, 0)
                .Style = _ButtonType
                .ForeColor = _ForeColor
                .BackColor = Color.Transparent
                .ButtonColor = _ButtonColor
                .PressColor = _PressColor
            End With
            AddHandler _Buttons(8, idx).Click, AddressOf Button_Click
            TableLayoutPanel10.Controls.Add(_Buttons(8, idx))
        Next

        ' All three lock indicators start with the LEDnone image. The _LedOn image chosen above is
        ' not applied here.
        Me.PictureBox_NumLock.BackgroundImage = My.Resources.LEDnone
        Me.PictureBox_CapsLock.BackgroundImage = My.Resources.LEDnone
        Me.PictureBox_ScrollLock.BackgroundImage = My.Resources.LEDnone

        Section = "General"

        Try
            ' The default is True. When CBool cannot convert the value, the Catch leaves the
            ' picture box's existing Visible setting.
            PictureBox_Settings.Visible = CBool(GetIniStr(Section, "SettingsMessage", "True", ""))
        Catch ex As System.Exception
        End Try

        ' The snapshot is taken after every generated button and dummy label has been added and
        ' before the Set calls run. The stored rectangles and fonts are therefore the layout and
        ' fonts assigned in this method.
        Dim ctrls() As Control = GetAllControls(Me)
        Dim ctrl As Control
        Dim rect As Rectangle
        For Each ctrl In ctrls
            rect = New Rectangle(ctrl.Location, ctrl.Size)
            ' Entries are keyed by control name, which is why each generated control was given a
            ' distinct name earlier.
            _ControlRectangle.Add(ctrl.Name, rect)
            _ControlFont.Add(ctrl.Name, ctrl.Font)
        Next

        'メニューのウィドウス幅
        HoseiKubun = CInt(GetIniStr(Section, "WidthKubun", "0", ""))
        ' Values outside 1 to 4 are stored back as 0, so the gScaleSize index below stays within 0
        ' to 4.
        Select Case HoseiKubun
            Case 1
                ToolStripMenuItemWidth_01.Checked = True
            Case 2
                ToolStripMenuItemWidth_02.Checked = True
            Case 3
                ToolStripMenuItemWidth_03.Checked = True
            Case 4
                ToolStripMenuItemWidth_04.Checked = True
            Case Else
                HoseiKubun = 0
                ToolStripMenuItemWidth_00.Checked = True
        End Select
        ' gScaleSize is indexed by the normalised width setting.
        gScaleX = gScaleSize(HoseiKubun)

        'メニューのウィドウス高値
        HoseiKubun = CInt(GetIniStr(Section, "HeightKubun", "0", ""))

        ' The same normalisation applies here, keeping the height index within 0 to 4.
        Select Case HoseiKubun
            Case 1
                ToolStripMenuItemHeight_01.Checked = True
            Case 2
                ToolStripMenuItemHeight_02.Checked = True
            Case 3
                ToolStripMenuItemHeight_03.Checked = True
            Case 4
                ToolStripMenuItemHeight_04.Checked = True
            Case Else
                HoseiKubun = 0
                ToolStripMenuItemHeight_00.Checked = True
        End Select
        gScaleY = gScaleSize(HoseiKubun)

        ' gScaleFont takes the smaller of the two factors. For example, if gScaleX is 1.2 and
        ' gScaleY is 1.0, it becomes 1.0; when the two are equal, gScaleY is used.
        If gScaleX < gScaleY Then
            gScaleFont = gScaleX
        Else
            gScaleFont = gScaleY
        End If

        Section = "General"

        ' The same Left and Top keys that filled the "Form" rectangle at the start now position
        ' the window.
        Me.Location = New System.Drawing.Point(CInt(GetIniStr(Section, "Left", "0", "")), CInt(GetIniStr(Section, "Top", "0", "")))

        ' These three calls run only after the snapshot and the scale factors exist, in the order
        ' size, colour, then button.
        SetSizeProperty()
        SetColorProperty()
        SetButtonProperty()

        ' MakeFormBackgroundImage is called with False, after the size, colour and button calls
        ' have finished.
        MakeFormBackgroundImage(False)

        ' Timer1 is set to a 100 ms interval and enabled as the final step, after every button and
        ' indicator picture box has been built.
        With Me.Timer1
            .Interval = 100
            .Enabled = True
        End With
    End Sub

#End Region


#End Region

End Class
