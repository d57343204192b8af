' Reads and writes settings in an INI file beside the executable, and rescales the form and its
' contents from stored design-time sizes. The width and height menu handlers save the chosen size
' index. They take the factor for that index from gScaleSize, set the font scale to the smaller of
' the two axis factors, then call SetSizeProperty, SetButtonProperty and MakeFormBackgroundImage
' in that order. SetSizeProperty reads unscaled bounds and fonts from _ControlRectangle and
' _ControlFont by control name, and the form's own bounds are stored under "Form". KeyPadButton
' attaches an integer key code to a keyboard button.
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Threading

Partial Public Class FormRenleNix
    Inherits System.Windows.Forms.Form

    '雛型

    Private Class KeyPadButton
        Inherits LabelExKeyboardButton
        'KeyboadButton クラスに、Enumの情報を持たせたもの
        Private _Key As Integer
        ''' <summary>
        ''' A single caption gives the normal button style.
        ''' </summary>
        Public Sub New(ByVal CaptionText As String, ByVal Key As Integer)
            Me.ButtonCaptionType = ButtonTypeEnum.ButtonNormal
            Me.Text = CaptionText
            _Key = Key
        End Sub
        ''' <summary>
        ''' Four caption parts give the original style, and the flat style when the third and fourth
        ''' parts are both empty.
        ''' </summary>
        Public Sub New(ByVal Str1 As String, _
                       ByVal Str2 As String, _
                       ByVal Str3 As String, _
                       ByVal Str4 As String, _
                       ByVal Key As Integer)
            Me.ButtonCaptionType = ButtonTypeEnum.ButtonOriginal
            If Str3 = "" AndAlso Str4 = "" Then
                Me.ButtonCaptionType = ButtonTypeEnum.ButtonFlat
            End If
            Me.SetCaptionText(Str1, Str2, Str3, Str4)
            _Key = Key
        End Sub
        Public ReadOnly Property Key() As Integer
            Get
                Return _Key
            End Get
        End Property
    End Class
    ''' <summary>
    ''' ButtonOriginal is fixed at 4, so the members after it count on from there: ButtonRegiButton
    ''' is 5 and ButtonAquaEllipse is 8.
    ''' </summary>
    Private Enum ButtonTypeEnum
        ButtonNormal
        ButtonImage
        ButtonFlat
        ButtonOriginal = 4

        ButtonRegiButton
        ButtonAquaRectangle
        ButtonAquaRoundRect
        ButtonAquaEllipse
    End Enum

    ''' <summary>
    ''' The directory is computed once and cached in the Static variable, and the result always ends
    ''' with the directory separator so a file name can be appended directly.
    ''' </summary>
    Private Function GetAppPath() As String
        '最後がディレクトリ区切り文字で終わっている
        Static AppPath As String = ""
        If AppPath = "" Then
            With My.Application.Info
                AppPath = .DirectoryPath
                If Not (AppPath.EndsWith(IO.Path.DirectorySeparatorChar)) Then
                    AppPath += IO.Path.DirectorySeparatorChar
                End If
            End With
        End If
        Return AppPath
    End Function

    ''' <summary>
    ''' With no FullPath the file is &lt;AssemblyName&gt;.ini in the application directory. A
    ''' missing key yields DefVal, and the Win32 call truncates a value to fit the 1024-character
    ''' buffer.
    ''' </summary>
    Private Function GetIniStr(ByVal Section As String, ByVal Key As String, Optional ByVal DefVal As String = "", Optional ByVal FullPath As String = "") As String
        Dim strFullPath As String
        If FullPath <> "" Then
            '自分で指定するならそのままIniFile文字列にする
            strFullPath = FullPath
        Else
            strFullPath = GetAppPath() & My.Application.Info.AssemblyName & ".ini"
        End If
        Dim RetVal As New System.Text.StringBuilder(1024)

        GetPrivateProfileString(Section, Key, DefVal, RetVal, RetVal.Capacity, strFullPath)

        Return RetVal.ToString
    End Function

    ''' <summary>
    ''' Uses the same default file as GetIniStr and returns whatever WritePrivateProfileString
    ''' returns.
    ''' </summary>
    Private Function PutIniStr(ByVal Section As String, ByVal Key As String, ByVal WriteValue As String, Optional ByVal FullPath As String = "") As Integer
        Dim strFullPath As String
        If FullPath <> "" Then
            strFullPath = FullPath
        Else
            strFullPath = GetAppPath() & My.Application.Info.AssemblyName & ".ini"
        End If
        Return WritePrivateProfileString(Section, Key, WriteValue, strFullPath)
    End Function

    ''' <summary>
    ''' Walks the tree depth-first, so each control comes just before its own descendants. A panel
    ''' holding one button gives {panel, button}, and top itself is not included.
    ''' </summary>
    Private Function GetAllControls(ByVal top As Control) As Control()
        Dim controls As New ArrayList
        For Each ctrl As Control In top.Controls
            controls.Add(ctrl)
            controls.AddRange(GetAllControls(ctrl))
        Next
        Return CType(controls.ToArray(GetType(Control)), Control())
    End Function

    Private Sub ToolStripMenuItemWidth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemWidth_00.Click, _
                                                                                                          ToolStripMenuItemWidth_01.Click, _
                                                                                                          ToolStripMenuItemWidth_02.Click, _
                                                                                                          ToolStripMenuItemWidth_03.Click, _
                                                                                                          ToolStripMenuItemWidth_04.Click
        ' The index is the last two characters of the item name. For example,
        ' ToolStripMenuItemWidth_03 gives "03", then 3, then gScaleSize(3) = 1.616.
        Dim idx As Integer = CInt(Microsoft.VisualBasic.Strings.Right(CType(sender, ToolStripMenuItem).Name, 2))
        '幅区分パラメータを書き込む
        PutIniStr("General", "WidthKubun", CStr(idx))
        sender.Checked = True
        gScaleX = gScaleSize(idx)
        ' Fonts follow the smaller factor so text fits in both directions. With X at 1.616 and Y
        ' at 1.206, the font scale is 1.206.
        If gScaleX < gScaleY Then
            gScaleFont = gScaleX
        Else
            gScaleFont = gScaleY
        End If
        SetSizeProperty()
        SetButtonProperty()
        MakeFormBackgroundImage(False)
    End Sub

    Private Sub ToolStripMenuItemHeight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemHeight_00.Click, _
                                                                                                          ToolStripMenuItemHeight_01.Click, _
                                                                                                          ToolStripMenuItemHeight_02.Click, _
                                                                                                          ToolStripMenuItemHeight_03.Click, _
                                                                                                          ToolStripMenuItemHeight_04.Click
        ' Same steps as the width handler, but this one saves HeightKubun and sets gScaleY.
        Dim idx As Integer = CInt(Microsoft.VisualBasic.Strings.Right(CType(sender, ToolStripMenuItem).Name, 2))
        '高さ区分パラメータを書き込む
        PutIniStr("General", "HeightKubun", CStr(idx))
        sender.Checked = True
        gScaleY = gScaleSize(idx)
        If gScaleX < gScaleY Then
            gScaleFont = gScaleX
        Else
            gScaleFont = gScaleY
        End If
        SetSizeProperty()
        SetButtonProperty()
        MakeFormBackgroundImage(False)
    End Sub

    ''' <summary>
    ''' The form is hidden while everything is moved and shown again at the end.
    ''' </summary>
    Private Sub SetSizeProperty()
        'フォームのデータをリサイズする
        Dim rect As System.Drawing.Rectangle
        Dim rectF As System.Drawing.RectangleF
        With Me
            .Visible = False
            ' The non-client height is read before the border is taken off below; without a title
            ' bar there is none.
            Dim h As Integer = 0
            If Me.ToolStripMenuItemTitleOn.Checked Then h = .Height - .ClientRectangle.Height
            ' The border is removed before SetBounds and then restored according to the title-bar
            ' menu item.
            .FormBorderStyle = FormBorderStyle.None
            Dim rectForm As System.Drawing.Rectangle = CType(_ControlRectangle.Item("Form"), System.Drawing.Rectangle)
            Dim w As Integer = CInt(rectForm.Width * gScaleX)
            ' Only the client part of the stored height is scaled and the non-client height is
            ' added back. For a stored 500 with 30 non-client at 1.206: (470 × 1.206) + 30 =
            ' 596.82, which becomes 597.
            h = CInt((rectForm.Height - h) * gScaleY + h)
            Me.SetBounds(Me.Left, Me.Top, w, h)
            If Me.ToolStripMenuItemTitleOn.Checked Then
                .FormBorderStyle = FormBorderStyle.FixedDialog
            Else
                .FormBorderStyle = FormBorderStyle.None
            End If
        End With
        Dim CList As Control() = GetAllControls(Me)
        Dim ctrl As Control
        For Each ctrl In CList
            ' Any exception inside this block is swallowed. A control whose update fails keeps
            ' whatever had already been applied, and the loop goes on.
            Try
                rect = CType(_ControlRectangle.Item(ctrl.Name), System.Drawing.Rectangle)
                With ctrl
                    .Location = New Point(CInt(rect.Left * gScaleX), CInt(rect.Top * gScaleY))
                    .Width = CInt(rect.Width * gScaleX)
                    .Height = CInt(rect.Height * gScaleY)
                    Dim fnt As System.Drawing.Font = CType(_ControlFont.Item(ctrl.Name), System.Drawing.Font)
                    ' Only the stored font's name and scaled size are carried over, so the new
                    ' font has regular style.
                    .Font = New Font(fnt.Name, fnt.Size * gScaleFont)
                End With
            Catch ex As Exception
            End Try
        Next
        ' The old bitmap is disposed and replaced with one that matches the box's new size.
        If PictureBox_StatusLEDs.Image IsNot Nothing Then PictureBox_StatusLEDs.Image.Dispose()
        PictureBox_StatusLEDs.Image = New Bitmap(PictureBox_StatusLEDs.Width, PictureBox_StatusLEDs.Height)
        Dim g As Graphics = Graphics.FromImage(PictureBox_StatusLEDs.Image)
        Using sf As New StringFormat
            sf.LineAlignment = StringAlignment.Center
            sf.Alignment = StringAlignment.Near
            g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
            Dim fnt As New Font(_DefaultFontName, 8 * gScaleFont, FontStyle.Regular)
            Using brs As New SolidBrush(Me.ForeColor)
                ' The three labels start at design x 19, 68 and 117 (49 apart), are 35 wide and
                ' are scaled by gScaleX. At 1.411 the first starts at about 26.8.
                rectF = New System.Drawing.RectangleF(19 * gScaleX, 0, 35 * gScaleX, PictureBox_StatusLEDs.Height)
                g.DrawString("Num" & vbCrLf & "Lock", fnt, brs, rectF, sf)
                rectF = New System.Drawing.RectangleF(68 * gScaleX, 0, 35 * gScaleX, PictureBox_StatusLEDs.Height)
                g.DrawString("Caps" & vbCrLf & "Lock", fnt, brs, rectF, sf)
                rectF = New System.Drawing.RectangleF(117 * gScaleX, 0, 35 * gScaleX, PictureBox_StatusLEDs.Height)
                g.DrawString("Scroll" & vbCrLf & "Lock", fnt, brs, rectF, sf)
            End Using
            fnt.Dispose()
        End Using
        g.Dispose()
        If PictureBox_Settings.Image IsNot Nothing Then PictureBox_Settings.Image.Dispose()
        PictureBox_Settings.Image = New Bitmap(PictureBox_Settings.Width, PictureBox_Settings.Height)
        g = Graphics.FromImage(PictureBox_Settings.Image)
        Using sf2 As New StringFormat
            sf2.LineAlignment = StringAlignment.Center
            sf2.Alignment = StringAlignment.Center
            g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
            Dim fnt As New Font(_DefaultFontName, 11 * gScaleFont, FontStyle.Regular)
            Using brs As New SolidBrush(Me.ForeColor)
                rectF = New System.Drawing.RectangleF(0, 0, PictureBox_Settings.Width, PictureBox_Settings.Height)
                ' The settings caption is read from the INI key MessageText on every resize, with
                ' the built-in text as its default.
                g.DrawString(GetIniStr("General", "MessageText", "各種設定はここ"), fnt, brs, rectF, sf2)
            End Using
            fnt.Dispose()
        End Using
        g.Dispose()
        ' Exact comparison with the fourth factor. At that width the tables use an 8-pixel left
        ' margin with widths 563 and 603, otherwise a 10-pixel margin with 560 and 601.
        If gScaleX = gScaleSize(3) Then
            With TableLayoutPanel1
                .Location = New Point(CInt(8 * gScaleX), .Location.Y)
                .Width = CInt(563 * gScaleX)
            End With
            For idxNo As Integer = 2 To 6
                ' Controls(name) searches only the form's direct children, so TableLayoutPanel2 to
                ' TableLayoutPanel6 must sit directly on the form.
                With Controls("TableLayoutPanel" & CStr(idxNo))
                    .Location = New Point(CInt(8 * gScaleX), .Location.Y)
                    .Width = CInt(603 * gScaleX)
                End With
            Next
        Else
            With TableLayoutPanel1
                .Location = New Point(CInt(10 * gScaleX), .Location.Y)
                .Width = CInt(560 * gScaleX)
            End With
            For idxNo As Integer = 2 To 6
                With Controls("TableLayoutPanel" & CStr(idxNo))
                    .Location = New Point(CInt(10 * gScaleX), .Location.Y)
                    .Width = CInt(601 * gScaleX)
                End With
            Next
        End If
        For idxNo As Integer = 1 To 6
            ' Each column's width is _ColSize(table − 1, column) × gScaleX. Row heights are not
            ' changed here.
            With CType(Controls("TableLayoutPanel" & CStr(idxNo)), TableLayoutPanel)
                For idxCol As Integer = 0 To .ColumnCount - 1
                    .ColumnStyles(idxCol) = New ColumnStyle(SizeType.Absolute, _ColSize(idxNo - 1, idxCol) * gScaleX)
                Next
            End With
        Next
        ' The settings menu uses the system menu font at 12 points times the font scale.
        ContextMenuStrip_Settings.Font = New Font(System.Drawing.SystemFonts.MenuFont.Name, 12 * gScaleFont)
        Me.Visible = True
    End Sub

End Class
