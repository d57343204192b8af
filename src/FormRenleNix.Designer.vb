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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TableLayoutPanel1 = New RenleNix.TableLayoutPanelExLocal
        Me.TableLayoutPanel2 = New RenleNix.TableLayoutPanelExLocal
        Me.TableLayoutPanel3 = New RenleNix.TableLayoutPanelExLocal
        Me.TableLayoutPanel4 = New RenleNix.TableLayoutPanelExLocal
        Me.TableLayoutPanel5 = New RenleNix.TableLayoutPanelExLocal
        Me.TableLayoutPanel6 = New RenleNix.TableLayoutPanelExLocal
        Me.TableLayoutPanel10 = New RenleNix.TableLayoutPanelExLocal
        Me.TableLayoutPanel7 = New RenleNix.TableLayoutPanelExLocal
        Me.TableLayoutPanel11 = New RenleNix.TableLayoutPanelExLocal
        Me.TableLayoutPanel8 = New RenleNix.TableLayoutPanelExLocal
        Me.TableLayoutPanel9 = New RenleNix.TableLayoutPanelExLocal
        Me.PictureBox_NumLock = New System.Windows.Forms.PictureBox
        Me.PictureBox_CapsLock = New System.Windows.Forms.PictureBox
        Me.PictureBox_ScrollLock = New System.Windows.Forms.PictureBox
        Me.PictureBox_StatusLEDs = New System.Windows.Forms.PictureBox
        Me.PictureBox_Settings = New System.Windows.Forms.PictureBox
        Me.ContextMenuStrip_Settings = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemButtonType = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonType_00 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonType_01 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonType_02 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonType_03 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonType_04 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonType_05 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonType_06 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonType_07 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonType_08 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonType_09 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonColor = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonColor_00 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonColor_01 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonColor_02 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonColor_03 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonColor_04 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonColor_05 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonColor_06 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonColor_07 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemButtonColor_08 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemButtonColor_99 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemCustomColor = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButtonExColorForeColor = New RenleNix.ToolStripButtonExColor
        Me.ToolStripButtonExColorBackColor = New RenleNix.ToolStripButtonExColor
        Me.ToolStripButtonExColorPressColor = New RenleNix.ToolStripButtonExColor
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButtonExColorLockForeColor = New RenleNix.ToolStripButtonExColor
        Me.ToolStripButtonExColorLockBackColor = New RenleNix.ToolStripButtonExColor
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSplitBack_00 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripSplitBack_01 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSplitBackColor = New RenleNix.ToolStripButtonExColor
        Me.ToolStripMenuItemLed = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemLed_00 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemLed_01 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemLed_02 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemLed_03 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemTitle = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemTitleOn = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemTitleOff = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemKeySound = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemKeySoundOn = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemKeySoundOff = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemWidth = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemWidth_00 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemWidth_01 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemWidth_02 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemWidth_03 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemWidth_04 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemHeight = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemHeight_00 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemHeight_01 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemHeight_02 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemHeight_03 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripMenuItemHeight_04 = New RenleNix.ToolStripMenuItemExRadioCheck
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemMoveTop = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemMoveBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemMinimize = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemINI = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemNOP = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemExit = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip_Settings.SuspendLayout()
        CType(Me.PictureBox_NumLock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_CapsLock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_ScrollLock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_StatusLEDs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Settings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 16
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 8)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(560, 32)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.ColumnCount = 15
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(10, 46)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(601, 34)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel3.ColumnCount = 14
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(10, 80)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(601, 34)
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel4.ColumnCount = 14
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(10, 114)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(601, 34)
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel5.ColumnCount = 13
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(10, 148)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(601, 34)
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel6.ColumnCount = 11
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(10, 182)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(601, 34)
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(620, 8)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(120, 32)
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(620, 46)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(120, 68)
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel11.ColumnCount = 1
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(660, 148)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(40, 34)
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(620, 182)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(120, 34)
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel9.ColumnCount = 4
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(748, 46)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 5
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(148, 170)
        '
        'PictureBox_NumLock
        '
        Me.PictureBox_NumLock.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox_NumLock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox_NumLock.Location = New System.Drawing.Point(748, 17)
        Me.PictureBox_NumLock.Name = "PictureBox_NumLock"
        Me.PictureBox_NumLock.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox_NumLock.TabStop = False
        '
        'PictureBox_CapsLock
        '
        Me.PictureBox_CapsLock.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox_CapsLock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox_CapsLock.Location = New System.Drawing.Point(797, 17)
        Me.PictureBox_CapsLock.Name = "PictureBox_CapsLock"
        Me.PictureBox_CapsLock.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox_CapsLock.TabStop = False
        '
        'PictureBox_ScrollLock
        '
        Me.PictureBox_ScrollLock.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox_ScrollLock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox_ScrollLock.Location = New System.Drawing.Point(846, 17)
        Me.PictureBox_ScrollLock.Name = "PictureBox_ScrollLock"
        Me.PictureBox_ScrollLock.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox_ScrollLock.TabStop = False
        '
        'PictureBox_StatusLEDs
        '
        Me.PictureBox_StatusLEDs.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox_StatusLEDs.Location = New System.Drawing.Point(745, 8)
        Me.PictureBox_StatusLEDs.Name = "PictureBox_StatusLEDs"
        Me.PictureBox_StatusLEDs.Size = New System.Drawing.Size(155, 32)
        Me.PictureBox_StatusLEDs.TabStop = False
        '
        'PictureBox_Settings
        '
        Me.PictureBox_Settings.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox_Settings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_Settings.Location = New System.Drawing.Point(620, 116)
        Me.PictureBox_Settings.Name = "PictureBox_Settings"
        Me.PictureBox_Settings.Size = New System.Drawing.Size(120, 30)
        Me.PictureBox_Settings.TabStop = False
        '
        'ContextMenuStrip_Settings
        '
        Me.ContextMenuStrip_Settings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemButtonType, Me.ToolStripMenuItemButtonColor, Me.ToolStripMenuItem4, Me.ToolStripSeparator1, Me.ToolStripMenuItem3, Me.ToolStripMenuItemLed, Me.ToolStripSeparator2, Me.ToolStripMenuItemTitle, Me.ToolStripMenuItemKeySound, Me.ToolStripSeparator4, Me.ToolStripMenuItemWidth, Me.ToolStripMenuItemHeight, Me.ToolStripSeparator5, Me.ToolStripMenuItemMoveTop, Me.ToolStripMenuItemMoveBottom, Me.ToolStripSeparator6, Me.ToolStripMenuItemMinimize, Me.ToolStripSeparator8, Me.ToolStripMenuItemINI, Me.ToolStripMenuItem1, Me.ToolStripMenuItemNOP, Me.ToolStripMenuItem2, Me.ToolStripMenuItemExit})
        Me.ContextMenuStrip_Settings.Name = "ContextMenuStrip_Settings"
        '
        'ToolStripMenuItemButtonType
        '
        Me.ToolStripMenuItemButtonType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemButtonType_00, Me.ToolStripMenuItemButtonType_01, Me.ToolStripMenuItemButtonType_02, Me.ToolStripMenuItemButtonType_03, Me.ToolStripMenuItemButtonType_04, Me.ToolStripMenuItemButtonType_05, Me.ToolStripMenuItemButtonType_06, Me.ToolStripMenuItemButtonType_07, Me.ToolStripMenuItemButtonType_08, Me.ToolStripMenuItemButtonType_09})
        Me.ToolStripMenuItemButtonType.Name = "ToolStripMenuItemButtonType"
        Me.ToolStripMenuItemButtonType.Text = "ボタンの種類"
        '
        'ToolStripMenuItemButtonType_00
        '
        Me.ToolStripMenuItemButtonType_00.Name = "ToolStripMenuItemButtonType_00"
        Me.ToolStripMenuItemButtonType_00.Text = "標準"
        '
        'ToolStripMenuItemButtonType_01
        '
        Me.ToolStripMenuItemButtonType_01.Name = "ToolStripMenuItemButtonType_01"
        Me.ToolStripMenuItemButtonType_01.Text = "フラット"
        '
        'ToolStripMenuItemButtonType_02
        '
        Me.ToolStripMenuItemButtonType_02.Name = "ToolStripMenuItemButtonType_02"
        Me.ToolStripMenuItemButtonType_02.Text = "角丸"
        '
        'ToolStripMenuItemButtonType_03
        '
        Me.ToolStripMenuItemButtonType_03.Name = "ToolStripMenuItemButtonType_03"
        Me.ToolStripMenuItemButtonType_03.Text = "角丸２"
        '
        'ToolStripMenuItemButtonType_04
        '
        Me.ToolStripMenuItemButtonType_04.Name = "ToolStripMenuItemButtonType_04"
        Me.ToolStripMenuItemButtonType_04.Text = "レジボタン"
        '
        'ToolStripMenuItemButtonType_05
        '
        Me.ToolStripMenuItemButtonType_05.Name = "ToolStripMenuItemButtonType_05"
        Me.ToolStripMenuItemButtonType_05.Text = "アクア(四角)"
        '
        'ToolStripMenuItemButtonType_06
        '
        Me.ToolStripMenuItemButtonType_06.Name = "ToolStripMenuItemButtonType_06"
        Me.ToolStripMenuItemButtonType_06.Text = "アクア(角丸)"
        '
        'ToolStripMenuItemButtonType_07
        '
        Me.ToolStripMenuItemButtonType_07.Name = "ToolStripMenuItemButtonType_07"
        Me.ToolStripMenuItemButtonType_07.Text = "アクア(角丸２)"
        '
        'ToolStripMenuItemButtonType_08
        '
        Me.ToolStripMenuItemButtonType_08.Name = "ToolStripMenuItemButtonType_08"
        Me.ToolStripMenuItemButtonType_08.Text = "縁取り"
        '
        'ToolStripMenuItemButtonType_09
        '
        Me.ToolStripMenuItemButtonType_09.Name = "ToolStripMenuItemButtonType_09"
        Me.ToolStripMenuItemButtonType_09.Text = "丸"
        '
        'ToolStripMenuItemButtonColor
        '
        Me.ToolStripMenuItemButtonColor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemButtonColor_00, Me.ToolStripMenuItemButtonColor_01, Me.ToolStripMenuItemButtonColor_02, Me.ToolStripMenuItemButtonColor_03, Me.ToolStripMenuItemButtonColor_04, Me.ToolStripMenuItemButtonColor_05, Me.ToolStripMenuItemButtonColor_06, Me.ToolStripMenuItemButtonColor_07, Me.ToolStripMenuItemButtonColor_08, Me.ToolStripSeparator3, Me.ToolStripMenuItemButtonColor_99, Me.ToolStripMenuItemCustomColor})
        Me.ToolStripMenuItemButtonColor.Name = "ToolStripMenuItemButtonColor"
        Me.ToolStripMenuItemButtonColor.Text = "ボタンの色"
        '
        'ToolStripMenuItemButtonColor_00
        '
        Me.ToolStripMenuItemButtonColor_00.Name = "ToolStripMenuItemButtonColor_00"
        Me.ToolStripMenuItemButtonColor_00.Text = "ライトグレー"
        '
        'ToolStripMenuItemButtonColor_01
        '
        Me.ToolStripMenuItemButtonColor_01.Name = "ToolStripMenuItemButtonColor_01"
        Me.ToolStripMenuItemButtonColor_01.Text = "グレー"
        '
        'ToolStripMenuItemButtonColor_02
        '
        Me.ToolStripMenuItemButtonColor_02.Name = "ToolStripMenuItemButtonColor_02"
        Me.ToolStripMenuItemButtonColor_02.Text = "グリーン"
        '
        'ToolStripMenuItemButtonColor_03
        '
        Me.ToolStripMenuItemButtonColor_03.Name = "ToolStripMenuItemButtonColor_03"
        Me.ToolStripMenuItemButtonColor_03.Text = "ピンク"
        '
        'ToolStripMenuItemButtonColor_04
        '
        Me.ToolStripMenuItemButtonColor_04.Name = "ToolStripMenuItemButtonColor_04"
        Me.ToolStripMenuItemButtonColor_04.Text = "スカイブルー"
        '
        'ToolStripMenuItemButtonColor_05
        '
        Me.ToolStripMenuItemButtonColor_05.Name = "ToolStripMenuItemButtonColor_05"
        Me.ToolStripMenuItemButtonColor_05.Text = "ブルー"
        '
        'ToolStripMenuItemButtonColor_06
        '
        Me.ToolStripMenuItemButtonColor_06.Name = "ToolStripMenuItemButtonColor_06"
        Me.ToolStripMenuItemButtonColor_06.Text = "イエロー"
        '
        'ToolStripMenuItemButtonColor_07
        '
        Me.ToolStripMenuItemButtonColor_07.Name = "ToolStripMenuItemButtonColor_07"
        Me.ToolStripMenuItemButtonColor_07.Text = "レッド"
        '
        'ToolStripMenuItemButtonColor_08
        '
        Me.ToolStripMenuItemButtonColor_08.Name = "ToolStripMenuItemButtonColor_08"
        Me.ToolStripMenuItemButtonColor_08.Text = "シアン"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'ToolStripMenuItemButtonColor_99
        '
        Me.ToolStripMenuItemButtonColor_99.Name = "ToolStripMenuItemButtonColor_99"
        Me.ToolStripMenuItemButtonColor_99.Text = "カスタム"
        '
        'ToolStripMenuItemCustomColor
        '
        Me.ToolStripMenuItemCustomColor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonExColorForeColor, Me.ToolStripButtonExColorBackColor, Me.ToolStripButtonExColorPressColor})
        Me.ToolStripMenuItemCustomColor.Name = "ToolStripMenuItemCustomColor"
        Me.ToolStripMenuItemCustomColor.Text = "カスタムの色"
        '
        'ToolStripButtonExColorForeColor
        '
        Me.ToolStripButtonExColorForeColor.Name = "ToolStripButtonExColorForeColor"
        Me.ToolStripButtonExColorForeColor.Text = "文字の色"
        '
        'ToolStripButtonExColorBackColor
        '
        Me.ToolStripButtonExColorBackColor.Name = "ToolStripButtonExColorBackColor"
        Me.ToolStripButtonExColorBackColor.Text = "ボタンの色"
        '
        'ToolStripButtonExColorPressColor
        '
        Me.ToolStripButtonExColorPressColor.Name = "ToolStripButtonExColorPressColor"
        Me.ToolStripButtonExColorPressColor.Text = "押した時の色"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonExColorLockForeColor, Me.ToolStripButtonExColorLockBackColor})
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Text = "ロックキーの色"
        '
        'ToolStripButtonExColorLockForeColor
        '
        Me.ToolStripButtonExColorLockForeColor.Name = "ToolStripButtonExColorLockForeColor"
        Me.ToolStripButtonExColorLockForeColor.Text = "文字の色"
        '
        'ToolStripButtonExColorLockBackColor
        '
        Me.ToolStripButtonExColorLockBackColor.Name = "ToolStripButtonExColorLockBackColor"
        Me.ToolStripButtonExColorLockBackColor.Text = "ボタンの色"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSplitBack_00, Me.ToolStripSplitBack_01, Me.ToolStripSeparator7, Me.ToolStripSplitBackColor})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Text = "背景"
        '
        'ToolStripSplitBack_00
        '
        Me.ToolStripSplitBack_00.Name = "ToolStripSplitBack_00"
        Me.ToolStripSplitBack_00.Text = "画像ファイル"
        '
        'ToolStripSplitBack_01
        '
        Me.ToolStripSplitBack_01.Name = "ToolStripSplitBack_01"
        Me.ToolStripSplitBack_01.Text = "単色"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'ToolStripSplitBackColor
        '
        Me.ToolStripSplitBackColor.Name = "ToolStripSplitBackColor"
        Me.ToolStripSplitBackColor.Text = "背景の色"
        '
        'ToolStripMenuItemLed
        '
        Me.ToolStripMenuItemLed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemLed_00, Me.ToolStripMenuItemLed_01, Me.ToolStripMenuItemLed_02, Me.ToolStripMenuItemLed_03})
        Me.ToolStripMenuItemLed.Name = "ToolStripMenuItemLed"
        Me.ToolStripMenuItemLed.Text = "LEDの色"
        '
        'ToolStripMenuItemLed_00
        '
        Me.ToolStripMenuItemLed_00.Name = "ToolStripMenuItemLed_00"
        Me.ToolStripMenuItemLed_00.Text = "黒"
        '
        'ToolStripMenuItemLed_01
        '
        Me.ToolStripMenuItemLed_01.Name = "ToolStripMenuItemLed_01"
        Me.ToolStripMenuItemLed_01.Text = "青"
        '
        'ToolStripMenuItemLed_02
        '
        Me.ToolStripMenuItemLed_02.Name = "ToolStripMenuItemLed_02"
        Me.ToolStripMenuItemLed_02.Text = "緑"
        '
        'ToolStripMenuItemLed_03
        '
        Me.ToolStripMenuItemLed_03.Name = "ToolStripMenuItemLed_03"
        Me.ToolStripMenuItemLed_03.Text = "赤"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ToolStripMenuItemTitle
        '
        Me.ToolStripMenuItemTitle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemTitleOn, Me.ToolStripMenuItemTitleOff})
        Me.ToolStripMenuItemTitle.Name = "ToolStripMenuItemTitle"
        Me.ToolStripMenuItemTitle.Text = "タイトルバー"
        '
        'ToolStripMenuItemTitleOn
        '
        Me.ToolStripMenuItemTitleOn.Name = "ToolStripMenuItemTitleOn"
        Me.ToolStripMenuItemTitleOn.Text = "表示する"
        '
        'ToolStripMenuItemTitleOff
        '
        Me.ToolStripMenuItemTitleOff.Name = "ToolStripMenuItemTitleOff"
        Me.ToolStripMenuItemTitleOff.Text = "表示しない"
        '
        'ToolStripMenuItemKeySound
        '
        Me.ToolStripMenuItemKeySound.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemKeySoundOn, Me.ToolStripMenuItemKeySoundOff})
        Me.ToolStripMenuItemKeySound.Name = "ToolStripMenuItemKeySound"
        Me.ToolStripMenuItemKeySound.Text = "キー音"
        '
        'ToolStripMenuItemKeySoundOn
        '
        Me.ToolStripMenuItemKeySoundOn.Name = "ToolStripMenuItemKeySoundOn"
        Me.ToolStripMenuItemKeySoundOn.Text = "鳴らす"
        '
        'ToolStripMenuItemKeySoundOff
        '
        Me.ToolStripMenuItemKeySoundOff.Name = "ToolStripMenuItemKeySoundOff"
        Me.ToolStripMenuItemKeySoundOff.Text = "鳴らさない"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'ToolStripMenuItemWidth
        '
        Me.ToolStripMenuItemWidth.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemWidth_00, Me.ToolStripMenuItemWidth_01, Me.ToolStripMenuItemWidth_02, Me.ToolStripMenuItemWidth_03, Me.ToolStripMenuItemWidth_04})
        Me.ToolStripMenuItemWidth.Name = "ToolStripMenuItemWidth"
        Me.ToolStripMenuItemWidth.Text = "幅"
        '
        'ToolStripMenuItemWidth_00
        '
        Me.ToolStripMenuItemWidth_00.Name = "ToolStripMenuItemWidth_00"
        Me.ToolStripMenuItemWidth_00.Text = "1.0倍"
        '
        'ToolStripMenuItemWidth_01
        '
        Me.ToolStripMenuItemWidth_01.Name = "ToolStripMenuItemWidth_01"
        Me.ToolStripMenuItemWidth_01.Text = "1.2倍"
        '
        'ToolStripMenuItemWidth_02
        '
        Me.ToolStripMenuItemWidth_02.Name = "ToolStripMenuItemWidth_02"
        Me.ToolStripMenuItemWidth_02.Text = "1.4倍"
        '
        'ToolStripMenuItemWidth_03
        '
        Me.ToolStripMenuItemWidth_03.Name = "ToolStripMenuItemWidth_03"
        Me.ToolStripMenuItemWidth_03.Text = "1.6倍"
        '
        'ToolStripMenuItemWidth_04
        '
        Me.ToolStripMenuItemWidth_04.Name = "ToolStripMenuItemWidth_04"
        Me.ToolStripMenuItemWidth_04.Text = "1.8倍"
        '
        'ToolStripMenuItemHeight
        '
        Me.ToolStripMenuItemHeight.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemHeight_00, Me.ToolStripMenuItemHeight_01, Me.ToolStripMenuItemHeight_02, Me.ToolStripMenuItemHeight_03, Me.ToolStripMenuItemHeight_04})
        Me.ToolStripMenuItemHeight.Name = "ToolStripMenuItemHeight"
        Me.ToolStripMenuItemHeight.Text = "高さ"
        '
        'ToolStripMenuItemHeight_00
        '
        Me.ToolStripMenuItemHeight_00.Name = "ToolStripMenuItemHeight_00"
        Me.ToolStripMenuItemHeight_00.Text = "1.0倍"
        '
        'ToolStripMenuItemHeight_01
        '
        Me.ToolStripMenuItemHeight_01.Name = "ToolStripMenuItemHeight_01"
        Me.ToolStripMenuItemHeight_01.Text = "1.2倍"
        '
        'ToolStripMenuItemHeight_02
        '
        Me.ToolStripMenuItemHeight_02.Name = "ToolStripMenuItemHeight_02"
        Me.ToolStripMenuItemHeight_02.Text = "1.4倍"
        '
        'ToolStripMenuItemHeight_03
        '
        Me.ToolStripMenuItemHeight_03.Name = "ToolStripMenuItemHeight_03"
        Me.ToolStripMenuItemHeight_03.Text = "1.6倍"
        '
        'ToolStripMenuItemHeight_04
        '
        Me.ToolStripMenuItemHeight_04.Name = "ToolStripMenuItemHeight_04"
        Me.ToolStripMenuItemHeight_04.Text = "1.8倍"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'ToolStripMenuItemMoveTop
        '
        Me.ToolStripMenuItemMoveTop.Name = "ToolStripMenuItemMoveTop"
        Me.ToolStripMenuItemMoveTop.Text = "画面の上へ移動"
        '
        'ToolStripMenuItemMoveBottom
        '
        Me.ToolStripMenuItemMoveBottom.Name = "ToolStripMenuItemMoveBottom"
        Me.ToolStripMenuItemMoveBottom.Text = "画面の下へ移動"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'ToolStripMenuItemMinimize
        '
        Me.ToolStripMenuItemMinimize.Name = "ToolStripMenuItemMinimize"
        Me.ToolStripMenuItemMinimize.Text = "最小化"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'ToolStripMenuItemINI
        '
        Me.ToolStripMenuItemINI.Name = "ToolStripMenuItemINI"
        Me.ToolStripMenuItemINI.Text = "設定ファイルを開く"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'ToolStripMenuItemNOP
        '
        Me.ToolStripMenuItemNOP.Name = "ToolStripMenuItemNOP"
        Me.ToolStripMenuItemNOP.Text = "メニューを閉じる"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        '
        'ToolStripMenuItemExit
        '
        Me.ToolStripMenuItemExit.Name = "ToolStripMenuItemExit"
        Me.ToolStripMenuItemExit.Text = "終了"
        '
        'FormRenleNix
        '
        Me.ClientSize = New System.Drawing.Size(910, 258)
        Me.Controls.Add(Me.PictureBox_NumLock)
        Me.Controls.Add(Me.PictureBox_CapsLock)
        Me.Controls.Add(Me.PictureBox_ScrollLock)
        Me.Controls.Add(Me.PictureBox_StatusLEDs)
        Me.Controls.Add(Me.PictureBox_Settings)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.Controls.Add(Me.TableLayoutPanel5)
        Me.Controls.Add(Me.TableLayoutPanel6)
        Me.Controls.Add(Me.TableLayoutPanel10)
        Me.Controls.Add(Me.TableLayoutPanel7)
        Me.Controls.Add(Me.TableLayoutPanel11)
        Me.Controls.Add(Me.TableLayoutPanel8)
        Me.Controls.Add(Me.TableLayoutPanel9)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FormRenleNix"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "RenleNix"
        Me.ContextMenuStrip_Settings.ResumeLayout(False)
        CType(Me.PictureBox_NumLock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_CapsLock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_ScrollLock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_StatusLEDs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Settings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

End Class
