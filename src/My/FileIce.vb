#Region "[Imports] Namespaces"

Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Imports System.Runtime.InteropServices

Imports System.ComponentModel

#End Region

#Region "MySettings"

Namespace My

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0")> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Set to True once the Shutdown handler is attached and never reset, so the handler is
        ''' attached at most once per run; it is read first without the lock as a cheap check.
        ''' </summary>
        Private Shared addedHandler As Boolean

        ''' <summary>
        ''' Synchronized serializes access to settings across threads.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.SettingsBase.Synchronized(New MySettings()), MySettings)

        ''' <summary>
        ''' Exists only to serialize the check-and-add in Default; it guards nothing else.
        ''' </summary>
        Private Shared addedHandlerLockObject As New Object

        ''' <summary>
        ''' Empty on purpose: the shared instance is built once in the defaultInstance initializer
        ''' and wrapped by Synchronized, and all shared access goes through that wrapper.
        ''' </summary>
        Public Sub New()
        End Sub

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            ' When the save-on-exit flag is off, unsaved changes are lost.
            If My.Application.SaveMySettingsOnExit Then
                ' Saves through My.Settings, that is the synchronized Default instance, not the
                ' sender of the Shutdown event.
                My.Settings.Save()
            End If
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                ' The Shutdown handler is added only on the first read of Default; if Default is
                ' never read, nothing saves on exit.
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        ' Rechecked under the lock so racing threads add the handler once,
                        ' avoiding a double save.
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                ' Every caller gets the same shared wrapper, whether or not this read was the one
                ' that attached the handler.
                Return defaultInstance
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        ''' <summary>
        ''' Only forwards to Default, so the first read of My.Settings is also what attaches the
        ''' save-on-exit handler.
        ''' </summary>
        Friend ReadOnly Property Settings() As Global.FileIce.My.MySettings
            Get
                Return Global.FileIce.My.MySettings.Default
            End Get
        End Property
    End Module

    Partial Friend Class MyApplication

        ' Form1 is the main form: closing it ends the program.
        Protected Overrides Sub OnCreateMainForm()
            ' Form1 used as a value is the VB default form instance, so code elsewhere that names
            ' Form1 reaches this same main form.
            Me.MainForm = Global.FileIce.Form1
            ' Mono's NotifyIcon(IContainer) leaves the icon out of Form1's components, so nothing disposed it and its
            ' finalizer failed at exit once a balloon had shown: it goes with the form.
            AddHandler Me.MainForm.Disposed, Sub(F, E) CType(F, Global.FileIce.Form1).NotifyIcon1.Dispose()
        End Sub
    End Class

End Namespace

#End Region

#Region "Progress & State Enums"

''' <summary>
''' DrawFace maps Down and Over to their palette keys; any other value, including None, falls
''' through to the "Face" colour.
''' </summary>
Friend Enum MouseState As Byte
    None = 0
    Over = 1
    Down = 2
    Block = 3
End Enum

#End Region

#Region "Theme"

''' <summary>
''' One palette entry as a name/colour pair; the Colors property builds these from the palette and,
''' when assigned, writes them back by Name.
''' </summary>
Public Class Bloom
    Public Property Name As String
    Public Property Value As Color
End Class

' The members that all Sytarix controls share: the palette, the mouse state and the painting helpers.
Public MustInherit Class SytarixControl
    Inherits Control

    ''' <summary>
    ''' Written only by the mouse overrides below and read by DrawFace, so it picks the face shade
    ''' on the next paint.
    ''' </summary>
    Private State As MouseState
    ''' <summary>
    ''' The paint code indexes these keys directly, and the Colors setter only overwrites existing
    ''' keys, so the key set stays fixed at these seven.
    ''' </summary>
    Protected Pal As New Dictionary(Of String, Color) From {{"Back", Color.FromArgb(30, 30, 30)}, {"Header", Color.FromArgb(55, 55, 55)}, {"Border", Color.FromArgb(10, 10, 10)}, {"Face", Color.FromArgb(45, 45, 45)}, {"Over", Color.FromArgb(70, 70, 70)}, {"Down", Color.FromArgb(20, 20, 20)}, {"Text", Color.Red}}
    Private _Transparent As Boolean

    ''' <summary>
    ''' UserPaint with AllPaintingInWmPaint routes all drawing through the overrides below;
    ''' SupportsTransparentBackColor is what lets the Transparent setter assign Color.Transparent to
    ''' BackColor without an exception.
    ''' </summary>
    Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    ''' <summary>
    ''' Drawn by DrawText as a 16x16 icon left of the text.
    ''' </summary>
    Property Image As Image
    Property NoRounding As Boolean

    Property Colors As Bloom()
        Get
            ' A new array is built on each read, so changing an element does not touch the palette
            ' until the array is assigned back.
            Return Pal.Select(Function(P) New Bloom With {.Name = P.Key, .Value = P.Value}).ToArray()
        End Get
        Set(value As Bloom())
            ' Names not in the palette are ignored; if a name repeats, the last entry wins.
            For Each B In value
                If Pal.ContainsKey(B.Name) Then Pal(B.Name) = B.Value
            Next
            Invalidate()
        End Set
    End Property

    ''' <summary>The colours as text, "Name=ARGB;Name=ARGB".</summary>
    Property Customization As String
        Get
            ' Each colour is written as a signed ARGB integer; for example, Back (30,30,30) is
            ' 0xFF1E1E1E, which gives "Back=-14803426".
            Return String.Join(";", Colors.Select(Function(B) B.Name & "=" & B.Value.ToArgb()))
        End Get
        Set(value As String)
            ' Pieces without "=" are skipped, the name is the text before the first "=", and a
            ' value that is not an integer makes CInt throw. An empty string leaves the palette
            ' unchanged and only repaints.
            Colors = (From P In value.Split(";"c) Where P.Contains("=") Select New Bloom With {.Name = P.Split("="c)(0), .Value = Color.FromArgb(CInt(P.Split("="c)(1)))}).ToArray()
        End Set
    End Property

    Property Transparent As Boolean
        Get
            Return _Transparent
        End Get
        Set(value As Boolean)
            _Transparent = value
            ' Turning it off does not restore BackColor; OnPaintBackground then clears with the
            ' palette's Back colour anyway.
            If value Then BackColor = Color.Transparent
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        ' BackColor is used only in the transparent case; otherwise the palette's Back colour
        ' fills the control.
        If _Transparent Then MyBase.OnPaintBackground(e) Else e.Graphics.Clear(Pal("Back"))
    End Sub

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        State = MouseState.Over : Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        State = MouseState.None : Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        State = MouseState.Down : Invalidate()
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        ' Goes back to Over because the pointer is assumed still inside; OnMouseLeave resets to
        ' None when it leaves.
        State = MouseState.Over : Invalidate()
        MyBase.OnMouseUp(e)
    End Sub

    ''' <summary>
    ''' D is the corner diameter, and the four quarter arcs run clockwise from the top-left corner.
    ''' For R=(0,0,100,40) and Radius 3, the arcs sit in 6x6 boxes at x 0 and 94 and y 0 and 34. The
    ''' caller owns the returned path and disposes it.
    ''' </summary>
    Protected Function Round(R As Rectangle, Radius As Integer) As GraphicsPath
        Dim P As New GraphicsPath, D As Integer = Radius * 2
        If NoRounding Then
            P.AddRectangle(R)
        Else
            P.AddArc(R.X, R.Y, D, D, 180, 90)
            P.AddArc(R.Right - D, R.Y, D, D, 270, 90)
            P.AddArc(R.Right - D, R.Bottom - D, D, D, 0, 90)
            P.AddArc(R.X, R.Bottom - D, D, D, 90, 90)
            P.CloseFigure()
        End If
        Return P
    End Function

    ''' <summary>A raised face whose shade follows the mouse state.</summary>
    Protected Sub DrawFace(G As Graphics, R As Rectangle)
        Dim C As Color = Pal(If(State = MouseState.Down, "Down", If(State = MouseState.Over, "Over", "Face")))
        G.SmoothingMode = SmoothingMode.AntiAlias
        ' The 90-degree gradient runs from a lightened shade at the top down to the state colour
        ' at the bottom, under a 1-pixel border.
        Using P As GraphicsPath = Round(R, 3), B As New LinearGradientBrush(R, ControlPaint.Light(C), C, 90.0F), L As New Pen(Pal("Border"))
            G.FillPath(B, P)
            G.DrawPath(L, P)
        End Using
    End Sub

    Protected Sub DrawText(G As Graphics, R As Rectangle, Align As StringAlignment)
        If Image IsNot Nothing Then
            ' The icon is centred vertically: for a 34-pixel-high rectangle its top is R.Y+9. The
            ' text rectangle then moves 20 pixels right, 16 for the icon plus a 4-pixel gap.
            G.DrawImage(Image, R.X, R.Y + (R.Height - 16) \ 2, 16, 16)
            R = New Rectangle(R.X + 20, R.Y, R.Width - 20, R.Height)
        End If
        G.TextRenderingHint = TextRenderingHint.AntiAlias
        ' Horizontal alignment comes from the caller; vertical alignment is always centred.
        Using F As New StringFormat With {.Alignment = Align, .LineAlignment = StringAlignment.Center}, B As New SolidBrush(Pal("Text"))
            G.DrawString(Text, Font, B, R, F)
        End Using
    End Sub
