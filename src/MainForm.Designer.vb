<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.PictureBox_Capture = New System.Windows.Forms.PictureBox()
        Me.CheckBox_TopMost = New System.Windows.Forms.CheckBox()
        Me.Timer_Capture = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox_Debug = New System.Windows.Forms.TextBox()
        Me.Label_Status = New System.Windows.Forms.Label()
        Me.Label_Endurance_Amount = New System.Windows.Forms.Label()
        Me.Label_Defense_Amount = New System.Windows.Forms.Label()
        Me.Label_Attack_Amount = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckBox_UseSuffix = New System.Windows.Forms.CheckBox()
        Me.TextBox_Suffix = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label_Endurance_Shortage = New System.Windows.Forms.Label()
        Me.Label_Defense_Shortage = New System.Windows.Forms.Label()
        Me.Label_Attack_Shortage = New System.Windows.Forms.Label()
        Me.Timer_CommandLock = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_Debug = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel_CopyPaste = New System.Windows.Forms.TableLayoutPanel()
        Me.Button_CopyPaste4 = New System.Windows.Forms.Button()
        Me.Button_CopyPaste3 = New System.Windows.Forms.Button()
        Me.Button_CopyPaste2 = New System.Windows.Forms.Button()
        Me.Button_CopyPaste1 = New System.Windows.Forms.Button()
        Me.Button_BugReport_FolderOpen = New System.Windows.Forms.Button()
        Me.Button_BugReport_Capture = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox_BugReport = New System.Windows.Forms.GroupBox()
        Me.UC_ProcessSelector2 = New DOL_YousaiMonitor.UC_ProcessSelector()
        Me.UC_ProcessSelector1 = New DOL_YousaiMonitor.UC_ProcessSelector()
        CType(Me.PictureBox_Capture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Debug.SuspendLayout()
        Me.TableLayoutPanel_CopyPaste.SuspendLayout()
        Me.GroupBox_BugReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox_Capture
        '
        Me.PictureBox_Capture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_Capture.Location = New System.Drawing.Point(6, 30)
        Me.PictureBox_Capture.Name = "PictureBox_Capture"
        Me.PictureBox_Capture.Size = New System.Drawing.Size(204, 68)
        Me.PictureBox_Capture.TabIndex = 1
        Me.PictureBox_Capture.TabStop = False
        '
        'CheckBox_TopMost
        '
        Me.CheckBox_TopMost.AutoSize = True
        Me.CheckBox_TopMost.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox_TopMost.Location = New System.Drawing.Point(223, 8)
        Me.CheckBox_TopMost.Name = "CheckBox_TopMost"
        Me.CheckBox_TopMost.Size = New System.Drawing.Size(81, 16)
        Me.CheckBox_TopMost.TabIndex = 5
        Me.CheckBox_TopMost.Text = "常に最前面"
        Me.CheckBox_TopMost.UseVisualStyleBackColor = True
        '
        'Timer_Capture
        '
        '
        'TextBox_Debug
        '
        Me.TextBox_Debug.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Debug.Location = New System.Drawing.Point(4, 30)
        Me.TextBox_Debug.Multiline = True
        Me.TextBox_Debug.Name = "TextBox_Debug"
        Me.TextBox_Debug.ReadOnly = True
        Me.TextBox_Debug.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_Debug.Size = New System.Drawing.Size(346, 80)
        Me.TextBox_Debug.TabIndex = 7
        '
        'Label_Status
        '
        Me.Label_Status.BackColor = System.Drawing.Color.White
        Me.Label_Status.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_Status.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Status.Location = New System.Drawing.Point(6, 101)
        Me.Label_Status.Name = "Label_Status"
        Me.Label_Status.Size = New System.Drawing.Size(204, 27)
        Me.Label_Status.TabIndex = 11
        Me.Label_Status.Text = "[--:--] ---/---/---"
        Me.Label_Status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Endurance_Amount
        '
        Me.Label_Endurance_Amount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_Endurance_Amount.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Endurance_Amount.Location = New System.Drawing.Point(216, 76)
        Me.Label_Endurance_Amount.Name = "Label_Endurance_Amount"
        Me.Label_Endurance_Amount.Size = New System.Drawing.Size(88, 22)
        Me.Label_Endurance_Amount.TabIndex = 19
        Me.Label_Endurance_Amount.Text = "----- /30000"
        Me.Label_Endurance_Amount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Defense_Amount
        '
        Me.Label_Defense_Amount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_Defense_Amount.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Defense_Amount.Location = New System.Drawing.Point(216, 53)
        Me.Label_Defense_Amount.Name = "Label_Defense_Amount"
        Me.Label_Defense_Amount.Size = New System.Drawing.Size(88, 22)
        Me.Label_Defense_Amount.TabIndex = 18
        Me.Label_Defense_Amount.Text = "--- /  200"
        Me.Label_Defense_Amount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Attack_Amount
        '
        Me.Label_Attack_Amount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_Attack_Amount.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Attack_Amount.Location = New System.Drawing.Point(216, 30)
        Me.Label_Attack_Amount.Name = "Label_Attack_Amount"
        Me.Label_Attack_Amount.Size = New System.Drawing.Size(88, 22)
        Me.Label_Attack_Amount.TabIndex = 17
        Me.Label_Attack_Amount.Text = "--- /  200"
        Me.Label_Attack_Amount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBox_UseSuffix
        '
        Me.CheckBox_UseSuffix.AutoSize = True
        Me.CheckBox_UseSuffix.Checked = True
        Me.CheckBox_UseSuffix.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_UseSuffix.Location = New System.Drawing.Point(221, 110)
        Me.CheckBox_UseSuffix.Name = "CheckBox_UseSuffix"
        Me.CheckBox_UseSuffix.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_UseSuffix.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.CheckBox_UseSuffix, "追加文言の有効/無効")
        Me.CheckBox_UseSuffix.UseVisualStyleBackColor = True
        '
        'TextBox_Suffix
        '
        Me.TextBox_Suffix.Location = New System.Drawing.Point(237, 107)
        Me.TextBox_Suffix.Name = "TextBox_Suffix"
        Me.TextBox_Suffix.Size = New System.Drawing.Size(121, 19)
        Me.TextBox_Suffix.TabIndex = 30
        Me.TextBox_Suffix.Text = "＠港名とか"
        Me.ToolTip1.SetToolTip(Me.TextBox_Suffix, "追加文言")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 12)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "本体："
        '
        'Label_Endurance_Shortage
        '
        Me.Label_Endurance_Shortage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_Endurance_Shortage.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Endurance_Shortage.Location = New System.Drawing.Point(310, 76)
        Me.Label_Endurance_Shortage.Name = "Label_Endurance_Shortage"
        Me.Label_Endurance_Shortage.Size = New System.Drawing.Size(48, 22)
        Me.Label_Endurance_Shortage.TabIndex = 25
        Me.Label_Endurance_Shortage.Text = "-----"
        Me.Label_Endurance_Shortage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Defense_Shortage
        '
        Me.Label_Defense_Shortage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_Defense_Shortage.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Defense_Shortage.Location = New System.Drawing.Point(310, 53)
        Me.Label_Defense_Shortage.Name = "Label_Defense_Shortage"
        Me.Label_Defense_Shortage.Size = New System.Drawing.Size(48, 22)
        Me.Label_Defense_Shortage.TabIndex = 24
        Me.Label_Defense_Shortage.Text = "---"
        Me.Label_Defense_Shortage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Attack_Shortage
        '
        Me.Label_Attack_Shortage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_Attack_Shortage.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Attack_Shortage.Location = New System.Drawing.Point(310, 30)
        Me.Label_Attack_Shortage.Name = "Label_Attack_Shortage"
        Me.Label_Attack_Shortage.Size = New System.Drawing.Size(48, 22)
        Me.Label_Attack_Shortage.TabIndex = 23
        Me.Label_Attack_Shortage.Text = "---"
        Me.Label_Attack_Shortage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer_CommandLock
        '
        Me.Timer_CommandLock.Interval = 1000
        '
        'Panel_Debug
        '
        Me.Panel_Debug.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Debug.Controls.Add(Me.UC_ProcessSelector2)
        Me.Panel_Debug.Controls.Add(Me.TextBox_Debug)
        Me.Panel_Debug.Location = New System.Drawing.Point(3, 218)
        Me.Panel_Debug.Name = "Panel_Debug"
        Me.Panel_Debug.Size = New System.Drawing.Size(353, 113)
        Me.Panel_Debug.TabIndex = 26
        '
        'TableLayoutPanel_CopyPaste
        '
        Me.TableLayoutPanel_CopyPaste.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Outset
        Me.TableLayoutPanel_CopyPaste.ColumnCount = 4
        Me.TableLayoutPanel_CopyPaste.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel_CopyPaste.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel_CopyPaste.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel_CopyPaste.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel_CopyPaste.Controls.Add(Me.Button_CopyPaste4, 3, 0)
        Me.TableLayoutPanel_CopyPaste.Controls.Add(Me.Button_CopyPaste3, 2, 0)
        Me.TableLayoutPanel_CopyPaste.Controls.Add(Me.Button_CopyPaste2, 1, 0)
        Me.TableLayoutPanel_CopyPaste.Controls.Add(Me.Button_CopyPaste1, 0, 0)
        Me.TableLayoutPanel_CopyPaste.Location = New System.Drawing.Point(48, 132)
        Me.TableLayoutPanel_CopyPaste.Name = "TableLayoutPanel_CopyPaste"
        Me.TableLayoutPanel_CopyPaste.RowCount = 1
        Me.TableLayoutPanel_CopyPaste.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_CopyPaste.Size = New System.Drawing.Size(310, 29)
        Me.TableLayoutPanel_CopyPaste.TabIndex = 27
        '
        'Button_CopyPaste4
        '
        Me.Button_CopyPaste4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.Button_CopyPaste4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_CopyPaste4.Location = New System.Drawing.Point(234, 3)
        Me.Button_CopyPaste4.Margin = New System.Windows.Forms.Padding(1)
        Me.Button_CopyPaste4.Name = "Button_CopyPaste4"
        Me.Button_CopyPaste4.Size = New System.Drawing.Size(73, 23)
        Me.Button_CopyPaste4.TabIndex = 31
        Me.Button_CopyPaste4.Tag = "/room 3"
        Me.Button_CopyPaste4.Text = "room3"
        Me.Button_CopyPaste4.UseVisualStyleBackColor = False
        '
        'Button_CopyPaste3
        '
        Me.Button_CopyPaste3.BackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.Button_CopyPaste3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_CopyPaste3.Location = New System.Drawing.Point(157, 3)
        Me.Button_CopyPaste3.Margin = New System.Windows.Forms.Padding(1)
        Me.Button_CopyPaste3.Name = "Button_CopyPaste3"
        Me.Button_CopyPaste3.Size = New System.Drawing.Size(73, 23)
        Me.Button_CopyPaste3.TabIndex = 30
        Me.Button_CopyPaste3.Tag = "/room 2"
        Me.Button_CopyPaste3.Text = "room2"
        Me.Button_CopyPaste3.UseVisualStyleBackColor = False
        '
        'Button_CopyPaste2
        '
        Me.Button_CopyPaste2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button_CopyPaste2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_CopyPaste2.Location = New System.Drawing.Point(80, 3)
        Me.Button_CopyPaste2.Margin = New System.Windows.Forms.Padding(1)
        Me.Button_CopyPaste2.Name = "Button_CopyPaste2"
        Me.Button_CopyPaste2.Size = New System.Drawing.Size(73, 23)
        Me.Button_CopyPaste2.TabIndex = 29
        Me.Button_CopyPaste2.Tag = "/room 1"
        Me.Button_CopyPaste2.Text = "room1"
        Me.Button_CopyPaste2.UseVisualStyleBackColor = False
        '
        'Button_CopyPaste1
        '
        Me.Button_CopyPaste1.BackColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.Button_CopyPaste1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_CopyPaste1.Location = New System.Drawing.Point(3, 3)
        Me.Button_CopyPaste1.Margin = New System.Windows.Forms.Padding(1)
        Me.Button_CopyPaste1.Name = "Button_CopyPaste1"
        Me.Button_CopyPaste1.Size = New System.Drawing.Size(73, 23)
        Me.Button_CopyPaste1.TabIndex = 28
        Me.Button_CopyPaste1.Tag = "/world"
        Me.Button_CopyPaste1.Text = "world"
        Me.Button_CopyPaste1.UseVisualStyleBackColor = False
        '
        'Button_BugReport_FolderOpen
        '
        Me.Button_BugReport_FolderOpen.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button_BugReport_FolderOpen.Location = New System.Drawing.Point(118, 16)
        Me.Button_BugReport_FolderOpen.Name = "Button_BugReport_FolderOpen"
        Me.Button_BugReport_FolderOpen.Size = New System.Drawing.Size(106, 23)
        Me.Button_BugReport_FolderOpen.TabIndex = 23
        Me.Button_BugReport_FolderOpen.Text = "フォルダを開く"
        Me.Button_BugReport_FolderOpen.UseVisualStyleBackColor = True
        '
        'Button_BugReport_Capture
        '
        Me.Button_BugReport_Capture.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button_BugReport_Capture.Location = New System.Drawing.Point(10, 16)
        Me.Button_BugReport_Capture.Name = "Button_BugReport_Capture"
        Me.Button_BugReport_Capture.Size = New System.Drawing.Size(102, 23)
        Me.Button_BugReport_Capture.TabIndex = 22
        Me.Button_BugReport_Capture.Text = "画面キャプチャ"
        Me.Button_BugReport_Capture.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 140)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 12)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "コピペ："
        '
        'GroupBox_BugReport
        '
        Me.GroupBox_BugReport.Controls.Add(Me.Button_BugReport_FolderOpen)
        Me.GroupBox_BugReport.Controls.Add(Me.Button_BugReport_Capture)
        Me.GroupBox_BugReport.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox_BugReport.Location = New System.Drawing.Point(3, 167)
        Me.GroupBox_BugReport.Name = "GroupBox_BugReport"
        Me.GroupBox_BugReport.Size = New System.Drawing.Size(355, 45)
        Me.GroupBox_BugReport.TabIndex = 28
        Me.GroupBox_BugReport.TabStop = False
        Me.GroupBox_BugReport.Text = "不具合報告用"
        '
        'UC_ProcessSelector2
        '
        Me.UC_ProcessSelector2.Location = New System.Drawing.Point(4, 6)
        Me.UC_ProcessSelector2.Name = "UC_ProcessSelector2"
        Me.UC_ProcessSelector2.Process = Nothing
        Me.UC_ProcessSelector2.ProcessName = "DOL_VirtualDolScreen"
        Me.UC_ProcessSelector2.Size = New System.Drawing.Size(164, 18)
        Me.UC_ProcessSelector2.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.UC_ProcessSelector2, "DOL本体と紐付け")
        '
        'UC_ProcessSelector1
        '
		Me.UC_ProcessSelector1.Location = New System.Drawing.Point(45, 6)
		Me.UC_ProcessSelector1.Name = "UC_ProcessSelector1"
		Me.UC_ProcessSelector1.Process = Nothing
		Me.UC_ProcessSelector1.ProcessName = "GVOnline.bin"
		Me.UC_ProcessSelector1.Size = New System.Drawing.Size(165, 18)
		Me.UC_ProcessSelector1.TabIndex = 0
		Me.ToolTip1.SetToolTip(Me.UC_ProcessSelector1, "DOL本体と紐付け")
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(363, 338)
        Me.Controls.Add(Me.TextBox_Suffix)
        Me.Controls.Add(Me.CheckBox_UseSuffix)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox_BugReport)
        Me.Controls.Add(Me.TableLayoutPanel_CopyPaste)
        Me.Controls.Add(Me.Panel_Debug)
        Me.Controls.Add(Me.Label_Endurance_Shortage)
        Me.Controls.Add(Me.Label_Defense_Shortage)
        Me.Controls.Add(Me.Label_Attack_Shortage)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label_Endurance_Amount)
        Me.Controls.Add(Me.Label_Defense_Amount)
        Me.Controls.Add(Me.Label_Attack_Amount)
        Me.Controls.Add(Me.Label_Status)
        Me.Controls.Add(Me.CheckBox_TopMost)
        Me.Controls.Add(Me.PictureBox_Capture)
        Me.Controls.Add(Me.UC_ProcessSelector1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.Text = "DOL要塞監視"
        CType(Me.PictureBox_Capture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Debug.ResumeLayout(False)
        Me.Panel_Debug.PerformLayout()
        Me.TableLayoutPanel_CopyPaste.ResumeLayout(False)
        Me.GroupBox_BugReport.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UC_ProcessSelector1 As DOL_YousaiMonitor.UC_ProcessSelector
    Friend WithEvents PictureBox_Capture As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox_TopMost As System.Windows.Forms.CheckBox
    Friend WithEvents Timer_Capture As System.Windows.Forms.Timer
    Friend WithEvents TextBox_Debug As System.Windows.Forms.TextBox
    Friend WithEvents Label_Status As System.Windows.Forms.Label
    Friend WithEvents Label_Endurance_Amount As System.Windows.Forms.Label
    Friend WithEvents Label_Defense_Amount As System.Windows.Forms.Label
    Friend WithEvents Label_Attack_Amount As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UC_ProcessSelector2 As DOL_YousaiMonitor.UC_ProcessSelector
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label_Endurance_Shortage As System.Windows.Forms.Label
    Friend WithEvents Label_Defense_Shortage As System.Windows.Forms.Label
    Friend WithEvents Label_Attack_Shortage As System.Windows.Forms.Label
    Friend WithEvents Timer_CommandLock As System.Windows.Forms.Timer
    Friend WithEvents Panel_Debug As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel_CopyPaste As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button_CopyPaste4 As System.Windows.Forms.Button
    Friend WithEvents Button_CopyPaste3 As System.Windows.Forms.Button
    Friend WithEvents Button_CopyPaste2 As System.Windows.Forms.Button
	Friend WithEvents Button_CopyPaste1 As System.Windows.Forms.Button
    Friend WithEvents Button_BugReport_FolderOpen As System.Windows.Forms.Button
    Friend WithEvents Button_BugReport_Capture As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_BugReport As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_UseSuffix As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_Suffix As System.Windows.Forms.TextBox

End Class
