<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.SytarixTheme1 = New FileIce.SytarixTheme()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SytarixButton2 = New FileIce.SytarixButton()
        Me.SytarixCheckbox3 = New FileIce.SytarixCheckbox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SytarixTopButton2 = New FileIce.SytarixTopButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SytarixCheckbox2 = New FileIce.SytarixCheckbox()
        Me.SytarixCheckbox1 = New FileIce.SytarixCheckbox()
        Me.SytarixSeperator1 = New FileIce.SytarixSeperator()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SytarixButton1 = New FileIce.SytarixButton()
        Me.SytarixTopButton1 = New FileIce.SytarixTopButton()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.SytarixTheme1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'SytarixTheme1
        '
        Me.SytarixTheme1.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SytarixTheme1.BorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.SytarixTheme1.Colors = New FileIce.Bloom(-1) {}
        Me.SytarixTheme1.Controls.Add(Me.Label9)
        Me.SytarixTheme1.Controls.Add(Me.SytarixButton2)
        Me.SytarixTheme1.Controls.Add(Me.SytarixCheckbox3)
        Me.SytarixTheme1.Controls.Add(Me.Label8)
        Me.SytarixTheme1.Controls.Add(Me.Label7)
        Me.SytarixTheme1.Controls.Add(Me.SytarixTopButton2)
        Me.SytarixTheme1.Controls.Add(Me.Label6)
        Me.SytarixTheme1.Controls.Add(Me.Label5)
        Me.SytarixTheme1.Controls.Add(Me.Label4)
        Me.SytarixTheme1.Controls.Add(Me.SytarixCheckbox2)
        Me.SytarixTheme1.Controls.Add(Me.SytarixCheckbox1)
        Me.SytarixTheme1.Controls.Add(Me.SytarixSeperator1)
        Me.SytarixTheme1.Controls.Add(Me.Label3)
        Me.SytarixTheme1.Controls.Add(Me.Label2)
        Me.SytarixTheme1.Controls.Add(Me.Label1)
        Me.SytarixTheme1.Controls.Add(Me.TextBox2)
        Me.SytarixTheme1.Controls.Add(Me.TextBox1)
        Me.SytarixTheme1.Controls.Add(Me.SytarixButton1)
        Me.SytarixTheme1.Controls.Add(Me.SytarixTopButton1)
        Me.SytarixTheme1.Controls.Add(Me.WebBrowser1)
        Me.SytarixTheme1.Customization = ""
        Me.SytarixTheme1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SytarixTheme1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.SytarixTheme1.Image = Nothing
        Me.SytarixTheme1.Location = New System.Drawing.Point(0, 0)
        Me.SytarixTheme1.Movable = True
        Me.SytarixTheme1.Name = "SytarixTheme1"
        Me.SytarixTheme1.NoRounding = False
        Me.SytarixTheme1.Sizable = True
        Me.SytarixTheme1.Size = New System.Drawing.Size(235, 302)
        Me.SytarixTheme1.SmartBounds = True
        Me.SytarixTheme1.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.SytarixTheme1.TabIndex = 0
        Me.SytarixTheme1.Text = "Sytarix's Fileice Mini"
        Me.SytarixTheme1.TransparencyKey = System.Drawing.Color.Fuchsia
        Me.SytarixTheme1.Transparent = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Verdana", 6.5!)
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(14, 289)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(209, 12)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Theme by Sam Doe | Coded by Alex Roe"
        '
        'SytarixButton2
        '
        Me.SytarixButton2.BackColor = System.Drawing.Color.Transparent
        Me.SytarixButton2.Colors = New FileIce.Bloom(-1) {}
        Me.SytarixButton2.Customization = ""
        Me.SytarixButton2.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.SytarixButton2.Image = Nothing
        Me.SytarixButton2.Location = New System.Drawing.Point(22, 261)
        Me.SytarixButton2.Name = "SytarixButton2"
        Me.SytarixButton2.NoRounding = False
        Me.SytarixButton2.Size = New System.Drawing.Size(192, 19)
        Me.SytarixButton2.TabIndex = 18
        Me.SytarixButton2.Text = "Go to Sytarix Tools"
        Me.SytarixButton2.Transparent = True
        '
        'SytarixCheckbox3
        '
        Me.SytarixCheckbox3.BackColor = System.Drawing.Color.Transparent
        Me.SytarixCheckbox3.Checked = True
        Me.SytarixCheckbox3.Colors = New FileIce.Bloom(-1) {}
        Me.SytarixCheckbox3.Customization = ""
        Me.SytarixCheckbox3.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.SytarixCheckbox3.Image = Nothing
        Me.SytarixCheckbox3.Location = New System.Drawing.Point(22, 161)
        Me.SytarixCheckbox3.Name = "SytarixCheckbox3"
        Me.SytarixCheckbox3.NoRounding = False
        Me.SytarixCheckbox3.Size = New System.Drawing.Size(143, 15)
        Me.SytarixCheckbox3.TabIndex = 17
        Me.SytarixCheckbox3.Text = "Always on top"
        Me.SytarixCheckbox3.Transparent = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(19, 213)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Pass:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(20, 186)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "User:"
        '
        'SytarixTopButton2
        '
        Me.SytarixTopButton2.BackColor = System.Drawing.Color.Transparent
        Me.SytarixTopButton2.Colors = New FileIce.Bloom(-1) {}
        Me.SytarixTopButton2.Customization = ""
        Me.SytarixTopButton2.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.SytarixTopButton2.Image = Nothing
        Me.SytarixTopButton2.Location = New System.Drawing.Point(177, 4)
        Me.SytarixTopButton2.Name = "SytarixTopButton2"
        Me.SytarixTopButton2.NoRounding = False
        Me.SytarixTopButton2.Size = New System.Drawing.Size(26, 25)
        Me.SytarixTopButton2.TabIndex = 14
        Me.SytarixTopButton2.Text = "SytarixTopButton2"
        Me.SytarixTopButton2.Transparent = True
        Me.SytarixTopButton2.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(130, 90)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "0:0:00"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(130, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "$0.00"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(130, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "$0.00"
        '
        'SytarixCheckbox2
        '
        Me.SytarixCheckbox2.BackColor = System.Drawing.Color.Transparent
        Me.SytarixCheckbox2.Checked = True
        Me.SytarixCheckbox2.Colors = New FileIce.Bloom(-1) {}
        Me.SytarixCheckbox2.Customization = ""
        Me.SytarixCheckbox2.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.SytarixCheckbox2.Image = Nothing
        Me.SytarixCheckbox2.Location = New System.Drawing.Point(22, 139)
        Me.SytarixCheckbox2.Name = "SytarixCheckbox2"
        Me.SytarixCheckbox2.NoRounding = False
        Me.SytarixCheckbox2.Size = New System.Drawing.Size(143, 15)
        Me.SytarixCheckbox2.TabIndex = 10
        Me.SytarixCheckbox2.Text = "Alert each download"
        Me.SytarixCheckbox2.Transparent = True
        '
        'SytarixCheckbox1
        '
        Me.SytarixCheckbox1.BackColor = System.Drawing.Color.Transparent
        Me.SytarixCheckbox1.Checked = False
        Me.SytarixCheckbox1.Colors = New FileIce.Bloom(-1) {}
        Me.SytarixCheckbox1.Customization = ""
        Me.SytarixCheckbox1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.SytarixCheckbox1.Image = Nothing
        Me.SytarixCheckbox1.Location = New System.Drawing.Point(22, 118)
        Me.SytarixCheckbox1.Name = "SytarixCheckbox1"
        Me.SytarixCheckbox1.NoRounding = False
        Me.SytarixCheckbox1.Size = New System.Drawing.Size(101, 15)
        Me.SytarixCheckbox1.TabIndex = 9
        Me.SytarixCheckbox1.Text = "Tiny Version"
        Me.SytarixCheckbox1.Transparent = True
        '
        'SytarixSeperator1
        '
        Me.SytarixSeperator1.BackColor = System.Drawing.Color.Transparent
        Me.SytarixSeperator1.Colors = New FileIce.Bloom(-1) {}
        Me.SytarixSeperator1.Customization = ""
        Me.SytarixSeperator1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.SytarixSeperator1.Image = Nothing
        Me.SytarixSeperator1.Location = New System.Drawing.Point(12, 106)
        Me.SytarixSeperator1.Name = "SytarixSeperator1"
        Me.SytarixSeperator1.NoRounding = False
        Me.SytarixSeperator1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SytarixSeperator1.Size = New System.Drawing.Size(202, 14)
        Me.SytarixSeperator1.TabIndex = 8
        Me.SytarixSeperator1.Text = "SytarixSeperator1"
        Me.SytarixSeperator1.Transparent = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(32, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Server's Time:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(20, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Month's Balance:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(19, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Today's Balance:"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(15, Byte), Integer), CType(CType(15, Byte), Integer))
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.ForeColor = System.Drawing.Color.Red
        Me.TextBox2.Location = New System.Drawing.Point(63, 211)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox2.Size = New System.Drawing.Size(151, 20)
        Me.TextBox2.TabIndex = 4
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(15, Byte), Integer), CType(CType(15, Byte), Integer))
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.ForeColor = System.Drawing.Color.Red
        Me.TextBox1.Location = New System.Drawing.Point(63, 184)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(151, 20)
        Me.TextBox1.TabIndex = 3
        '
        'SytarixButton1
        '
        Me.SytarixButton1.BackColor = System.Drawing.Color.Transparent
        Me.SytarixButton1.Colors = New FileIce.Bloom(-1) {}
        Me.SytarixButton1.Customization = ""
        Me.SytarixButton1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.SytarixButton1.Image = Nothing
        Me.SytarixButton1.Location = New System.Drawing.Point(22, 238)
        Me.SytarixButton1.Name = "SytarixButton1"
        Me.SytarixButton1.NoRounding = False
        Me.SytarixButton1.Size = New System.Drawing.Size(192, 19)
        Me.SytarixButton1.TabIndex = 2
        Me.SytarixButton1.Text = "Login"
        Me.SytarixButton1.Transparent = True
        '
        'SytarixTopButton1
        '
        Me.SytarixTopButton1.BackColor = System.Drawing.Color.Transparent
        Me.SytarixTopButton1.Colors = New FileIce.Bloom(-1) {}
        Me.SytarixTopButton1.Customization = ""
        Me.SytarixTopButton1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.SytarixTopButton1.Image = Nothing
        Me.SytarixTopButton1.Location = New System.Drawing.Point(202, 4)
        Me.SytarixTopButton1.Name = "SytarixTopButton1"
        Me.SytarixTopButton1.NoRounding = False
        Me.SytarixTopButton1.Size = New System.Drawing.Size(26, 25)
        Me.SytarixTopButton1.TabIndex = 1
        Me.SytarixTopButton1.Text = "SytarixTopButton1"
        Me.SytarixTopButton1.Transparent = True
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(302, 53)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(482, 413)
        Me.WebBrowser1.TabIndex = 0
        Me.WebBrowser1.Url = New System.Uri("https://fileice.net/members.php", System.UriKind.Absolute)
        Me.WebBrowser1.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(235, 302)
        Me.Controls.Add(Me.SytarixTheme1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Fileice Notifier"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Fuchsia
        Me.SytarixTheme1.ResumeLayout(False)
        Me.SytarixTheme1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SytarixTheme1 As FileIce.SytarixTheme
    Friend WithEvents SytarixTopButton1 As FileIce.SytarixTopButton
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents SytarixButton1 As FileIce.SytarixButton
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents SytarixCheckbox2 As FileIce.SytarixCheckbox
    Friend WithEvents SytarixCheckbox1 As FileIce.SytarixCheckbox
    Friend WithEvents SytarixSeperator1 As FileIce.SytarixSeperator
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SytarixTopButton2 As FileIce.SytarixTopButton
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SytarixCheckbox3 As FileIce.SytarixCheckbox
    Friend WithEvents SytarixButton2 As FileIce.SytarixButton
    Friend WithEvents Label9 As System.Windows.Forms.Label

End Class
