''' <summary>
''' Checks the themed window's layout and controls without any login: each test gets its own Form1
''' from Drive.Start and disposes it afterwards. Mouse presses and moves are sent straight to the
''' theme control's handlers, and checkbox and button clicks go to OnClick. The expected sizes rest
''' on the starting size of 235×302.
''' </summary>
Public Class FormTests
    <Fact>
    Sub StartOpensTheThemedWindowOnTheMembersPage()
        Using F = Start()
            Assert.Equal(FormBorderStyle.None, F.FormBorderStyle)
            Assert.Equal(New Size(235, 302), F.Size)
            Assert.Equal(Color.Fuchsia, F.TransparencyKey)
            Assert.Equal("Sytarix's Fileice Mini", F.SytarixTheme1.Text)
            Assert.Equal("https://fileice.net/members.php", F.WebBrowser1.Url.ToString())
            Assert.NotNull(F.WebBrowser1.Document.GetElementById("username"))
        End Using
    End Sub

    <Fact>
    Sub HeaderDragMovesAndEdgeDragResizes()
        Using F = Start()
            Dim At As Point = F.Location
            ' A press at y = 200 is below the header, so dragging by (30, 20) must leave the
            ' window where it is.
            Mouse(F.SytarixTheme1, "OnMouseDown", 100, 200)
            Mouse(F.SytarixTheme1, "OnMouseMove", 130, 220)
            Mouse(F.SytarixTheme1, "OnMouseUp", 130, 220)
            Assert.Equal(At, F.Location)
            ' A press at y = 10 is in the header, and the window moves by the mouse's travel, (130
            ' − 100, 30 − 10) = (30, 20).
            Mouse(F.SytarixTheme1, "OnMouseDown", 100, 10)
            Mouse(F.SytarixTheme1, "OnMouseMove", 130, 30)
            Mouse(F.SytarixTheme1, "OnMouseUp", 130, 30)
            Assert.Equal(At + New Size(30, 20), F.Location)
            ' A press at (233, 300) sits at the bottom-right corner of a 235×302 window. Moving to
            ' (263, 310) grows the window by (30, 10) to 265×312 and leaves the location
            ' unchanged.
            Mouse(F.SytarixTheme1, "OnMouseDown", 233, 300)
            Mouse(F.SytarixTheme1, "OnMouseMove", 263, 310)
            Mouse(F.SytarixTheme1, "OnMouseUp", 263, 310)
            Assert.Equal(New Size(265, 312), F.Size)
            Assert.Equal(At + New Size(30, 20), F.Location)
        End Using
    End Sub

    <Fact>
    Sub TinyVersionShrinksTheWindowAndHidesTheAlertCheckbox()
        Using F = Start()
            Dim Changes As Integer
            ' Counts CheckedChanged events, since one click must raise exactly one.
            AddHandler F.SytarixCheckbox1.CheckedChanged, Sub(S) Changes += 1
            Click(F.SytarixCheckbox1)
            Assert.True(F.SytarixCheckbox1.Checked)
            Assert.Equal(1, Changes)
            Assert.Equal(New Size(235, 159), F.Size)
            ' While checked, the height drops from 302 to 159 and the alert checkbox is parked at
            ' left 2200, off the form. Unchecking restores 302 and left 22.
            Assert.Equal(2200, F.SytarixCheckbox2.Left)
            Click(F.SytarixCheckbox1)
            Assert.Equal(New Size(235, 302), F.Size)
            Assert.Equal(22, F.SytarixCheckbox2.Left)
        End Using
    End Sub

    <Fact>
    Sub AlwaysOnTopSwitchesTopMostAndTheMinimizeButton()
        Using F = Start()
            Assert.True(F.TopMost)
            Assert.False(F.SytarixTopButton2.Visible)
            Click(F.SytarixCheckbox3)
            Assert.False(F.TopMost)
            Assert.True(F.SytarixTopButton2.Visible)
            Click(F.SytarixCheckbox3)
            Assert.True(F.TopMost)
            Assert.False(F.SytarixTopButton2.Visible)
        End Using
    End Sub

    <Fact>
    Sub HeaderButtonsMinimizeAndClose()
        Using F = Start()
            Click(F.SytarixTopButton2)
            ' The minimized state is polled rather than asserted at once.
            Assert.True(Until(Function() F.WindowState = FormWindowState.Minimized, 5))
            Click(F.SytarixTopButton1)
            Assert.True(F.IsDisposed)
        End Using
    End Sub
End Class
