' Starts the Windows Forms application by comparing the current month with the expiry constant,
' then either shows a notice or runs MainForm until it closes.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Module Main
    <STAThread()>
    Public Sub Main()
        ' Visual Styledを有効にする
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        ' アプリケーションの期限切れチェック
        ' メインフォームを実行する
        Dim dtNow As String

        dtNow = DateTime.Now.ToString("yyyyMM")
        ' Both sides are six-digit yyyyMM strings, so text order matches month order, and the
        ' expiry month itself still launches.
        If dtNow > Definition.AppExpire Then
            Dim tstrExpire As String = String.Format("{0}/{1}", _
                                                    Definition.AppExpire.Substring(0, 4), _
                                                    Definition.AppExpire.Substring(4, 2))
            MsgBox(String.Format("使用期限[{0}]を過ぎているため、起動できません。", tstrExpire), _
                   MsgBoxStyle.Information, _
                   String.Format("{0} ver{1}", Definition.AppTitle, Definition.AppVersion))
        Else
            Application.Run(New MainForm())
        End If

    End Sub
End Module