End Class

''' <summary>The window: background, border and header with the title; it moves and sizes its form.</summary>
Public Class SytarixTheme
    Inherits SytarixControl

    ''' <summary>
    ''' Header is the height of the drag band in pixels; Edge is the width of the resize zone along
    ''' the right and bottom sides.
    ''' </summary>
    Private Const Header As Integer = 34, Edge As Integer = 6
    ''' <summary>
    ''' Grip is the pointer position in control coordinates at mouse-down. The three flags are
    ''' chosen there and all cleared on mouse-up.
    ''' </summary>
    Private Grip As Point, Moving, SizeX, SizeY As Boolean

    Property Movable As Boolean = True
    Property Sizable As Boolean = True
    Property SmartBounds As Boolean = True
    ''' <summary>
    ''' This and the next two properties are copied to the form only in OnParentChanged, so changing
    ''' them later has no effect until the parent changes again.
    ''' </summary>
    Property BorderStyle As FormBorderStyle = FormBorderStyle.None
    Property StartPosition As FormStartPosition = FormStartPosition.WindowsDefaultLocation
    Property TransparencyKey As Color = Color.Fuchsia

    Protected Overrides Sub OnParentChanged(e As EventArgs)
        MyBase.OnParentChanged(e)
        ' Nothing while the control is not yet on a form, so nothing is applied then.
        Dim F As Form = FindForm()
        If F Is Nothing Then Return
        F.FormBorderStyle = BorderStyle
        F.StartPosition = StartPosition
        F.TransparencyKey = TransparencyKey
        ' Caps the form at the working area of the screen that holds its current location.
        If SmartBounds Then F.MaximumSize = Screen.FromPoint(F.Location).WorkingArea.Size
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button <> MouseButtons.Left Then Return
        Grip = e.Location
        ' With Width 300, a press at x 294 or more starts horizontal sizing; the bottom-right
        ' corner sets both flags.
        SizeX = Sizable AndAlso e.X >= Width - Edge
        SizeY = Sizable AndAlso e.Y >= Height - Edge
        ' A drag moves the form only from the header band, and never from a press that started
        ' sizing.
        Moving = Movable AndAlso Not (SizeX Or SizeY) AndAlso e.Y < Header
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        ' When moving, the control travels with the form, so the pointer's position inside it
        ' returns to Grip and Grip can stay fixed. When sizing, Grip is reset after each step so
        ' that D stays an increment.
        Dim F As Form = FindForm(), D As New Size(e.X - Grip.X, e.Y - Grip.Y)
        If Moving Then F.Location += D
        If SizeX Or SizeY Then
            F.Size += New Size(If(SizeX, D.Width, 0), If(SizeY, D.Height, 0))
            Grip = e.Location
        ElseIf Sizable Then
            ' The cursor is updated only while no drag is under way, using the same edge zones as
            ' OnMouseDown.
            Cursor = If(e.X >= Width - Edge And e.Y >= Height - Edge, Cursors.SizeNWSE, If(e.X >= Width - Edge, Cursors.SizeWE, If(e.Y >= Height - Edge, Cursors.SizeNS, Cursors.Default)))
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        Moving = False : SizeX = False : SizeY = False
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' One pixel smaller so that the right and bottom border strokes fall inside the client
        ' area.
        Dim G As Graphics = e.Graphics, R As New Rectangle(0, 0, Width - 1, Height - 1)
        Using H As New LinearGradientBrush(New Rectangle(0, 0, Width, Header), Pal("Header"), Pal("Back"), 90.0F), L As New Pen(Pal("Border"))
            G.FillRectangle(H, 0, 0, Width, Header)
            G.DrawLine(L, 0, Header, Width, Header)
        End Using
        ' The title starts 10 pixels in and leaves 70 pixels free on the right of the header.
        DrawText(G, New Rectangle(10, 0, Width - 70, Header), StringAlignment.Near)
        ' The corners outside the rounded border take the TransparencyKey colour, which the form leaves out.
        Using P As GraphicsPath = Round(R, 7), Rg As New Region(ClientRectangle), K As New SolidBrush(TransparencyKey), L As New Pen(Pal("Border"))
            ' Removing the rounded path from the client region leaves only the four corner pieces
            ' to fill.
            Rg.Exclude(P)
            G.FillRegion(K, Rg)
            G.DrawPath(L, P)
        End Using
    End Sub
End Class

Public Class SytarixButton
    Inherits SytarixControl

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' The face is 1 pixel smaller to fit its outline, while the text is centred over the whole
        ' client area.
        DrawFace(e.Graphics, New Rectangle(0, 0, Width - 1, Height - 1))
        DrawText(e.Graphics, ClientRectangle, StringAlignment.Center)
    End Sub
End Class

Public Class SytarixTopButton
    Inherits SytarixControl

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' Inset 4 pixels on each side, plus 1 pixel for the pen; no text or image is drawn.
        DrawFace(e.Graphics, New Rectangle(4, 4, Width - 9, Height - 9))
    End Sub
End Class

<DefaultEvent("CheckedChanged")> _
Public Class SytarixCheckbox
    Inherits SytarixControl

    Event CheckedChanged(ByVal sender As Object)
    Private _Checked As Boolean

    Property Checked As Boolean
        Get
            Return _Checked
        End Get
        Set(value As Boolean)
            ' Assigning the current value returns early, with no repaint and no event; both clicks
            ' and code assignments raise the event.
            If value = _Checked Then Return
            _Checked = value
            Invalidate()
            RaiseEvent CheckedChanged(Me)
        End Set
    End Property

    Protected Overrides Sub OnClick(e As EventArgs)
        Checked = Not Checked
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' The box is 12x12 and centred vertically; for a Height of 20 its top is (20-13)\2 = 3.
        Dim G As Graphics = e.Graphics, R As New Rectangle(0, (Height - 13) \ 2, 12, 12)
        DrawFace(G, R)
        If _Checked Then
            Using T As New Pen(Pal("Text"), 2)
                ' The tick is a two-segment polyline drawn with a 2-pixel pen inside the box.
                G.DrawLines(T, {New Point(R.X + 3, R.Y + 6), New Point(R.X + 5, R.Y + 9), New Point(R.X + 9, R.Y + 3)})
            End Using
        End If
        DrawText(G, New Rectangle(17, 0, Width - 17, Height), StringAlignment.Near)
    End Sub
End Class

Public Class SytarixSeperator
    Inherits SytarixControl

    ''' <summary>
    ''' Defaults to Horizontal, the enum's zero value.
    ''' </summary>
    Property Orientation As Orientation

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim Y As Integer = Height \ 2, X As Integer = Width \ 2
        Using L As New Pen(Pal("Border")), H As New Pen(Pal("Header"))
            If Orientation = Orientation.Horizontal Then
                e.Graphics.DrawLine(L, 0, Y, Width, Y)
                e.Graphics.DrawLine(H, 0, Y + 1, Width, Y + 1)
            Else
                e.Graphics.DrawLine(L, X, 0, X, Height)
                e.Graphics.DrawLine(H, X + 1, 0, X + 1, Height)
            End If
        End Using
    End Sub
End Class

#End Region
