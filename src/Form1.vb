''' <summary>
''' Fills a web page's login form from two text boxes, then polls that page on a timer. Each tick
''' mirrors its two figures and clock in labels and raises a tray balloon, plus an optional message
''' box, when the first figure rises. The synced flag links the two steps: a login clears it, and
''' the first tick that reads the page sets it, so only later ticks compare values. The remaining
''' handlers shrink the form, keep it on top or minimize it.
''' </summary>
Public Class Form1
    Dim synced As Boolean

    Private Sub SytarixTopButton1_Click(sender As System.Object, e As System.EventArgs) Handles SytarixTopButton1.Click
        Me.Close()
    End Sub

    Private Sub SytarixButton1_Click(sender As System.Object, e As System.EventArgs) Handles SytarixButton1.Click
        Try
            WebBrowser1.Document.GetElementById("username").SetAttribute("value", TextBox1.Text)

            WebBrowser1.Document.GetElementById("password").SetAttribute("value", TextBox2.Text)
            WebBrowser1.Document.GetElementById("submit").InvokeMember("click")
        Catch ex As Exception
            ' The page hasn't loaded or holds no login fields, so nothing was sent: claim no login.
            Exit Sub
        End Try


        NotifyIcon1.BalloonTipTitle = "Fileice Login!"
        NotifyIcon1.BalloonTipText = "You logged into " & TextBox1.Text & "."
        NotifyIcon1.Visible = True
        NotifyIcon1.ShowBalloonTip(2)
        ' Polling begins only after a submission that didn't throw.
        Timer1.Start()
        synced = False
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Any element that can't be read ends the tick before synced is set, so the timer keeps
        ' running and retries.
        Try

            ' On the first tick after login, synced is False, so the labels only take the page's
            ' values without an alert. This keeps the designer's "$0.00" from counting as a
            ' download.
            If WebBrowser1.Document.GetElementById("live1").InnerText <> Label4.Text And synced = True Then
                ' Remove(0, 1) drops the leading currency sign and the strings convert implicitly
                ' to Double: "$1.25" against "$1.00" gives 0.25.
                Dim getdiff As Double = WebBrowser1.Document.GetElementById("live1").InnerText.Remove(0, 1) - Label4.Text.Remove(0, 1)
                Label4.Text = WebBrowser1.Document.GetElementById("live1").InnerText
                ' A fall, as when today's figure starts again at midnight, is no download.
                If getdiff <= 0 Then Exit Try

                NotifyIcon1.BalloonTipTitle = "Fileice Download!"
                NotifyIcon1.BalloonTipText = "You got a download and made " & getdiff.ToString("C") & "."
                NotifyIcon1.Visible = True
                NotifyIcon1.ShowBalloonTip(2)
                If SytarixCheckbox2.Checked Then
                    MsgBox("You got a download and made " & getdiff.ToString("C") & ".")
                End If
            End If
            ' These run on every tick, so the labels track the page whether or not an alert fired.
            Label4.Text = WebBrowser1.Document.GetElementById("live1").InnerText
            Label5.Text = WebBrowser1.Document.GetElementById("live2").InnerText


            Label6.Text = WebBrowser1.Document.GetElementById("clock").InnerText
            synced = True
            ' Polling stops once the browser is on this page, and a new login restarts it.
            If WebBrowser1.Url.Equals("https://fileice.net/members.php") Then
                Timer1.Stop()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SytarixCheckbox1_CheckedChanged(ByVal sender As Object) Handles SytarixCheckbox1.CheckedChanged
        If SytarixCheckbox1.Checked Then
            ' Compact mode moves the second checkbox to x 2200, past the 235-wide form, which
            ' hides it. Label9 stays 13 pixels above the bottom edge in both sizes.
            Me.Size = New Size(235, 159)
            SytarixCheckbox2.Location = New Point(2200, 139)
            Label9.Location = New Point(14, 146)
        Else
            Me.Size = New Size(235, 302)
            SytarixCheckbox2.Location = New Point(22, 139)
            Label9.Location = New Point(14, 289)
        End If
    End Sub
    Private Sub SytarixCheckbox3_CheckedChanged(ByVal sender As Object) Handles SytarixCheckbox3.CheckedChanged
        If SytarixCheckbox3.Checked Then
            ' While the form stays on top, its minimize button is hidden.
            Me.TopMost = True
            SytarixTopButton2.Visible = False
        Else
            Me.TopMost = False
            SytarixTopButton2.Visible = True
        End If
    End Sub

    Private Sub SytarixButton2_Click(sender As System.Object, e As System.EventArgs) Handles SytarixButton2.Click
        Process.Start("http://www.makersite.example")
    End Sub

    Private Sub SytarixTopButton2_Click(sender As System.Object, e As System.EventArgs) Handles SytarixTopButton2.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
End Class
