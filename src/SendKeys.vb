Imports System.Runtime.InteropServices

Module SendKeys
    ''' <summary>
    ''' Modifiers go down in the order Shift, Ctrl, Alt, Win before the key and come up in reverse
    ''' order after it, so the combination is held only around this one key press.
    ''' </summary>
    Public Sub SendInput(ByVal VirtualKeyCode As Integer, ByVal ShiftStatus As Boolean, ByVal CtrlStatus As Boolean, ByVal AltStatus As Boolean, ByVal LWinStatus As Boolean)
        If ShiftStatus = True Then SendInput(Keys.ShiftKey, 0)
        If CtrlStatus = True Then SendInput(Keys.ControlKey, 0)
        If AltStatus = True Then SendInput(Keys.LMenu, 0)
        If LWinStatus = True Then SendInput(Keys.LWin, 0) ' Winkey
        SendInput(VirtualKeyCode, 0)
        SendInput(VirtualKeyCode, dwFlags.KEYEVENTF_KEYUP)
        If LWinStatus = True Then SendInput(Keys.LWin, dwFlags.KEYEVENTF_KEYUP) ' Winkey
        If AltStatus = True Then SendInput(Keys.LMenu, dwFlags.KEYEVENTF_KEYUP)
        If CtrlStatus = True Then SendInput(Keys.ControlKey, dwFlags.KEYEVENTF_KEYUP)
        If ShiftStatus = True Then SendInput(Keys.ShiftKey, dwFlags.KEYEVENTF_KEYUP)
    End Sub

    Private Sub SendInput(ByVal VirtualKeyCode As Integer, ByVal Flag As dwFlags)
        Dim objInput As INPUT

        With objInput
            .type = type.INPUT_KEYBOARD
            .u.ki.wVk = VirtualKeyCode
            ' Map type 0 turns the virtual key into a scan code; because KEYEVENTF_SCANCODE is not
            ' set, Windows still goes by wVk.
            .u.ki.wScan = MapVirtualKey(VirtualKeyCode, 0)
            ' The extended bit is combined with the caller's flag so that the key-up of an
            ' extended key carries it too.
            .u.ki.dwFlags = ExtendedKeyFlag(VirtualKeyCode) Or Flag
            .u.ki.time = 0
            .u.ki.dwExtraInfo = GetMessageExtraInfo()
            ' cbSize must be the marshalled size of the whole INPUT, which Windows checks.
            SendInput(1, objInput, Marshal.SizeOf(objInput))
        End With
    End Sub

    ''' <summary>
    ''' Keys listed here are sent as extended keys; any other code gets no extra flag.
    ''' </summary>
    Private Function ExtendedKeyFlag(ByVal Key As Integer) As dwFlags
        ExtendedKeyFlag = 0
        Select Case Key
            Case Keys.Cancel, Keys.PageUp, Keys.PageDown, Keys.End, Keys.Home, Keys.Left, Keys.Up, Keys.Right, _
                 Keys.Down, Keys.PrintScreen, Keys.Insert, Keys.Delete, Keys.Divide, Keys.NumLock, _
                 Keys.RShiftKey, Keys.RControlKey, Keys.RMenu
                ExtendedKeyFlag = dwFlags.KEYEVENTF_EXTENDEDKEY
        End Select
    End Function

    Private Enum type
        INPUT_MOUSE = 0
        INPUT_KEYBOARD = 1
        INPUT_HARDWARE = 2
    End Enum

    Private Enum dwFlags
        KEYEVENTF_EXTENDEDKEY = &H1
        KEYEVENTF_KEYUP = &H2
        KEYEVENTF_SCANCODE = &H8
        KEYEVENTF_UNICODE = &H4
    End Enum

    Private Structure MOUSEINPUT
        Dim dx As Integer
        Dim dy As Integer
        Dim mouseData As Integer
        Dim dwFlags As Integer
        Dim time As Integer
        Dim dwExtraInfo As IntPtr
    End Structure

    Private Structure KEYBDINPUT
        Dim wVk As Short
        Dim wScan As Short
        Dim dwFlags As dwFlags
        Dim time As Integer
        Dim dwExtraInfo As IntPtr
    End Structure

    <StructLayout(LayoutKind.Explicit)> Private Structure HARDWAREINPUT
        <FieldOffset(0)> Dim uMsg As Integer
        <FieldOffset(4)> Dim wParamL As Short
        <FieldOffset(6)> Dim wParamH As Short
    End Structure

    ''' <summary>
    ''' The mi, ki and hi fields share one union, which follows type at the union's own alignment
    ''' as in the native structure: offset 4 in a 32-bit process, 8 in a 64-bit one. type tells
    ''' Windows which one to read.
    ''' </summary>
    Private Structure INPUT
        Dim type As Integer
        Dim u As INPUTUNION
    End Structure

    <StructLayout(LayoutKind.Explicit)> Private Structure INPUTUNION
        <FieldOffset(0)> Dim mi As MOUSEINPUT
        <FieldOffset(0)> Dim ki As KEYBDINPUT
        <FieldOffset(0)> Dim hi As HARDWAREINPUT
    End Structure

    Private Declare Function SendInput Lib "user32.dll" _
(ByVal nInputs As Integer, _
ByRef pInputs As INPUT, _
ByVal cbSize As Integer) _
As Integer

    Private Declare Function GetMessageExtraInfo Lib "user32.dll" () As IntPtr

    Private Declare Function MapVirtualKey Lib "user32.dll" _
(ByVal uCode As Integer, _
ByVal uMapType As Integer) _
As Integer
End Module
