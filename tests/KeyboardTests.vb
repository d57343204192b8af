Imports RenleNix

''' <summary>
''' Each test here starts the form from an ini and checks keys, menus and the size, or the key codes
''' that clicks and timer ticks write to the harness's key log.
''' </summary>
Public Class KeyboardTests
    Inherits FormTest

    ''' <summary>
    ''' These calls let the test put a window in front, read back which one is in front, and find
    ''' window threads for the expected attach lines.
    ''' </summary>
    Declare Function GetForegroundWindow Lib "user32" () As IntPtr
    Declare Function SetForegroundWindow Lib "user32" (ByVal hWnd As IntPtr) As Integer
    ''' <summary>
    ''' Only the returned thread id is used; the process id argument is passed as 0.
    ''' </summary>
    Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hWnd As IntPtr, ByRef processId As Integer) As Integer

    <Fact>
    Public Sub StartBuildsTheKeyboardFromRenleNixIni()
        Start("[Button]
Type=5
Color=2
[General]
Title=False
WidthKubun=4
LED=3
Left=40
Top=50
")
        Assert.Same(Form.TableLayoutPanel3, Key("Button2_01").Parent)
        ' Keys looks one level into each TableLayoutPanel on the form, and 110 keys are expected
        ' there.
        Assert.Equal(110, Keys.Count)
        Assert.All(Keys, Sub(k)
                             Assert.Equal(LabelExKeyboardButton.StyleEnum.StyleAquaRectangle, k.Style)
                             Assert.Equal(Color.LimeGreen, k.ButtonColor)
                             Assert.Equal(Color.DarkGreen, k.PressColor)
                         End Sub)
        Assert.True(Form.ToolStripMenuItemButtonType_05.Checked)
        Assert.True(Form.ToolStripMenuItemButtonColor_02.Checked)
        Assert.True(Form.ToolStripMenuItemLed_03.Checked)
        Assert.True(Form.ToolStripMenuItemTitleOff.Checked)
        Assert.True(Form.ToolStripMenuItemWidth_04.Checked)
        Assert.Equal(FormBorderStyle.None, Form.FormBorderStyle)
        ' WidthKubun=4 scales the 910 pixel width by 1.823: 1658.93 rounds to 1659.
        Assert.Equal(CInt(910 * 1.823!), Form.Width)
        Assert.Equal(New Point(40, 50), Form.Location)
    End Sub

    <Fact>
    Public Sub UnreadableSettingsFallBackToTheirDefaults()
        ' Every value here is out of range or not a colour, so each setting should fall back to
        ' its default: type 3, colour 0, LED 1 and width 0.
        Start("[Button]
Type=12
Color=50
CustomBackColor=#zz
[General]
LED=7
WidthKubun=5
")
        Assert.True(Form.ToolStripMenuItemButtonType_03.Checked)
        Assert.All(Keys, Sub(k) Assert.Equal(LabelExKeyboardButton.StyleEnum.StyleRoundRect2, k.Style))
        Assert.True(Form.ToolStripMenuItemButtonColor_00.Checked)
        Assert.All(Keys, Sub(k) Assert.Equal(Color.LightGray, k.ButtonColor))
        Assert.Equal(Color.LightGray, Form.ToolStripButtonExColorBackColor.PaintColor)
        Assert.True(Form.ToolStripMenuItemLed_01.Checked)
        Assert.True(Form.ToolStripMenuItemWidth_00.Checked)
        ' Width 0 leaves the form at its unscaled 910 pixels.
        Assert.Equal(910, Form.Width)
        ' Missing keys read their defaults: the title bar and the key sound are on.
        Assert.True(Form.ToolStripMenuItemTitleOn.Checked)
        Assert.True(Form.ToolStripMenuItemKeySoundOn.Checked)
    End Sub

    <Fact>
    Public Sub KeyClickTypesIntoTheWindowInFront()
        Start("")
        Click("Button2_01")
        ' A key click writes one down line and one up line to the log, each with the key's code.
        Assert.Equal({"81 down", "81 up"}, Log())
        ' Mono reports NumLock off, so keypad 7 is Home.
        Click("Button9_04")
        Assert.Equal({"36 down ext", "36 up ext"}, Log())
        ' With Button5_00 latched, Button8_02 sends only code 3 as an extended key; the latched
        ' key adds no lines of its own.
        Click("Button5_00")
        Click("Button8_02")
        Assert.Equal({"3 down ext", "3 up ext"}, Log())
    End Sub

    <Fact>
    Public Sub ModifiersLatchUntilTheNextKey()
        Start("")
        ' A modifier click sends nothing yet and only shows its latch through inverted colours.
        Click("Button4_00")
        Assert.Empty(Log())
        Assert.Equal(Color.Black, Key("Button4_00").ButtonColor)
        Assert.Equal(Color.White, Key("Button4_00").ForeColor)
        Click("Button5_00")
        Click("Button5_02")
        Click("Button5_01")
        Click("Button3_01")
        ' Latched modifiers go down in the order they were clicked, then the key goes down and up,
        ' then the modifiers come up in reverse order.
        Assert.Equal({"16 down", "17 down", "164 down", "91 down", "65 down", "65 up", "91 up", "164 up", "17 up", "16 up"}, Log())
        ' Sending the key clears every latch and gives each modifier its LightGray face and black
        ' text again.
        For Each modifier In {"Button4_00", "Button5_00", "Button5_02", "Button5_01"}
            Assert.Equal(Color.LightGray, Key(modifier).ButtonColor)
            Assert.Equal(Color.Black, Key(modifier).ForeColor)
        Next
        Click("Button3_01")
        Assert.Equal({"65 down", "65 up"}, Log())
    End Sub

    <Fact>
    Public Sub TimerHandsTheForegroundBackAndSendsAltTabOnce()
        Start("")
        Dim other As IntPtr = GetForegroundWindow()
        Dim message As Message = Message.Create(Form.Handle, &H21, IntPtr.Zero, IntPtr.Zero)
        ' Putting the message in an array lets the test read back the copy that WndProc changed,
        ' because MethodInfo.Invoke writes ByRef arguments back into it.
        Dim args As Object() = {message}
        Raise(Form, "WndProc", args)
        Assert.Equal(New IntPtr(3), CType(args(0), Message).Result)

        ' The keyboard is in front before it knows another window: Alt+Tab, once.
        SetForegroundWindow(Form.Handle)
        ' Calling Log empties the key log, so the next check sees only what the following tick
        ' writes.
        Log()
        Tick()
        ' Skip(1) drops the first line the tick writes; the rest must be one Alt+Tab press and
        ' release.
        Assert.Equal({"164 down", "9 down", "9 up", "164 up"}, Log().Skip(1))
        Tick()
        ' A second tick, while no other window has been seen, must not send Tab again.
        Assert.DoesNotContain("9 down", Log())

        ' Another window comes in front, then a click brings the keyboard: it hands the foreground back.
        SetForegroundWindow(other)
        ' Ticking while the other window is in front lets the timer record that window.
        Tick()
        SetForegroundWindow(Form.Handle)
        Log()
        Tick()
        ' The tick writes exactly one foreground line naming the recorded window, and that window
        ' really is in front again.
        Assert.Equal({"foreground " & other.ToString}, Log())
        Assert.Equal(other, GetForegroundWindow())

        ' A third window comes in front: the keyboard leaves the last one's input queue and joins the new one's.
        Dim third As New IntPtr(&H20020)
        SetForegroundWindow(third)
        Log()
        Tick()
        Dim keyboard As Integer = GetWindowThreadProcessId(Form.Handle, 0)
        ' The first line detaches (flag 0) the keyboard's thread from the old window's thread, and
        ' the second attaches (flag 1) it to the new one's.
        Assert.Equal({$"attach {keyboard} {GetWindowThreadProcessId(other, 0)} 0", $"attach {keyboard} {GetWindowThreadProcessId(third, 0)} 1"}, Log())
    End Sub

    <Fact>
    Public Sub KanjiKeyShowsTheImeState()
        Start("")
        ' This first tick and Log call clear out the start-up lines before the Kanji key is
        ' clicked.
        Tick()
        Log()
        Click("Button1_00")
        Assert.Equal({"25 down", "25 up"}, Log())
        ' The key's colours follow only after a tick: black and white after the first press,
        ' LightGray again after the second.
        Tick()
        Assert.Equal(Color.Black, Key("Button1_00").ButtonColor)
        Assert.Equal(Color.White, Key("Button1_00").ForeColor)
        Click("Button1_00")
        Tick()
        Assert.Equal(Color.LightGray, Key("Button1_00").ButtonColor)
    End Sub
End Class
