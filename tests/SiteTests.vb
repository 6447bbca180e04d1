''' <summary>
''' Logs in through the form against the local site and checks the labels and balloons. Downloads
''' are recorded by calling /download.php directly. Label4 shows today's total, Label5 the month's
''' total and Label6 the clock, and the stats page refreshes every 3 seconds. The site's download
''' list lasts the whole process, so each test uses its own account: ann, bob or cy.
''' </summary>
Public Class SiteTests
    <Fact>
    Sub LoginShowsTheBalancesAndTheServersTime()
        Call New WebClient().DownloadString(Site & "/download.php?user=ann&amount=0.50")
        Using F = Start()
            Login(F, "ann", "pw1")
            Assert.Equal("You logged into ann.", F.NotifyIcon1.BalloonTipText)
            Assert.True(Until(Function() F.Label4.Text = "$0.50"))
            Assert.Equal("$0.50", F.Label5.Text)
            Assert.Matches("^\d{1,2}:\d\d:\d\d$", F.Label6.Text)
            Assert.Equal("Fileice Login!", F.NotifyIcon1.BalloonTipTitle)
            Login(F, "bob", "pw2")
            ' A second login while ann is signed in must leave the balloon about ann.
            Assert.Equal("You logged into ann.", F.NotifyIcon1.BalloonTipText)
        End Using
    End Sub

    <Fact>
    Sub DownloadRaisesABalloonWithTheEarnings()
        Using F = Start()
            Click(F.SytarixCheckbox2)
            Login(F, "bob", "pw2")
            ' Waits for the clock to leave its starting "0:0:00", so a first reading of the stats
            ' page, showing $0.00 for bob, is taken before the download is recorded.
            Assert.True(Until(Function() F.Label6.Text <> "0:0:00"))
            Call New WebClient().DownloadString(Site & "/download.php?user=bob&amount=0.25")
            Assert.True(Until(Function() F.Label4.Text = "$0.25"))
            Assert.Equal("Fileice Download!", F.NotifyIcon1.BalloonTipTitle)
            Assert.Equal("You got a download and made $0.25.", F.NotifyIcon1.BalloonTipText)
            ' A negative amount brings today's total back to 0.25 − 0.25 = $0.00, and the balloon
            ' must keep its earlier text.
            Call New WebClient().DownloadString(Site & "/download.php?user=bob&amount=-0.25")
            Assert.True(Until(Function() F.Label4.Text = "$0.00"))
            Assert.Equal("You got a download and made $0.25.", F.NotifyIcon1.BalloonTipText)
        End Using
    End Sub

    <Fact>
    Sub WrongPasswordLeavesTheLabelsAsTheyWere()
        Using F = Start()
            Login(F, "cy", "wrong")
            ' Check never holds, so this simply runs the timers for 2 seconds.
            Until(Function() False, 2)
            Assert.False(F.IsDisposed)
            Assert.Equal("$0.00", F.Label4.Text)
            Assert.Equal("0:0:00", F.Label6.Text)
            ' The password field proves the page is still the login page, which the site serves
            ' again after a wrong password.
            Assert.NotNull(F.WebBrowser1.Document.GetElementById("password"))
        End Using
    End Sub
End Class
