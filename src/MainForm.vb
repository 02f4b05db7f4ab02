' Watches the selected process's window on a timer, copies fixed regions of its client area from
' the screen, and reads three horizontal status bars as percentages. Timer_Capture_Tick tries four
' screen layouts in order. Each layout is checked against reference pixel strips cut from an
' embedded image at load, and the first match goes to MeasureDispStatus. MeasureDispStatus scans
' each bar for a damage-boundary color, rounds the result, and updates the labels only when the
' type or a value changed. Each update resets a counter driven by Timer_CommandLock, which
' recolors Label_Status and later disables the copy-paste buttons; those buttons send a line built
' from the status text to the same process. Settings persist in an ini file beside the executable,
' and another button saves a full-window PNG into a capture folder.
Imports System.Drawing.Imaging

Public Class MainForm
    ''' <summary>
    ''' Created in MainForm_Load and Nothing before then, which is why the CheckedChanged and Leave
    ''' handlers test it before writing a setting.
    ''' </summary>
    Private _formInfoKeeper As L3.FormInfoKeeper

	Private _YousaiStatus_Kouchiku As Bitmap
	Private _YousaiStatus_Hougeki As Bitmap
	''' <summary>
	''' One-pixel-wide, six-pixel-tall strips taken from the reference image; CompareImage requires
	''' a captured region to contain them exactly at four check points before any bar is measured.
	''' </summary>
	Private _YousaiStatus_Compare_Left As Bitmap
	Private _YousaiStatus_Compare_Right As Bitmap
	''' <summary>
	''' Sampled from pixel (100, 2) of the reference image; MeasureDispStatus treats the first bar
	''' pixel equal to this color as the end of the filled part.
	''' </summary>
	Private _YousaiStatus_Compare_DamageColor As Color

	''' <summary>
	''' -1 lies outside the enum's members (0 to 2), so it never equals a real type; setting it back
	''' to -1 forces the next matching capture to refresh the labels even if its percentages repeat.
	''' </summary>
	Private _PrevStatus_Type As eCaptureType = CType(-1, eCaptureType)

	''' <summary>
	''' -1 means nothing has been measured yet; MeasureDispStatus compares new percentages with
	''' these to skip identical updates.
	''' </summary>
	Private _PrevStatus_Attack As Decimal = -1
	Private _PrevStatus_Defense As Decimal = -1
	Private _PrevStatus_Endurance As Decimal = -1


	''' <summary>
	''' Ticks counted by Timer_CommandLock_Tick since the last status change; only the counts 0, 30
	''' and 60 trigger an action.
	''' </summary>
	Private _TimerCountForLock As Integer = 0
	''' <summary>
	''' Full path of the capture folder, built and created in MainForm_Load and used both for saving
	''' captures and for opening the folder.
	''' </summary>
	Private _BugReport_CaptureDir As String = ""

	#Region "DLL"
	''' <summary>
	''' Laid out as the Win32 RECT (four 32-bit integers in this order) so it can be passed ByRef to
	''' the user32 calls below.
	''' </summary>
	Private Structure RECT
		Public Left As Integer
		Public Top As Integer
		Public Right As Integer
		Public Bottom As Integer
	End Structure

	''' <summary>
	''' Matches the Win32 POINT layout expected by ClientToScreen.
	''' </summary>
	Private Structure POINTAPI
		Public X As Integer
		Public Y As Integer
	End Structure

	Private Declare Function GetWindowRect Lib "user32" _
	(ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Integer

	Private Declare Function GetClientRect Lib "user32" _
	(ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Integer

	''' <summary>
	''' Converts a client-area point in place to screen coordinates; used on both corners of the
	''' client rectangle.
	''' </summary>
	Private Declare Function ClientToScreen Lib "user32" _
	(ByVal hwnd As IntPtr, ByRef lpPoint As POINTAPI) As Long

	#End Region

	#Region "フォーム制御"
	
	''' <summary>
	''' Height minus ClientSize.Height is the frame and title-bar height, so adding it to
	''' Panel_Debug.Top makes the client area end exactly where Panel_Debug begins, hiding the
	''' panel. Example: Height 500, ClientSize.Height 461 and Panel_Debug.Top 300 give 39 + 300 =
	''' 339.
	''' </summary>
	Private Sub MainForm_HandleCreated(sender As Object, e As EventArgs) Handles MyBase.HandleCreated
		'高さ固定
        Me.Height = Panel_Debug.Top + (Me.Height - Me.ClientSize.Height)
	End Sub
	
	''' <summary>
	''' The order matters: _formInfoKeeper must exist before settings are read, and the reference
	''' strips and damage color must be cut from the resource image before any capture tick compares
	''' against them.
	''' </summary>
	Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
		Dim dirName As String = IO.Path.GetDirectoryName(Application.ExecutablePath)
		Dim appName As String = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)
        ' An executable named Tool.exe gives Tool.ini in the same folder.
        Dim keyFileName As String = IO.Path.Combine(dirName, appName & ".ini")
		_formInfoKeeper = New L3.FormInfoKeeper(Me, keyFileName, "MainForm")
		_formInfoKeeper.isAutoSaveSize = False
		_formInfoKeeper.GetSetting("TopMost", CheckBox_TopMost.Checked, True)
		_formInfoKeeper.GetSetting("UseSuffix", CheckBox_UseSuffix.Checked, True)
		TextBox_Suffix.Text = _formInfoKeeper.GetSetting("SuffixText", TextBox_Suffix.Text)


		' The capture folder name is combined with the executable's folder; CreateDirectory is
		' only reached when the folder is absent.
		_BugReport_CaptureDir = IO.Path.Combine(dirName, Definition.BugReport_CaptureDir)
		If IO.Directory.Exists(_BugReport_CaptureDir) = False Then
			IO.Directory.CreateDirectory(_BugReport_CaptureDir)
		End If
		_YousaiStatus_Kouchiku = My.Resources.要塞ステータス_構築
		_YousaiStatus_Hougeki = My.Resources.要塞ステータス_砲撃
		' Columns 0 and 101 of the reference image are used as the left and right strips, which
		' the capture layouts check one pixel outside each measured bar (x 24 and 125 around bars
		' spanning 25 to 124).
		_YousaiStatus_Compare_Left = _YousaiStatus_Kouchiku.Clone(New Rectangle(0, 0, 1, 6), _YousaiStatus_Kouchiku.PixelFormat)
		_YousaiStatus_Compare_Right = _YousaiStatus_Kouchiku.Clone(New Rectangle(101, 0, 1, 6), _YousaiStatus_Kouchiku.PixelFormat)
        _YousaiStatus_Compare_DamageColor = _YousaiStatus_Kouchiku.GetPixel(100, 2)

        Me.Text = String.Format("{0} ver{1}", Definition.AppTitle, Definition.AppVersion)
        ' The copy-paste buttons stay disabled until MeasureDispStatus first records a status.
        Me.TableLayoutPanel_CopyPaste.Enabled = False
        Me.Button_BugReport_Capture.Enabled = True
		
        Me.UC_ProcessSelector1.SelectProcess(0)
        ' Only the first selector drives capturing and sending; this one is disabled and its
        ' ProcessSelected handler is empty.
        Me.UC_ProcessSelector2.Enabled = False
	End Sub

	''' <summary>
	''' TopMost is applied at once, but the setting is only written once _formInfoKeeper exists, so
	''' changes made while the form is still being initialized are not saved.
	''' </summary>
	Private Sub CheckBox_TopMost_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_TopMost.CheckedChanged
		Me.TopMost = CheckBox_TopMost.Checked
		If _formInfoKeeper IsNot Nothing Then
			_formInfoKeeper.PutSetting("TopMost", CheckBox_TopMost.Checked, False)
		End If
	End Sub

    ''' <summary>
    ''' Timer_Capture runs only while the selected process is alive; a process that exits later is
    ''' caught by the HasExited check inside the tick.
    ''' </summary>
    Private Sub UC_ProcessSelector1_ProcessSelected(process As System.Diagnostics.Process) Handles UC_ProcessSelector1.ProcessSelected
        '自動キャプチャ
        If process Is Nothing OrElse process.HasExited Then
            Me.Timer_Capture.Stop()
        Else
            Me.Timer_Capture.Start()
        End If
    End Sub
    Private Sub UC_ProcessSelector2_ProcessSelected(process As System.Diagnostics.Process) Handles UC_ProcessSelector2.ProcessSelected
    End Sub

	#End Region

	#Region "テキストボックス"
	''' <summary>
	''' The suffix box is enabled only while the checkbox is on; the sender cast assumes this
	''' handler stays bound to a CheckBox.
	''' </summary>
	Private Sub CheckBox_UseSuffix_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_UseSuffix.CheckedChanged
		Me.TextBox_Suffix.Enabled = CType(sender, CheckBox).Checked
		If _formInfoKeeper IsNot Nothing Then
			_formInfoKeeper.PutSetting("UseSuffix", CType(sender, CheckBox).Checked, False)
		End If
	End Sub
	''' <summary>
	''' The suffix is saved when focus leaves the box rather than on each keystroke.
	''' </summary>
	Private Sub TextBox_Suffix_Leave(sender As System.Object, e As System.EventArgs) Handles TextBox_Suffix.Leave
		If _formInfoKeeper IsNot Nothing Then
			_formInfoKeeper.PutSetting("SuffixText", CType(sender, TextBox).Text, False)
		End If
	End Sub
	
	#End Region

    #Region "キャプチャ"
	''' <summary>
	''' Locates the target's client area on screen, then tries four fixed layouts in order and stops
	''' at the first whose four check points match the reference strips. A match shows the bitmap
	''' and measures its bars. Otherwise the last capture is disposed and the bug-report capture
	''' button is enabled.
	''' </summary>
	Private Sub Timer_Capture_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_Capture.Tick
		Dim proc As Process = Me.UC_ProcessSelector1.Process

		Dim rectWindow As New RECT
		Dim rectClient As New RECT
		' With no process selected the tick does nothing.
		If proc IsNot Nothing Then
            If proc.HasExited Then
                Return
            End If
			GetWindowRect(proc.MainWindowHandle, rectWindow)
			GetClientRect(proc.MainWindowHandle, rectClient)
			' A minimised window is moved to large negative coordinates, so both edges below zero
			' means there is nothing visible to capture.
			If rectWindow.Left < 0 And rectWindow.Right < 0 Then
				'最小化はスキップ
				Return
			End If
			'クライアント領域をスクリーン座標に変換する
			Dim pointStart As New POINTAPI
            ' A client rectangle starts at (0,0), so converting Left/Top and Right/Bottom gives
            ' the screen corners; the Rectangle below takes its width and height as their
            ' differences.
            pointStart.X = rectClient.Left
            pointStart.Y = rectClient.Top
			ClientToScreen(proc.MainWindowHandle, pointStart)
			Dim pointEnd As New POINTAPI
			pointEnd.X = rectClient.Right
			pointEnd.Y = rectClient.Bottom
			ClientToScreen(proc.MainWindowHandle, pointEnd)
			
			Dim capture_baseRect As System.Drawing.Rectangle = New Rectangle(pointStart.X, pointStart.Y, pointEnd.X - pointStart.X, pointEnd.Y - pointStart.Y)
			Dim capture_basePosition As eCaptureBasePosition
			Dim capture_bmp As Bitmap = Nothing
			' Kept so the old image can be disposed only after the PictureBox has been given the
			' new one.
			Dim prevImage As Image = Me.PictureBox_Capture.Image
			Dim capture_targetRect As New System.Drawing.Rectangle
			Dim capture_attackBar As New Drawing.Rectangle
            Dim capture_defenseBar As New Drawing.Rectangle
			Dim capture_enduranceBar As New Drawing.Rectangle
			
			Dim locationCheck1 As Point
			Dim locationCheck2 As Point
            Dim locationCheck3 As Point
            Dim locationCheck4 As Point

			TextBox_Debug.Text = capture_baseRect.ToString()


            ' Starts False so the first layout is always tried; each later block runs only if
            ' every earlier one failed.
            Dim isCompare As Boolean = False
            '全体
            If Not isCompare Then
                capture_basePosition = eCaptureBasePosition.MiddleCenter
                ' Offsets are relative to the client area's center. For an 800x600 client at
                ' screen (100,50), the region starts at (500 - 316, 350 + 30) = (184, 380) and is
                ' 200x66.
                capture_targetRect.Location = New Point(-316, 30)
                capture_targetRect.Size = New Size(200, 66)
                locationCheck1 = New Point(24, 9)
                locationCheck2 = New Point(125, 9)
                locationCheck3 = New Point(24, 49)
                locationCheck4 = New Point(125, 49)
                ' Bars are one pixel tall and 100 wide, starting one pixel inside the left check
                ' column (24 to 25) and ending just before the right one (125).
                capture_attackBar = New Rectangle(25, 11, 100, 1)
                capture_defenseBar = New Rectangle(25, 31, 100, 1)
                capture_enduranceBar = New Rectangle(25, 51, 100, 1)
                capture_bmp = GetScreenCapture(capture_baseRect, capture_basePosition, capture_targetRect)
                ' IIf evaluates both branches, so every CompareImage call runs; once any check
                ' returns False the result stays False for the rest of the chain.
                isCompare = True
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck1, _YousaiStatus_Compare_Left))
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck2, _YousaiStatus_Compare_Right))
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck3, _YousaiStatus_Compare_Left))
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck4, _YousaiStatus_Compare_Right))
                If isCompare Then
                    ' The PictureBox now holds capture_bmp, so this bitmap is not disposed later
                    ' in this tick.
                    Me.PictureBox_Capture.Image = capture_bmp
                    MeasureDispStatus(eCaptureType.工作, capture_bmp, capture_attackBar, capture_defenseBar, capture_enduranceBar)
                End If
            End If
            '右下・自動修復なし
            If Not isCompare Then
                capture_basePosition = eCaptureBasePosition.BottomRight
                ' Offsets are from the client area's bottom-right corner. With Right 900 and
                ' Bottom 650, the region starts at (720, 418) and is 176x60.
                capture_targetRect.Location = New Point(-180, -232)
                capture_targetRect.Size = New Size(176, 60)
                locationCheck1 = New Point(20, 9)
                locationCheck2 = New Point(159, 9)
                locationCheck3 = New Point(20, 41)
                locationCheck4 = New Point(159, 41)
                capture_attackBar = New Rectangle(21, 11, 138, 1)
                capture_defenseBar = New Rectangle(21, 27, 138, 1)
                capture_enduranceBar = New Rectangle(21, 43, 138, 1)
                ' The previous attempt's bitmap is released before being replaced; it was never
                ' shown because its checks failed.
                capture_bmp.Dispose()
                capture_bmp = GetScreenCapture(capture_baseRect, capture_basePosition, capture_targetRect)
                isCompare = True
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck1, _YousaiStatus_Compare_Left))
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck2, _YousaiStatus_Compare_Right))
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck3, _YousaiStatus_Compare_Left))
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck4, _YousaiStatus_Compare_Right))
                If isCompare Then
                    Me.PictureBox_Capture.Image = capture_bmp
                    MeasureDispStatus(eCaptureType.砲撃, capture_bmp, capture_attackBar, capture_defenseBar, capture_enduranceBar)
                End If
            End If
            '右下・自動修復あり
            If Not isCompare Then
                capture_basePosition = eCaptureBasePosition.BottomRight
                ' Same as the previous layout but 24 pixels lower (-208 instead of -232).
                capture_targetRect.Location = New Point(-180, -208)
                capture_targetRect.Size = New Size(176, 60)
                locationCheck1 = New Point(20, 9)
                locationCheck2 = New Point(159, 9)
                locationCheck3 = New Point(20, 41)
                locationCheck4 = New Point(159, 41)
                capture_attackBar = New Rectangle(21, 11, 138, 1)
                capture_defenseBar = New Rectangle(21, 27, 138, 1)
                capture_enduranceBar = New Rectangle(21, 43, 138, 1)
                capture_bmp.Dispose()
                capture_bmp = GetScreenCapture(capture_baseRect, capture_basePosition, capture_targetRect)
                isCompare = True
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck1, _YousaiStatus_Compare_Left))
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck2, _YousaiStatus_Compare_Right))
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck3, _YousaiStatus_Compare_Left))
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck4, _YousaiStatus_Compare_Right))
                If isCompare Then
                    Me.PictureBox_Capture.Image = capture_bmp
                    MeasureDispStatus(eCaptureType.砲撃, capture_bmp, capture_attackBar, capture_defenseBar, capture_enduranceBar)
                End If
            End If
            '中央・構築
            If Not isCompare Then
                capture_basePosition = eCaptureBasePosition.MiddleCenter
                ' Same size, check points and bars as the first layout, but placed right of and
                ' above the center instead of left of and below it.
                capture_targetRect.Location = New Point(36, -40)
                capture_targetRect.Size = New Size(200, 66)
                locationCheck1 = New Point(24, 9)
                locationCheck2 = New Point(125, 9)
                locationCheck3 = New Point(24, 49)
                locationCheck4 = New Point(125, 49)
                capture_attackBar = New Rectangle(25, 11, 100, 1)
                capture_defenseBar = New Rectangle(25, 31, 100, 1)
                capture_enduranceBar = New Rectangle(25, 51, 100, 1)
                capture_bmp.Dispose()
                capture_bmp = GetScreenCapture(capture_baseRect, capture_basePosition, capture_targetRect)
                isCompare = True
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck1, _YousaiStatus_Compare_Left))
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck2, _YousaiStatus_Compare_Right))
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck3, _YousaiStatus_Compare_Left))
                isCompare = IIf(isCompare = False, False, CompareImage(capture_bmp, locationCheck4, _YousaiStatus_Compare_Right))
                If isCompare Then
                    Me.PictureBox_Capture.Image = capture_bmp
                    MeasureDispStatus(eCaptureType.構築, capture_bmp, capture_attackBar, capture_defenseBar, capture_enduranceBar)
                End If
            End If
			
			' With no layout matched, the last capture is discarded and the previous type is
			' invalidated, so a later match always refreshes the display.
			If Not isCompare Then
                Me.Button_BugReport_Capture.Enabled = True
				_PrevStatus_Type = CType(-1, eCaptureType)
				capture_bmp.Dispose()
			Else
                Me.Button_BugReport_Capture.Enabled = False
				' The old PictureBox image is disposed only on success, after it has been
				' replaced.
				If prevImage IsNot Nothing Then prevImage.Dispose()
			End If
		End If
	End Sub

    ''' <summary>
    ''' Values form a 3x3 grid (row * 3 + column); GetScreenCapture uses the row to pick the
    ''' vertical anchor and the column to pick the horizontal one.
    ''' </summary>
    Private Enum eCaptureBasePosition
		TopLeft		= 0
		TopCenter	= 1
		TopRight	= 2
		MiddleLeft	= 3
		MiddleCenter= 4
		MiddleRight	= 5
		BottomLeft	= 6
		BottomCenter= 7
		BottomRight	= 8
	End Enum

    ''' <summary>
    ''' Passed to MeasureDispStatus, where 構築 always rounds down and the other two round according
    ''' to the attack value.
    ''' </summary>
    Private Enum eCaptureType
        構築
        砲撃
        工作
    End Enum
	#End Region

	#Region "コマンドロック"
    Private Sub Button_CopyPaste1_Click(sender As System.Object, e As System.EventArgs) Handles Button_CopyPaste1.Click, Button_CopyPaste2.Click, Button_CopyPaste3.Click, Button_CopyPaste4.Click
		Try
			' The panel is disabled while sending to block repeated clicks; the Finally re-enables
			' it after success, an early return or an exception.
			Me.TableLayoutPanel_CopyPaste.Enabled = False
			Dim proc As Process = Me.UC_ProcessSelector1.Process
			If proc Is Nothing OrElse proc.HasExited Then
				Return
			End If
			' Tag is an Object converted implicitly to String; a Tag of Nothing makes Trim throw,
			' which the Catch reports in a message box.
			Dim text As String = CType(sender, Button).Tag
			text = text.Trim() & " "
			text = text & Me.Label_Status.Text & "　"
			If Me.CheckBox_UseSuffix.Checked AndAlso Me.TextBox_Suffix.Text.Length > 0 Then
				text = text & Me.TextBox_Suffix.Text & " "
			End If
			
			' The target is set from the current selection before every send, so a process changed
			' between clicks is picked up.
			DOL.LogSender.Processe = proc
			DOL.LogSender.SendLog(text, False)
		Catch ex As Exception
			MsgBox(ex.ToString(), MsgBoxStyle.Exclamation)
		Finally
			Me.TableLayoutPanel_CopyPaste.Enabled = True
		End Try
	End Sub
	''' <summary>
	''' Counts ticks since the last status change, and only exact counts act. Tick 0 restores white
	''' and enables the buttons, tick 30 turns the label light blue, and tick 60 turns it darker
	''' blue and disables the buttons. Later ticks only increment the counter.
	''' </summary>
	Private Sub Timer_CommandLock_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_CommandLock.Tick
		Dim warningTime As Integer = 30
		Dim lockTime As Integer = 60
		
		Select Case _TimerCountForLock
		Case 0
			Me.Label_Status.BackColor = Color.FromArgb(255, 255, 255)
			Me.TableLayoutPanel_CopyPaste.Enabled = True
		Case warningTime
			Me.Label_Status.BackColor = Color.FromArgb(192, 192, 255)
		Case lockTime
			Me.Label_Status.BackColor = Color.FromArgb(128, 128, 255)
			Me.TableLayoutPanel_CopyPaste.Enabled = False
		End Select
		_TimerCountForLock = _TimerCountForLock + 1
	End Sub

	#End Region

    #Region "不具合報告"
	''' <summary>
	''' Saves the whole target window, frame included, as a PNG named
	''' yyyyMMdd_HHmmssfff_window_WxH.png in the capture folder.
	''' </summary>
	Private Sub Button_BugReport_Capture_Click(sender As System.Object, e As System.EventArgs) Handles Button_BugReport_Capture.Click
		Try
			' Disabled while capturing to block double clicks; the Finally enables it again after
			' success, an error or an early return.
			Me.Button_BugReport_Capture.Enabled = False
            Dim proc As Process = Me.UC_ProcessSelector1.Process
            If proc Is Nothing OrElse proc.HasExited Then
                Return
            End If
			Dim rectWindow As New RECT
			Dim rectClient As New RECT
			GetWindowRect(proc.MainWindowHandle, rectWindow)
			GetClientRect(proc.MainWindowHandle, rectClient)
			If rectWindow.Left < 0 And rectWindow.Right < 0 Then
				'最小化はスキップ
				Return
			End If
            Dim capture_bmp As Bitmap = Nothing
			Dim datetime As String = Date.Now.ToString("yyyyMMdd_HHmmssfff")
            Dim picName As String = ""
            Dim picPath As String = ""

            picName = String.Format("{0}_window_{1}x{2}.png", datetime, rectWindow.Right - rectWindow.Left, rectWindow.Bottom - rectWindow.Top)
            picPath = IO.Path.Combine(_BugReport_CaptureDir, picName)
			' The size comes from GetWindowRect, so Left 100 and Right 1396 give a 1296-pixel-wide
			' bitmap; CopyFromScreen copies that screen area to the bitmap's origin.
			capture_bmp = New Bitmap(rectWindow.Right - rectWindow.Left, rectWindow.Bottom - rectWindow.Top)
            Using g As Graphics = Graphics.FromImage(capture_bmp)
			g.CopyFromScreen(New Point(rectWindow.Left, rectWindow.Top), New Point(0, 0), capture_bmp.Size, CopyPixelOperation.SourceCopy)
			End Using
			capture_bmp.Save(picPath, ImageFormat.Png)
			capture_bmp.Dispose()
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Exclamation)
        Finally
            Me.Button_BugReport_Capture.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Opens the capture folder with the platform's shell.
    ''' </summary>
    Private Sub Button_BugReport_FolderOpen_Click(sender As System.Object, e As System.EventArgs) Handles Button_BugReport_FolderOpen.Click
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Mono's shell execute never reaches the desktop opener for a folder, so it is named here.
            System.Diagnostics.Process.Start("xdg-open", """" & _BugReport_CaptureDir & """")
        Else
            System.Diagnostics.Process.Start(_BugReport_CaptureDir)
        End If
    End Sub
    #End Region

	#Region "キャプチャ・ステータス画像比較"
	''' <summary>
	''' Resolves a region relative to one of nine anchor points on baseRect and copies it from the
	''' screen. The row picks the Y anchor (Top, Top + Height/2 or Bottom) and the column picks the
	''' X anchor (Left, Left + Width/2 or Right). targetRect's Left and Top are then added as
	''' offsets, and its size is used as is.
	''' </summary>
	Private Function GetScreenCapture(baseRect As Rectangle, basePosition As eCaptureBasePosition, targetRect As Rectangle) As Bitmap
		Dim bmp As Bitmap
		Dim rect As Rectangle
		Dim startX As Integer = 0
		Dim startY As Integer = 0

		Select Case basePosition
		Case eCaptureBasePosition.TopLeft, eCaptureBasePosition.TopCenter, eCaptureBasePosition.TopRight
			startY = baseRect.Top
		Case eCaptureBasePosition.MiddleLeft, eCaptureBasePosition.MiddleCenter, eCaptureBasePosition.MiddleRight
			' Height / 2 is a Double, and the assignment to Integer rounds half to even: Top 50
			' with Height 601 gives 350.5, stored as 350, while Height 603 gives 351.5, stored as
			' 352.
			startY = baseRect.Top + (baseRect.Height / 2)
		Case eCaptureBasePosition.BottomLeft, eCaptureBasePosition.BottomCenter, eCaptureBasePosition.BottomRight
			startY = baseRect.Bottom
		End Select
		startY = startY + targetRect.Top

        Select Case basePosition
        Case eCaptureBasePosition.TopLeft, eCaptureBasePosition.MiddleLeft, eCaptureBasePosition.BottomLeft
            startX = baseRect.Left
        Case eCaptureBasePosition.TopCenter, eCaptureBasePosition.MiddleCenter, eCaptureBasePosition.BottomCenter
            startX = baseRect.Left + (baseRect.Width / 2)
        Case eCaptureBasePosition.TopRight, eCaptureBasePosition.MiddleRight, eCaptureBasePosition.BottomRight
            startX = baseRect.Right
        End Select
        startX = startX + targetRect.Left

        rect = New Drawing.Rectangle(startX, startY, targetRect.Width, targetRect.Height)


        ' The caller owns the returned bitmap and must dispose it.
        bmp = New Bitmap(rect.Width, rect.Height)
		Using g As Graphics = Graphics.FromImage(bmp)
		g.CopyFromScreen(New Point(rect.Left, rect.Top), New Point(0, 0), bmp.Size, CopyPixelOperation.SourceCopy)
		End Using
		Return bmp
	End Function

	''' <summary>
	''' Returns True only if every pixel of compare matches source at the same offset from
	''' sourceLocation, checking column by column and stopping at the first difference. Colors are
	''' compared through ToString, which for colors read with GetPixel spells out A, R, G and B, so
	''' a match needs identical ARGB values.
	''' </summary>
	Private Function CompareImage(source As Bitmap, sourceLocation As Point, compare As Bitmap) As Boolean
		For x As Integer = 0 To compare.Width - 1
			For y As Integer = 0 To compare.Height - 1
				' sourceLocation plus the size of compare must lie inside source, or GetPixel
				' throws; for example, check point (125, 49) with a 1x6 strip reaches (125, 54)
				' inside a 200x66 capture.
				Dim sourceColor As Color = source.GetPixel(sourceLocation.X + x, sourceLocation.Y + y)
				Dim compareColor As Color = compare.GetPixel(x, y)
				If sourceColor.ToString() <> compareColor.ToString() Then
					Return False
				End If
			Next
		Next
		Return True
    End Function
    ''' <summary>
    ''' Converts three bar rows into percentages and rounds them according to the capture type. The
    ''' amount, shortage and status labels are refreshed only when the type or any percentage
    ''' differs from the last shown values, and a refresh also unlocks the buttons and restarts the
    ''' lock count.
    ''' </summary>
    Private Sub MeasureDispStatus(type As eCaptureType, bmp As Bitmap, _
                                  measurement_Attack As Rectangle, measurement_Defense As Rectangle, measurement_Endurance As Rectangle)
        Dim i As Integer = 0
        Dim status_Attack As Decimal = 0
        Dim status_Defense As Decimal = 0
        Dim status_Endurance As Decimal = 0

        ' The index of the first damage-colored pixel is the filled length; if none is found, the
        ' For loop leaves i equal to Width, which gives 100.
        For i = 0 To measurement_Attack.Width - 1
            Dim dispColor As Color = bmp.GetPixel(measurement_Attack.Left + i, measurement_Attack.Top)
            If _YousaiStatus_Compare_DamageColor = dispColor Then
                '被ダメージの境界線
                '１００％だと検査される事ないので問題なし
                Exit For
            End If
        Next
        ' Example: a 100-wide bar broken at i = 63 gives 63, and a 138-wide bar broken at i = 87
        ' gives 8700 / 138, about 63.04.
        status_Attack = CType(i * 100 / measurement_Attack.Width, Decimal)


        For i = 0 To measurement_Defense.Width - 1
            Dim dispColor As Color = bmp.GetPixel(measurement_Defense.Left + i, measurement_Defense.Top)
            If _YousaiStatus_Compare_DamageColor = dispColor Then
                '被ダメージの境界線
                '１００％だと検査される事ないので問題なし
                Exit For
            End If
        Next
        status_Defense = CType(i * 100 / measurement_Defense.Width, Decimal)

        For i = 0 To measurement_Endurance.Width - 1
            Dim dispColor As Color = bmp.GetPixel(measurement_Endurance.Left + i, measurement_Endurance.Top)
            If _YousaiStatus_Compare_DamageColor = dispColor Then
                '被ダメージの境界線
                '１００％だと検査される事ないので問題なし
                Exit For
            End If
        Next
        status_Endurance = CType(i * 100 / measurement_Endurance.Width, Decimal)


        ' 構築 always truncates. For the other types, an attack below 50 rounds all three values up
        ' and 50 or more truncates all three, so 21.01 becomes 22 while 63.04 becomes 63; the
        ' attack value alone decides for all three.
        If type = eCaptureType.構築 Then
            status_Attack = CType(ToRoundDown(status_Attack, 0), Decimal)
            status_Defense = CType(ToRoundDown(status_Defense, 0), Decimal)
            status_Endurance = CType(ToRoundDown(status_Endurance, 0), Decimal)
        Else
            If status_Attack < 50 Then
                status_Attack = CType(ToRoundUp(status_Attack, 0), Decimal)
                status_Defense = CType(ToRoundUp(status_Defense, 0), Decimal)
                status_Endurance = CType(ToRoundUp(status_Endurance, 0), Decimal)
            Else
                status_Attack = CType(ToRoundDown(status_Attack, 0), Decimal)
                status_Defense = CType(ToRoundDown(status_Defense, 0), Decimal)
                status_Endurance = CType(ToRoundDown(status_Endurance, 0), Decimal)
            End If
        End If

        ' When nothing changed the labels and the lock timer are left untouched, so the lock keeps
        ' counting from the last real change.
        If _PrevStatus_Type = type And _
            _PrevStatus_Attack = status_Attack And _
            _PrevStatus_Defense = status_Defense And _
            _PrevStatus_Endurance = status_Endurance Then
            Return
        End If

        '値が異なってきたら要塞ステータス更新
        _PrevStatus_Type = type
        _PrevStatus_Attack = status_Attack
        _PrevStatus_Defense = status_Defense
        _PrevStatus_Endurance = status_Endurance

		
        ' After rounding the percentages are whole numbers, so attack and defense amounts are
        ' twice the percentage and endurance is 300 times it. Example: 63% gives 126 of 200 with a
        ' shortage of 74, and 40% endurance gives 12000 of 30000 with a shortage of 18000.
        Dim status_Attack_Amount As Integer = CInt(200 * status_Attack / 100)
        Dim status_Defense_Amount As Integer = CInt(200 * status_Defense / 100)
        Dim status_Endurance_Amount As Integer = CInt(30000 * status_Endurance / 100)
        ' {1,5} right-aligns the maximum in five characters, for example '126 /  200'.
        Me.Label_Attack_Amount.Text = String.Format("{0} /{1,5}", status_Attack_Amount, 200)
        Me.Label_Defense_Amount.Text = String.Format("{0} /{1,5}", status_Defense_Amount, 200)
        Me.Label_Endurance_Amount.Text = String.Format("{0} /{1,5}", status_Endurance_Amount, 30000)

        Me.Label_Attack_Shortage.Text = CStr(200 - status_Attack_Amount)
        Me.Label_Defense_Shortage.Text = CStr(200 - status_Defense_Amount)
        Me.Label_Endurance_Shortage.Text = CStr(30000 - status_Endurance_Amount)

        ' This text, for example '[12:34] 63/40/100', is what the copy-paste buttons embed in the
        ' line they send.
        Me.Label_Status.Text = String.Format("[{0:HH:mm}] {1}/{2}/{3}", Date.Now, status_Attack, status_Defense, status_Endurance)

        Me.TableLayoutPanel_CopyPaste.Enabled = True
        _TimerCountForLock = 0
        ' Stop then Start restarts the timer interval, and the direct call runs the count-0 case
        ' at once, leaving the counter at 1.
        Me.Timer_CommandLock.Stop()
        Me.Timer_CommandLock.Start()
        Timer_CommandLock_Tick(Me.Timer_CommandLock, Nothing)
    End Sub
    ''' <summary>
    ''' Truncates toward zero at iDigits decimal places after scaling by Pow(10, iDigits): 63.7 with
    ''' 0 digits gives 63, and -2.5 gives -2.
    ''' </summary>
    Private Function ToRoundDown(ByVal dValue As Double, ByVal iDigits As Integer) As Double
        Dim dCoef As Double = System.Math.Pow(10, iDigits)

        If (dValue > 0) Then
            Return System.Math.Floor(dValue * dCoef) / dCoef
        Else
            Return System.Math.Ceiling(dValue * dCoef) / dCoef
        End If
    End Function
	''' <summary>
	''' Rounds away from zero at iDigits decimal places: 21.01 gives 22, -2.1 gives -3, and 0 stays
	''' 0.
	''' </summary>
	Private Function ToRoundUp(ByVal dValue As Double, ByVal iDigits As Integer) As Double
		Dim dCoef As Double = System.Math.Pow(10, iDigits)

		If (dValue > 0) Then
			Return System.Math.Ceiling(dValue * dCoef) / dCoef
		Else
			Return System.Math.Floor(dValue * dCoef) / dCoef
		End If
	End Function
	#End Region
End Class
