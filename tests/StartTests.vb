Imports RenleNix

Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub StartBuildsTheKeyboardFromRenleNixIni()
        Start("[Button]
Type=5
Color=2
[General]
Title=False
WidthKubun=1
LED=3
Left=40
Top=50
")
        Assert.Same(Form.TableLayoutPanel3, Key("Button2_01").Parent)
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
        Assert.True(Form.ToolStripMenuItemWidth_01.Checked)
        Assert.Equal(FormBorderStyle.None, Form.FormBorderStyle)
        Assert.Equal(CInt(910 * 1.206!), Form.Width)
        Assert.Equal(New Point(40, 50), Form.Location)
    End Sub
End Class
