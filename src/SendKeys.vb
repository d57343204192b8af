Imports System.Runtime.InteropServices

Module SendKeys
    ''' <summary>
    ''' Modifiers go down in the order Shift, Ctrl, Alt, Win before the key and come up in reverse
    ''' order after it, so the combination is held only around this one key press.
    ''' </summary>
    Public Sub SendInput(ByVal VirtualKeyCode As Integer, ByVal ShiftStatus As Boolean, ByVal CtrlStatus As Boolean, ByVal AltStatus As Boolean, ByVal LWinStatus As Boolean)
        If ShiftStatus = True Then SendInput(&H10, 0)
        If CtrlStatus = True Then SendInput(&H11, 0)
        If AltStatus = True Then SendInput(&HA4, 0)
        If LWinStatus = True Then SendInput(&H5B, 0) ' Winkey
        SendInput(VirtualKeyCode, 0)
        SendInput(VirtualKeyCode, dwFlags.KEYEVENTF_KEYUP)
        If LWinStatus = True Then SendInput(&H5B, dwFlags.KEYEVENTF_KEYUP) ' Winkey
        If AltStatus = True Then SendInput(&HA4, dwFlags.KEYEVENTF_KEYUP)
        If CtrlStatus = True Then SendInput(&H11, dwFlags.KEYEVENTF_KEYUP)
        If ShiftStatus = True Then SendInput(&H10, dwFlags.KEYEVENTF_KEYUP)
    End Sub

    Private Sub SendInput(ByVal VirtualKeyCode As Integer, ByVal Flag As dwFlags)
        Dim objInput As INPUT

        With objInput
            .type = type.INPUT_KEYBOARD
            .ki.wVk = VirtualKeyCode
            ' Map type 0 turns the virtual key into a scan code; because KEYEVENTF_SCANCODE is not
            ' set, Windows still goes by wVk.
            .ki.wScan = MapVirtualKey(VirtualKeyCode, 0)
            ' The extended bit is combined with the caller's flag so that the key-up of an
            ' extended key carries it too.
            .ki.dwFlags = ExtendedKeyFlagW(VirtualKeyCode) Or Flag
            .ki.time = 0
            .ki.dwExtraInfo = GetMessageExtraInfo()
            ' cbSize must be the marshalled size of the whole INPUT, which Windows checks.
            SendInput(1, objInput, Marshal.SizeOf(objInput))
        End With
    End Sub

    ''' <summary>
    ''' Keys listed here are sent as extended keys; any other code gets no extra flag.
    ''' </summary>
    Private Function ExtendedKeyFlagW(ByVal Key As Integer) As dwFlags
        ExtendedKeyFlagW = 0
        Select Case Key
            Case &H3, &H21, &H22, &H23, &H24, &H25, &H26, &H27, &H28, &H2C, _
                 &H2D, &H2E, &H6F, &H90, &HA1, &HA3, &HA5
                ExtendedKeyFlagW = dwFlags.KEYEVENTF_EXTENDEDKEY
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

    <StructLayout(LayoutKind.Explicit)> Private Structure MOUSEINPUT
        <FieldOffset(0)> Dim dx As Integer
        <FieldOffset(4)> Dim dy As Integer
        <FieldOffset(8)> Dim mouseData As Integer
        <FieldOffset(12)> Dim dwFlags As Integer
        <FieldOffset(16)> Dim time As Integer
        <FieldOffset(20)> Dim dwExtraInfo As IntPtr
    End Structure

    <StructLayout(LayoutKind.Explicit)> Private Structure KEYBDINPUT
        <FieldOffset(0)> Dim wVk As Integer
        <FieldOffset(2)> Dim wScan As Short
        <FieldOffset(4)> Dim dwFlags As dwFlags
        <FieldOffset(8)> Dim time As Integer
        <FieldOffset(12)> Dim dwExtraInfo As IntPtr
    End Structure

    <StructLayout(LayoutKind.Explicit)> Private Structure HARDWAREINPUT
        <FieldOffset(0)> Dim uMsg As Integer
        <FieldOffset(4)> Dim wParamL As Short
        <FieldOffset(6)> Dim wParamH As Short
    End Structure

    ''' <summary>
    ''' The mi, ki and hi fields all start at offset 4, mirroring the native union; type tells
    ''' Windows which one to read.
    ''' </summary>
    <StructLayout(LayoutKind.Explicit)> Private Structure INPUT
        <FieldOffset(0)> Dim type As Integer
        <FieldOffset(4)> Dim mi As MOUSEINPUT
        <FieldOffset(4)> Dim ki As KEYBDINPUT
        <FieldOffset(4)> Dim hi As HARDWAREINPUT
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
