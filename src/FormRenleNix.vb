' Declares the form's layout panels, timer, picture boxes and settings context-menu items,
' disposes its component container, and holds Win32 declarations for foreground-window control,
' window walking, IME messaging and INI-file reading and writing, plus private font and image
' fields. Every control field is WithEvents, so the form's handlers can bind to their events with
' Handles clauses. Dispose frees the components container first and then always hands off to the
' base Form.
Option Explicit On
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Resources
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms.Design

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormRenleNix
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' Container that owns the components added to the form; Dispose frees them through it, and it
    ''' may stay Nothing when no such components exist.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Nested layout panels of a custom type; the numbering does not follow their order of
    ''' declaration, so go by name, not sequence, when matching them to the layout.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As RenleNix.TableLayoutPanelExLocal
    Friend WithEvents TableLayoutPanel2 As RenleNix.TableLayoutPanelExLocal
    Friend WithEvents TableLayoutPanel3 As RenleNix.TableLayoutPanelExLocal
    Friend WithEvents TableLayoutPanel4 As RenleNix.TableLayoutPanelExLocal
    Friend WithEvents TableLayoutPanel5 As RenleNix.TableLayoutPanelExLocal
    Friend WithEvents TableLayoutPanel6 As RenleNix.TableLayoutPanelExLocal
    Friend WithEvents TableLayoutPanel10 As RenleNix.TableLayoutPanelExLocal
    Friend WithEvents TableLayoutPanel7 As RenleNix.TableLayoutPanelExLocal
    Friend WithEvents TableLayoutPanel11 As RenleNix.TableLayoutPanelExLocal
    Friend WithEvents TableLayoutPanel8 As RenleNix.TableLayoutPanelExLocal
    Friend WithEvents TableLayoutPanel9 As RenleNix.TableLayoutPanelExLocal
    ''' <summary>
    ''' Because this is a Windows Forms timer, its Tick events run on the UI thread, so handlers may
    ''' touch the controls directly.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox_NumLock As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_CapsLock As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_ScrollLock As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_StatusLEDs As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Context menu whose entries are mostly radio-check items grouped into button type, button
    ''' color and key sound, with separators and plain items for the remaining commands.
    ''' </summary>
    Friend WithEvents ContextMenuStrip_Settings As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemButtonType As RenleNix.ToolStripMenuItemExRadioCheck
    ''' <summary>
    ''' Type items use suffixes 00 to 08 with no 02, so a suffix number cannot stand in for the
    ''' item's position in the menu.
    ''' </summary>
    Friend WithEvents ToolStripMenuItemButtonType_00 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonType_01 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonType_03 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonType_04 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonType_05 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonType_06 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents PictureBox_Settings As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripMenuItemButtonColor As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonColor_00 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonColor_01 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonColor_02 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonColor_03 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonColor_04 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonColor_05 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonColor_06 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonColor_07 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonColor_08 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemNOP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemButtonType_07 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemINI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemButtonType_08 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemKeySound As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemKeySoundOn As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemKeySoundOff As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Color item 99 sits outside the 00 to 08 run of the other color items.
    ''' </summary>
    Friend WithEvents ToolStripMenuItemButtonColor_99 As RenleNix.ToolStripMenuItemExRadioCheck
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False, as on the finalizer path, managed components are left alone
            ' and only the base cleanup runs.
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            ' Sitting in Finally, the base Dispose still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Win32 value passed as uCmd to GetWindow to get the next window below the given one in
    ''' Z-order.
    ''' </summary>
    Const GW_HWNDNEXT As Integer = 2

    ''' <summary>
    ''' Takes the thread ids returned by GetWindowThreadProcessId; fAttach True joins the two
    ''' threads' input state and False separates them again.
    ''' </summary>
    Declare Function AttachThreadInput Lib "user32" (ByVal idAttach As Integer, ByVal idAttachTo As Integer, ByVal fAttach As Boolean) As Boolean
    Declare Function GetForegroundWindow Lib "user32" () As IntPtr
    ''' <summary>
    ''' Returns the thread id that created hwnd and writes its process id into lpdwProcessId.
    ''' </summary>
    Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hwnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
    Declare Function SetForegroundWindow Lib "user32" (ByVal hWnd As IntPtr) As Integer

    Declare Function GetWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal uCmd As Integer) As IntPtr
    ''' <summary>
    ''' Unlike the IntPtr-based user32 calls above, this takes and returns window handles as
    ''' Integer, the same type SendMessageInt takes for hWnd.
    ''' </summary>
    Declare Function ImmGetDefaultIMEWnd Lib "imm32.dll" (ByVal hWnd As Integer) As Integer
    Declare Function IsWindowVisible Lib "user32" (ByVal hWnd As IntPtr) As Integer
    ''' <summary>
    ''' Bound to the ANSI SendMessageA. Because lParam is ByRef, the address of the Integer is
    ''' passed, not its value.
    ''' </summary>
    Declare Function SendMessageInt Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    ''' <summary>
    ''' Auto picks the Unicode or ANSI export. The value is copied into lpReturnedString, so nSize
    ''' should not exceed its capacity. lpDefault is returned when the key is absent, and the result
    ''' is the count of characters copied.
    ''' </summary>
    Declare Auto Function GetPrivateProfileString Lib "kernel32" (<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpApplicationName As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpKeyName As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Returns nonzero on success. Passing Nothing as lpKeyName removes the whole section, and
    ''' Nothing as lpString removes just that key.
    ''' </summary>
    Declare Auto Function WritePrivateProfileString Lib "kernel32" (<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpApplicationName As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpKeyName As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpString As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Private form state that starts as Nothing until assigned.
    ''' </summary>
    Dim _DefaultFontName As String
    Dim _LedOn As Image
    Dim _FormBitmap As Bitmap
    Dim _Bitmap As Bitmap

End Class
