' Stand-in for the outside library L3.FormInfoKeeper: keeps a form's place and the program's settings
' in one section of an .ini file (UTF-8, "key=value" lines under "[section]").
Namespace L3
    Public Class FormInfoKeeper

        Private _form As Form
        Private _iniPath As String
        Private _section As String
        Private _values As New Dictionary(Of String, String)

        ''' <summary>
        ''' While True, the form's Width and Height are restored and saved with its place.
        ''' </summary>
        Public Property isAutoSaveSize As Boolean = True

        ''' <summary>
        ''' Reads the section and puts the form back where it was saved.
        ''' </summary>
        Public Sub New(form As Form, iniPath As String, section As String)
            _form = form
            _iniPath = iniPath
            _section = section
            Dim inSection As Boolean = False
            If IO.File.Exists(iniPath) Then
                For Each line As String In IO.File.ReadAllLines(iniPath, System.Text.Encoding.UTF8)
                    If line.StartsWith("[") Then
                        inSection = (line.Trim() = "[" & section & "]")
                    ElseIf inSection AndAlso line.Contains("=") Then
                        _values(line.Substring(0, line.IndexOf("="))) = line.Substring(line.IndexOf("=") + 1)
                    End If
                Next
            End If
            If _values.ContainsKey("Left") Then
                form.Left = CInt(_values("Left"))
                form.Top = CInt(_values("Top"))
            End If
            If isAutoSaveSize AndAlso _values.ContainsKey("Width") Then
                form.Width = CInt(_values("Width"))
                form.Height = CInt(_values("Height"))
            End If
            AddHandler form.FormClosed, AddressOf Form_FormClosed
        End Sub

        Public Sub GetSetting(key As String, ByRef value As Boolean, defaultValue As Boolean)
            value = If(_values.ContainsKey(key), CBool(_values(key)), defaultValue)
        End Sub

        Public Function GetSetting(key As String, defaultValue As String) As String
            Return If(_values.ContainsKey(key), _values(key), defaultValue)
        End Function

        Public Sub PutSetting(key As String, value As Boolean, isSave As Boolean)
            PutSetting(key, value.ToString(), isSave)
        End Sub

        Public Sub PutSetting(key As String, value As String, isSave As Boolean)
            _values(key) = value
            If isSave Then
                Save()
            End If
        End Sub

        Private Sub Form_FormClosed(sender As Object, e As FormClosedEventArgs)
            _values("Left") = _form.Left.ToString()
            _values("Top") = _form.Top.ToString()
            If isAutoSaveSize Then
                _values("Width") = _form.Width.ToString()
                _values("Height") = _form.Height.ToString()
            End If
            Save()
        End Sub

        ''' <summary>
        ''' Rewrites this section from the kept values and leaves every other line of the file as it was.
        ''' </summary>
        Private Sub Save()
            Dim lines As New List(Of String)
            Dim inSection As Boolean = False
            If IO.File.Exists(_iniPath) Then
                For Each line As String In IO.File.ReadAllLines(_iniPath, System.Text.Encoding.UTF8)
                    If line.StartsWith("[") Then
                        inSection = (line.Trim() = "[" & _section & "]")
                    End If
                    If Not inSection Then
                        lines.Add(line)
                    End If
                Next
            End If
            lines.Add("[" & _section & "]")
            For Each pair As KeyValuePair(Of String, String) In _values
                lines.Add(pair.Key & "=" & pair.Value)
            Next
            IO.File.WriteAllLines(_iniPath, lines, New System.Text.UTF8Encoding(False))
        End Sub

    End Class
End Namespace
