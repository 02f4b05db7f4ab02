' Lets the user pick one running process of a given name from a scaled map of the whole desktop,
' which shows a numbered box over each matching process's main window and a button with the same
' number. Setting ProcessName clears the entries and starts Timer1. Each tick then lists the
' processes sorted by start time, adds entries for new ones, drops entries for ones that have
' exited and moves each box to its window's current place. A click on a button or a box goes
' through ProcessSetToActive, which highlights that entry and stores its process in the Process
' property. Resize keeps the map at the desktop's aspect ratio.
Imports System.Runtime.InteropServices
Public Class ProcessSelectDialog
    Private Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure
    ''' <summary>
    ''' Ties one tracked process to its two controls: a numbered button, and a black border label
    ''' that holds an inner label drawn on the map.
    ''' </summary>
    Private Structure ProcessSet
        Dim Process As Process
        Dim Button As Button
        Dim LabelInner As Label
        Dim LabelBorder As Label
    End Structure
    <DllImport("user32", SetLastError:=True)> _
Private Shared Function GetWindowRect(ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Integer
    End Function

    ''' <summary>
    ''' Keyed by process Id, so each tick can tell new processes from ones it already shows.
    ''' </summary>
    Private _ProcessList As New Dictionary(Of Integer, ProcessSet)
    ''' <summary>
    ''' Last number handed out. The ProcessName setter does not reset it, so numbers keep counting
    ''' up across name changes.
    ''' </summary>
    Private _maxNumber As Integer = 0

    Private _processName As String = String.Empty
    Friend Property ProcessName() As String
        Get
            Return _processName
        End Get
        Set(ByVal value As String)
            ' An unchanged name returns early, so the existing entries and their numbers are kept.
            If _processName = value Then
                Return
            End If
            _processName = value
            ' The old entries are disposed, which also takes them off the dialog, and the list is
            ' replaced so the next tick rebuilds entries for the new name.
            For Each ps As ProcessSet In Me._ProcessList.Values
                ps.LabelBorder.Dispose()
                ps.Button.Dispose()
                ps.LabelInner.Font.Dispose()
            Next
            Me._ProcessList = New Dictionary(Of Integer, ProcessSet)
            Me.Text = String.Format("プロセス選択 [{0}]", value)
            Me.Timer1.Start()
        End Set
    End Property
    ''' <summary>
    ''' 選択されたプロセス
    ''' </summary>
    Private _process As Process = Nothing
    Friend Property Process() As Process
        Get
            Return Me._process
        End Get
        Set(ByVal value As Process)
            Me._process = value
            If value Is Nothing Then
                Me.Label_ProcessId.Text = ""
                Me.Label_StartTime.Text = ""
            Else
                Me.Label_ProcessId.Text = value.Id
                Me.Label_StartTime.Text = value.StartTime.ToString("yy/MM/dd hh.mm.ss")
            End If
        End Set
    End Property

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()


    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ProcessSelectDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' Sizes Panel_Screen to the largest size with the desktop's aspect ratio that fits inside
    ''' Panel_ScreenArea. For example, a 400x200 area (ratio 2.0) and a 1920x1080 desktop (1.78)
    ''' take the first branch: height 200, width 1920*200/1080 = 355.6, which is stored as 356.
    ''' </summary>
    Private Sub ProcessSelectDialog_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.[Resize]

        Dim screenHeight As Integer
        Dim screenWidth As Integer
        Dim panelAspect As Double
        Dim screenAspect As Double
        Dim screenRect As Rectangle = Me.GetScreenRect()
        screenHeight = screenRect.Height
        screenWidth = screenRect.Width
        panelAspect = Me.Panel_ScreenArea.Bounds.Width / Me.Panel_ScreenArea.Bounds.Height
        screenAspect = screenWidth / screenHeight

        If panelAspect > screenAspect Then
            Me.Panel_Screen.Height = Me.Panel_ScreenArea.Bounds.Height
            Me.Panel_Screen.Width = screenWidth * (Me.Panel_ScreenArea.Bounds.Height / screenHeight)
        Else
            Me.Panel_Screen.Height = screenHeight * (Me.Panel_ScreenArea.Bounds.Width / screenWidth)
            Me.Panel_Screen.Width = Me.Panel_ScreenArea.Bounds.Width
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The list is ordered by start time, so new entries found in one tick are numbered in the
        ' order their processes started.
        Dim processes = GetProcessesWithStartTimeSort(Me.ProcessName)

        For Each p As Process In processes
            If _ProcessList.ContainsKey(p.Id) Then
                Continue For
            End If

            Dim ps As ProcessSet = New ProcessSet

            Me._maxNumber += 1


            ps.Process = p
            Dim borderLabel As New Label()
            Dim innerLabel As New Label()
            AddHandler innerLabel.Click, AddressOf Me.Panel_Click
            ps.LabelInner = innerLabel
            ps.LabelBorder = borderLabel
            borderLabel.AutoSize = False
            innerLabel.AutoSize = False
            ' The border label is the control placed on the map. The inner label is its child and
            ' is the part that takes clicks.
            borderLabel.Controls.Add(innerLabel)
            borderLabel.BackColor = Color.Black
            innerLabel.BackColor = Color.White
            innerLabel.Top = 2
            innerLabel.Left = 2
            ' The inner label is set 2 pixels smaller than the border on every side. The anchor on
            ' all four edges keeps that 2-pixel black frame when the tick later resizes the
            ' border.
            innerLabel.Height = borderLabel.Bounds.Height - innerLabel.Top * 2
            innerLabel.Width = borderLabel.Bounds.Width - innerLabel.Left * 2
            innerLabel.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
            innerLabel.TextAlign = ContentAlignment.MiddleCenter
            innerLabel.Text = Me._maxNumber
            innerLabel.Font = New Font(innerLabel.Font.FontFamily, 36, FontStyle.Bold)
            innerLabel.BackColor = Color.Aqua


            Dim bt As New Button()
            ps.Button = bt
            AddHandler bt.Click, AddressOf Me.Button_Click
            bt.Text = Me._maxNumber
            bt.AutoSize = False
            bt.Width = 24
            bt.Margin = New Padding(1, 1, 1, 1)

            Me.FlowLayoutPanel_ProcessButton.Controls.Add(bt)

            _ProcessList.Add(p.Id, ps)


            ' Re-highlights the entry for a Process that was already set, such as after a
            ' ProcessName change rebuilds every entry.
            If Me.Process IsNot Nothing _
                AndAlso p.Id = Me.Process.Id Then
                ProcessSetToActive(ps)
            End If
        Next


        ' Removals are collected first because _ProcessList cannot be changed while it is being
        ' enumerated.
        Dim deleteList As New List(Of ProcessSet)

        For Each ps As ProcessSet In Me._ProcessList.Values
            Dim isRunning As Boolean = False
            ' Only entries whose process is no longer running are queued for removal.
            For Each p As Process In processes

                If p.Id = ps.Process.Id Then
                    isRunning = True
                    Exit For
                End If
            Next
            If Not isRunning Then
                deleteList.Add(ps)

            End If
        Next

        For Each ps As ProcessSet In deleteList
            If Me.Panel_Screen.Controls.Contains(ps.LabelBorder) Then
                Me.Panel_Screen.Controls.Remove(ps.LabelBorder)
            End If
            If Me.FlowLayoutPanel_ProcessButton.Controls.Contains(ps.Button) Then
                Me.FlowLayoutPanel_ProcessButton.Controls.Remove(ps.Button)
            End If
            ' Disposing the border label also disposes its inner label. The font created for that
            ' label during the tick is released separately.
            ps.LabelBorder.Dispose()
            ps.Button.Dispose()
            ps.LabelInner.Font.Dispose()
            ' Clearing Process also blanks the Id and start-time labels, so the dialog never shows
            ' a process that has exited.
            If Me.Process IsNot Nothing _
                AndAlso Me.Process.Id = ps.Process.Id Then
                Me.Process = Nothing
            End If
            _ProcessList.Remove(ps.Process.Id)
        Next

        For Each ps As ProcessSet In _ProcessList.Values



            Dim proc As Process = ps.Process
            Dim borderLabel As Label = ps.LabelBorder


            Dim r As RECT
            ' The return value is not checked. The window's desktop coordinates are read into r.
            GetWindowRect(proc.MainWindowHandle, r)
            ' A window that lies wholly left of x = 0, as a minimized window does, gets no box on
            ' the map until it comes back.
            If r.Left < 0 And r.Right < 0 Then
                If Me.Panel_Screen.Controls.Contains(borderLabel) Then
                    Me.Panel_Screen.Controls.Remove(borderLabel)
                End If
            Else
                Dim viewRect As Rectangle = Me.ConvertToScreenRect(New Rectangle(r.Left, r.Top, r.Right - r.Left, r.Bottom - r.Top))
                ' Bounds are only assigned when they have changed, which avoids a relayout of
                ' every box on every tick.
                If borderLabel.Location <> viewRect.Location OrElse borderLabel.Size <> viewRect.Size Then
                    borderLabel.Location = New Point(viewRect.X, viewRect.Y)
                    borderLabel.Size = New Size(viewRect.Width, viewRect.Height)
                End If
                If Not Me.Panel_Screen.Controls.Contains(borderLabel) Then
                    Me.Panel_Screen.Controls.Add(borderLabel)
                End If
            End If
        Next


    End Sub

    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' If nothing matches, selectedSet keeps its empty default. ProcessSetToActive then highlights
        ' nothing and resets every entry.
        Dim selectedSet As New ProcessSet

        For Each pr As ProcessSet In _ProcessList.Values
            ' The sender is matched by reference against each entry's button.
            If pr.Button.Equals(sender) Then
                selectedSet = pr
                Exit For
            End If
        Next


        ProcessSetToActive(selectedSet)

    End Sub
    Private Sub Panel_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim selectedSet As New ProcessSet

        For Each pr As ProcessSet In _ProcessList.Values

            If pr.LabelInner.Equals(sender) Then
                selectedSet = pr
                Exit For
            End If
        Next


        ProcessSetToActive(selectedSet)

    End Sub

    ''' <summary>
    ''' Returns every process with the given name, ordered from earliest to latest start time. Keys
    ''' are start times, so Add throws if two matching processes report the same StartTime.
    ''' </summary>
    Friend Shared Function GetProcessesWithStartTimeSort(ByVal processName As String) As Process()

        Dim procs As Process() = System.Diagnostics.Process.GetProcessesByName(processName)
        Dim sortedTimeProcess As New SortedDictionary(Of DateTime, Process)
        For Each p As Process In procs
            sortedTimeProcess.Add(p.StartTime, p)
        Next
        ' With no matching processes Count is 0, so this declares ret(-1), an empty array, and
        ' callers get an empty array rather than Nothing.
        Dim ret(sortedTimeProcess.Count - 1) As Process
        Dim i As Integer = 0
        For Each p As Process In sortedTimeProcess.Values
            ret(i) = p
            i += 1
        Next
        Return ret

    End Function

    Private Sub ProcessSetToActive(ByVal processSet As ProcessSet)

        For Each pr As ProcessSet In Me._ProcessList.Values
            ' Structure Equals compares every field, so only the entry holding the same process
            ' and controls matches. An empty ProcessSet matches none.
            If pr.Equals(processSet) Then
                pr.Button.BackColor = Color.Orange
                pr.LabelInner.BackColor = Color.Orange
                pr.LabelBorder.BringToFront()
                Me.Process = pr.Process
            Else
                pr.Button.BackColor = Color.Transparent
                pr.LabelInner.BackColor = Color.Aqua
            End If
        Next

    End Sub


    ''' <summary>
    ''' Spans from (0,0) to the furthest right and bottom edges of all monitors. For example, a
    ''' 1920x1080 primary screen plus a 1280x1024 screen at X=1920 gives 3200x1080. Monitors at
    ''' negative coordinates do not extend it left or up.
    ''' </summary>
    Private Function GetScreenRect() As Rectangle

        Dim screenWidth As Integer = 0
        Dim screenHeight As Integer = 0
        For Each s As Screen In Screen.AllScreens
            If screenHeight < s.Bounds.Y + s.Bounds.Height Then
                screenHeight = s.Bounds.Y + s.Bounds.Height
            End If
            If screenWidth < s.Bounds.X + s.Bounds.Width Then
                screenWidth = s.Bounds.X + s.Bounds.Width
            End If
        Next
        Return New Rectangle(0, 0, screenWidth, screenHeight)

    End Function

    ''' <summary>
    ''' Scales a rectangle in desktop pixels into Panel_Screen's client coordinates, with a separate
    ''' ratio for each axis.
    ''' </summary>
    Private Function ConvertToScreenRect(ByVal targetRect As Rectangle) As Rectangle
        Dim panelRect As Rectangle = Me.Panel_Screen.Bounds

        Dim screenRect As Rectangle = Me.GetScreenRect
        Dim widthRatio As Double = panelRect.Width / screenRect.Width
        Dim heightRatio As Double = panelRect.Height / screenRect.Height

        Dim r As New Rectangle()

        ' Floor truncates. With a 356x200 panel on a 1920x1080 desktop, a window at (960,540)
        ' sized 800x600 maps to (178,100) sized 148x111.
        r.X = System.Math.Floor(targetRect.X * widthRatio)
        r.Width = System.Math.Floor((targetRect.Width * widthRatio))
        r.Y = System.Math.Floor(targetRect.Y * heightRatio)
        r.Height = System.Math.Floor((targetRect.Height * heightRatio))

        Return r

    End Function


End Class
