Imports RenleNix

''' <summary>
''' Each test here opens a settings menu item, then checks that the form changed and that
''' RenleNix.ini saved the new value.
''' </summary>
Public Class SettingsMenuTests
    Inherits FormTest

    <Fact>
    Public Sub SettingsBoxOpensTheMenuAndKeyStyleRestylesEveryKey()
        Start("")
        ' A left press on the settings picture box should open the settings menu.
        Raise(Form.PictureBox_Settings, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.True(Form.ContextMenuStrip_Settings.Visible)
        Form.ToolStripMenuItemButtonType_07.PerformClick()
        ' AssertIni reads the file on disk, so the choice must be saved as soon as it is clicked.
        AssertIni("Type", "7")
        Assert.All(Keys, Sub(k) Assert.Equal(LabelExKeyboardButton.StyleEnum.StyleAquaRoundRect2, k.Style))
        Assert.True(Form.ToolStripMenuItemButtonType_07.Checked)
        ' The type items act as one group: checking 7 unchecks 3, the default.
        Assert.False(Form.ToolStripMenuItemButtonType_03.Checked)
    End Sub

    <Fact>
    Public Sub ColourMenuRecoloursTheKeys()
        Start("[Button]
CustomForeColor=#FFFFFF
CustomBackColor=#102030
")
        Form.ToolStripMenuItemButtonColor_04.PerformClick()
        AssertIni("Color", "4")
        Assert.All(Keys, Sub(k) Assert.Equal(Color.SkyBlue, k.ButtonColor))
        ' A colour picked in the custom colour menu, then the custom colours chosen.
        Form.ToolStripButtonExColorPressColor.PaintColor = Color.FromArgb(1, 2, 3)
        Form.ToolStripMenuItemButtonColor_99.PerformClick()
        AssertIni("Color", "99")
        AssertIni("CustomPressColor", "#010203")
        Assert.All(Keys, Sub(k)
                             ' Colours are compared by ToArgb because Color equality also compares
                             ' names, and a named Color.White would not equal an unnamed white.
                             Assert.Equal(Color.White.ToArgb, k.ForeColor.ToArgb)
                             Assert.Equal(&HFF102030, k.ButtonColor.ToArgb)
                             Assert.Equal(&HFF010203, k.PressColor.ToArgb)
                         End Sub)
    End Sub

    <Fact>
    Public Sub BackgroundMenuPaintsTheColourOrThePicture()
        Dim picture As String = IO.Path.Combine(IO.Path.GetDirectoryName(IniPath), "Background.PNG")
        Start("[General]
BackType=0
BackColor=#336699
")
        ' BackType 1 fills BackgroundImage with BackColor; the ranges allow a few units of
        ' rounding around 0x33 and 0x99.
        Form.ToolStripSplitBack_01.PerformClick()
        AssertIni("BackType", "1")
        AssertIni("BackColor", "#336699")
        Dim pixel As Color = CType(Form.BackgroundImage, Bitmap).GetPixel(5, 5)
        Assert.InRange(pixel.R, &H30, &H36)
        Assert.InRange(pixel.B, &H96, &H9C)
        Try
            ' An 8 by 6 PNG beside RenleNix.exe lets BackType 0 be checked by the loaded picture's
            ' size.
            Using image As New Bitmap(8, 6)
                image.Save(picture, Imaging.ImageFormat.Png)
            End Using
            Form.ToolStripSplitBack_00.PerformClick()
            AssertIni("BackType", "0")
            Assert.Equal(New Size(8, 6), Form.BackgroundImage.Size)
        Finally
            ' Finally also runs after a failed assert, so no Background.PNG is left for later
            ' tests.
            Form.BackgroundImage = Nothing
            IO.File.Delete(picture)
        End Try
    End Sub

    <Fact>
    Public Sub LampColourMenuWritesTheColour()
        Start("")
        ' The lit-lamp image is read from the private field _LedOn, and only its identity is
        ' compared.
        Dim lamp As Reflection.FieldInfo = GetType(FormRenleNix).GetField("_LedOn", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim blue As Object = lamp.GetValue(Form)
        Form.ToolStripMenuItemLed_03.PerformClick()
        AssertIni("LED", "3")
        Assert.True(Form.ToolStripMenuItemLed_03.Checked)
        Assert.False(Form.ToolStripMenuItemLed_01.Checked)
        ' Mono reports every lock key off, so no lamp is lit here: the image for a lit lamp changes.
        Assert.NotSame(blue, lamp.GetValue(Form))
    End Sub

    <Fact>
    Public Sub TitleBarMenuShowsAndHidesTheTitle()
        Start("")
        Form.ToolStripMenuItemTitleOff.PerformClick()
        ' Title off removes the border and Title on restores FixedDialog, saved as False and True.
        Assert.Equal(FormBorderStyle.None, Form.FormBorderStyle)
        AssertIni("Title", "False")
        Form.ToolStripMenuItemTitleOn.PerformClick()
        Assert.Equal(FormBorderStyle.FixedDialog, Form.FormBorderStyle)
        AssertIni("Title", "True")
    End Sub

    <Fact>
    Public Sub KeySoundMenuTurnsTheClickSoundOffAndOn()
        Start("")
        Form.ToolStripMenuItemKeySoundOff.PerformClick()
        AssertIni("KeySound", "False")
        ' Deleting the sound file first means its presence afterwards shows that a sound was
        ' played.
        IO.File.Delete(SoundFile)
        Click("Button2_01")
        Assert.False(IO.File.Exists(SoundFile))
        Form.ToolStripMenuItemKeySoundOn.PerformClick()
        AssertIni("KeySound", "True")
        Click("Button2_01")
        Assert.True(IO.File.Exists(SoundFile))
        ' The key is typed both times; the sound setting changes only whether a sound plays.
        Assert.Equal({"81 down", "81 up", "81 down", "81 up"}, Log())
    End Sub

    <Fact>
    Public Sub SizeMenuScalesTheFormAndItsKeys()
        Start("")
        Form.ToolStripMenuItemWidth_03.PerformClick()
        AssertIni("WidthKubun", "3")
        ' Width 3 scales by 1.616: 910 becomes 1470.56, which rounds to 1471, and the left 8
        ' becomes 12.928, which rounds to 13.
        Assert.Equal(CInt(910 * 1.616!), Form.Width)
        Assert.Equal(CInt(8 * 1.616!), Form.TableLayoutPanel2.Left)
        Assert.Equal(CInt(603 * 1.616!), Form.TableLayoutPanel2.Width)
        ' The column width is a Single, so it is compared unrounded.
        Assert.Equal(40 * 1.616!, Form.TableLayoutPanel3.ColumnStyles(1).Width)
        Form.ToolStripMenuItemHeight_02.PerformClick()
        AssertIni("HeightKubun", "2")
        ' Height 2 scales by 1.411: 34 becomes 47.974, which rounds to 48, for both the panel and
        ' each key.
        Assert.Equal(CInt(34 * 1.411!), Form.TableLayoutPanel2.Height)
        Assert.Equal(CInt(34 * 1.411!), Key("Button2_01").Height)
    End Sub

    <Fact>
    Public Sub PositionMenuAndDoubleClickMoveTheKeyboardUpAndDown()
        Start("")
        ' The bottom position is the screen height minus the form height.
        Dim bottom As Integer = Screen.PrimaryScreen.Bounds.Height - Form.Height
        Form.ToolStripMenuItemMoveBottom.PerformClick()
        Assert.Equal(bottom, Form.Top)
        Form.ToolStripMenuItemMoveTop.PerformClick()
        Assert.Equal(0, Form.Top)
        ' Each of these messages swaps the keyboard between bottom and top, starting here from the
        ' top.
        Raise(Form, "WndProc", Message.Create(Form.Handle, &HA3, IntPtr.Zero, IntPtr.Zero))
        Assert.Equal(bottom, Form.Top)
        Raise(Form, "WndProc", Message.Create(Form.Handle, &HA3, IntPtr.Zero, IntPtr.Zero))
        Assert.Equal(0, Form.Top)
    End Sub

    <Fact>
    Public Sub ExitClosesTheKeyboardAndSavesItsPosition()
        Start("")
        Form.Location = New Point(30, 40)
        ' Exit should dispose the form and save its current Left and Top.
        Form.ToolStripMenuItemExit.PerformClick()
        Assert.True(Form.IsDisposed)
        AssertIni("Left", "30")
        AssertIni("Top", "40")
    End Sub
End Class
