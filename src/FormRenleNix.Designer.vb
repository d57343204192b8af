Partial Class FormRenleNix
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItemCustomColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonExColorForeColor As RenleNix.ToolStripButtonExColor
    Friend WithEvents ToolStripButtonExColorBackColor As RenleNix.ToolStripButtonExColor
    Friend WithEvents ToolStripButtonExColorPressColor As RenleNix.ToolStripButtonExColor
    Friend WithEvents ToolStripMenuItemLed As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemLed_00 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemLed_01 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemLed_02 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemLed_03 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTitleOn As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemTitleOff As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSplitBackColor As RenleNix.ToolStripButtonExColor
    Friend WithEvents ToolStripMenuItemMinimize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonExColorLockForeColor As RenleNix.ToolStripButtonExColor
    Friend WithEvents ToolStripButtonExColorLockBackColor As RenleNix.ToolStripButtonExColor
    Friend WithEvents ToolStripMenuItemButtonType_02 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemButtonType_09 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripSplitBack_00 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSplitBack_01 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemMoveTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemMoveBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemWidth_00 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemWidth_01 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemWidth_02 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemWidth_03 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemWidth_04 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemHeight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHeight_00 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemHeight_01 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemHeight_02 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemHeight_03 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripMenuItemHeight_04 As RenleNix.ToolStripMenuItemExRadioCheck
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator

End Class
