' Stand-in for the game client GVOnline.bin. Started as
'   GVOnline.bin GVOnline.bin.exe [panel attack defense durability]
' (GVOnline.bin being a copy of the Mono runtime), it covers the screen with a borderless window and
' draws the named fortress status panel (工作, 構築, 砲撃 or 砲撃自動修復) where the monitor looks for it.
' Its standard input is the chat input line: the line is shown in the window and written to standard
' output at each change, and a line end sends it.
Public Class GameWindow
    Inherits Form

    Private _template As New Bitmap(GetType(GameWindow).Assembly.GetManifestResourceStream("template.png"))
    Private _panel As Bitmap
    Private _panelAnchorBottomRight As Boolean
    Private _panelOffset As Point
    Private _chatLine As String = ""
    Private _chatLabel As New Label With {.Dock = DockStyle.Bottom, .Height = 24, .BackColor = Color.Black, .ForeColor = Color.White}
    Private _sentLabel As New Label With {.Dock = DockStyle.Bottom, .Height = 24, .ForeColor = Color.White}

    Public Shared Sub Main(args As String())
        Application.Run(New GameWindow(args))
    End Sub

    Public Sub New(args As String())
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.Manual
        Me.Bounds = Screen.PrimaryScreen.Bounds
        Me.BackColor = Color.FromArgb(40, 60, 90)
        Me.Controls.Add(_sentLabel)
        Me.Controls.Add(_chatLabel)
        Select Case If(args.Length = 4, args(0), "")
            Case "工作"
                DrawPanel(New Point(-316, 30), 200, 66, 24, 100, 20, args)
            Case "構築"
                DrawPanel(New Point(36, -40), 200, 66, 24, 100, 20, args)
            Case "砲撃"
                _panelAnchorBottomRight = True
                DrawPanel(New Point(-180, -232), 176, 60, 20, 138, 16, args)
            Case "砲撃自動修復"
                _panelAnchorBottomRight = True
                DrawPanel(New Point(-180, -208), 176, 60, 20, 138, 16, args)
        End Select
        Dim reader As New Threading.Thread(AddressOf ReadChatInput)
        reader.IsBackground = True
        reader.Start()
    End Sub

    ''' <summary>
    ''' Three bars, each the template's edge columns (6 rows high) around a bar of barWidth pixels,
    ''' the first tops at y 9 and each next one barSpacing lower; each bar's first
    ''' round(percent * barWidth / 100) pixels are filled, the rest are in the template's damage colour.
    ''' </summary>
    Private Sub DrawPanel(offset As Point, width As Integer, height As Integer, edgeX As Integer, barWidth As Integer, barSpacing As Integer, args As String())
        _panelOffset = offset
        _panel = New Bitmap(width, height)
        Dim damageColor As Color = _template.GetPixel(100, 2)
        For x As Integer = 0 To width - 1
            For y As Integer = 0 To height - 1
                _panel.SetPixel(x, y, Color.FromArgb(30, 30, 30))
            Next
        Next
        For bar As Integer = 0 To 2
            Dim top As Integer = 9 + bar * barSpacing
            Dim filled As Integer = CInt(CDec(args(bar + 1)) * barWidth / 100)
            For y As Integer = 0 To 5
                _panel.SetPixel(edgeX, top + y, _template.GetPixel(0, y))
                _panel.SetPixel(edgeX + barWidth + 1, top + y, _template.GetPixel(101, y))
                For x As Integer = 0 To barWidth - 1
                    _panel.SetPixel(edgeX + 1 + x, top + y, If(x < filled, Color.FromArgb(0, 160, 0), damageColor))
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' The panel's offset is measured from the middle of the window, or from its bottom-right corner,
    ''' the way the monitor measures it.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _panel IsNot Nothing Then
            Dim anchor As Point = If(_panelAnchorBottomRight, New Point(ClientSize.Width, ClientSize.Height), New Point(CInt(ClientSize.Width / 2), CInt(ClientSize.Height / 2)))
            e.Graphics.DrawImageUnscaled(_panel, anchor.X + _panelOffset.X, anchor.Y + _panelOffset.Y)
        End If
    End Sub

    Private Sub ReadChatInput()
        Dim input As New IO.StreamReader(Console.OpenStandardInput(), New System.Text.UTF8Encoding(False))
        Dim output As New IO.StreamWriter(Console.OpenStandardOutput(), New System.Text.UTF8Encoding(False))
        output.AutoFlush = True
        Dim buffer(1023) As Char
        Dim count As Integer = input.Read(buffer, 0, buffer.Length)
        Do While count > 0
            For Each c As Char In New String(buffer, 0, count)
                If c = vbLf Then
                    Dim sent As String = _chatLine
                    BeginInvoke(Sub() _sentLabel.Text = sent)
                    _chatLine = ""
                ElseIf c <> vbCr Then
                    _chatLine &= c
                End If
            Next
            Dim line As String = _chatLine
            BeginInvoke(Sub() _chatLabel.Text = line)
            output.WriteLine(line)
            count = input.Read(buffer, 0, buffer.Length)
        Loop
    End Sub

End Class
