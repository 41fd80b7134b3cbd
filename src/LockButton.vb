' Draws a rounded gray button holding a text label, lblLockButton, and a lock label, lblLock, and
' turns clicks on them into the Click and Lock events. The lock state lives in IsLocked, and the
' LockClose setter keeps lblLock's character and colour in step with it, so state changes go
' through that setter. Pressing lblLockButton changes btnColor and invalidates the control, and
' the Paint handler then redraws the rounded path with that colour.
Imports System.Drawing.Drawing2D

Public Class LockButton

    Private intCornerRadius As Integer
    Private IsLocked As Boolean
    Private Colorlocked As Color
    Private Colorunlocked As Color
    Private btnColor As Color = Color.FromArgb(128, 128, 128)
    Public Event Click(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Lock(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        MyBase.New()


        'Ajout de tout code d'initialisation après l'appel de InitializeComponent
        InitializeComponent()
        CornerRadius = 5
        TextValue = "00:00"
        ' Both lock colours are set before LockClose runs below, because its setter copies the
        ' current colour onto lblLock.
        Colorlocked = Color.FromArgb(255, 0, 0)
        Colorunlocked = Color.FromArgb(0, 255, 0)
        lblLockButton.ForeColor = Color.White
        LockClose = False
        LockVisible = True
        Me.Enabled = True
    End Sub

    Property TextValue() As String

        Get
            Return lblLockButton.Text
        End Get
        Set(ByVal Value As String)
            lblLockButton.Text = Value
        End Set

    End Property

    ''' <summary>
    ''' Shares lblLockButton.Text with TextValue, so a value set through either is read by both.
    ''' </summary>
    Overrides Property Text() As String

        Get
            Return lblLockButton.Text
        End Get
        Set(ByVal Value As String)
            lblLockButton.Text = Value
        End Set

    End Property

    ''' <summary>
    ''' Sets a new font of the given size on both labels, keeping name and style. Reading it rounds
    ''' the text label's Size to an Integer with CInt.
    ''' </summary>
    Property TextSize() As Integer

        Get
            Return CInt(lblLockButton.Font.Size)
        End Get
        Set(ByVal Value As Integer)
            lblLockButton.Font = New Font(lblLockButton.Font.Name, Value, lblLockButton.Font.Style)
            lblLock.Font = New Font(lblLock.Font.Name, Value, lblLock.Font.Style)
        End Set

    End Property

    Property TextColor() As Color

        Set(ByVal Value As System.Drawing.Color)
            lblLockButton.ForeColor = Value
        End Set
        Get
            Return lblLockButton.ForeColor
        End Get
    End Property

    ''' <summary>
    ''' Used as both the width and the height of each corner arc's bounding box, so it sets the arc
    ''' diameter in pixels.
    ''' </summary>
    Property CornerRadius() As Integer

        Get
            Return intCornerRadius
        End Get
        Set(ByVal Value As Integer)
            intCornerRadius = Value
        End Set

    End Property


    ''' <summary>
    ''' Changing LockedColor or unlockedColor does not recolour lblLock until LockClose is assigned
    ''' again. Assigning the same value redraws the character and colour from the current settings.
    ''' </summary>
    Property LockClose() As Boolean
        Get
            Return IsLocked
        End Get
        Set(ByVal Value As Boolean)
            IsLocked = Value
            If IsLocked Then
                lblLock.Text = ChrW(&HE1F6)
                lblLock.ForeColor = LockedColor
            Else
                lblLock.Text = ChrW(&HE1F7)
                lblLock.ForeColor = unlockedColor
            End If
        End Set

    End Property
    Public Function IsLockClosed() As Boolean
        Return IsLocked
    End Function

    Property LockedColor() As Color
        Get
            Return Colorlocked
        End Get
        Set(ByVal Value As Color)
            Colorlocked = Value
        End Set
    End Property

    Property unlockedColor() As Color
        Get
            Return Colorunlocked
        End Get
        Set(ByVal Value As Color)
            Colorunlocked = Value
        End Set
    End Property

    ''' <summary>
    ''' The text label's width is worked out from Me.Width at the moment this is set. It gets the
    ''' space lblLock does not take, or the whole width when lblLock is hidden.
    ''' </summary>
    Property LockVisible() As Boolean
        Get
            Return Me.lblLock.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.lblLock.Visible = Value
            If Value Then
                lblLockButton.Width = Me.Width - lblLock.Width
            Else
                lblLockButton.Width = Me.Width
            End If
        End Set

    End Property
    Private Sub LockButton_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        Dim X As Integer = 0
        Dim Y As Integer = 0
        ' Subtracting 3 keeps the outline drawn by the 1-pixel pen inside the client area.
        Dim myComponentWidth As Integer = Me.Width - 3
        Dim myComponentHeight As Integer = Me.Height - 3

        'This path puts the rounded corners on the control 
        Dim myPath As GraphicsPath = New GraphicsPath()

        ' The path runs clockwise: top edge, top-right arc, right edge, and so on round to the
        ' top-left arc.
        myPath.AddLine(X + intCornerRadius, Y, X + myComponentWidth - intCornerRadius, Y)
        myPath.AddArc(X + myComponentWidth - intCornerRadius, Y, intCornerRadius, intCornerRadius, 270, 90)
        myPath.AddLine(X + myComponentWidth, Y + intCornerRadius, X + myComponentWidth, Y + myComponentHeight - intCornerRadius)
        myPath.AddArc(X + myComponentWidth - intCornerRadius, Y + myComponentHeight - intCornerRadius, intCornerRadius, intCornerRadius, 0, 90)
        myPath.AddLine(X + myComponentWidth - intCornerRadius, Y + myComponentHeight, X + intCornerRadius, Y + myComponentHeight)
        myPath.AddArc(X, Y + myComponentHeight - intCornerRadius, intCornerRadius, intCornerRadius, 90, 90)
        myPath.AddLine(X, Y + myComponentHeight - intCornerRadius, X, Y + intCornerRadius)
        myPath.AddArc(X, Y, intCornerRadius, intCornerRadius, 180, 90)
        myPath.CloseFigure()

        'This sets the color of the back: btnColor, which the time label lightens while it is pressed
        Dim backColor As Color = btnColor
        ' A disabled control is filled light gray whatever btnColor holds.
        If Not Me.Enabled Then
            backColor = System.Drawing.Color.FromArgb(192, 192, 192)
        End If

        Using myPen As New Pen(Color.Gray, 1), myBrush As New SolidBrush(backColor)
            e.Graphics.DrawPath(myPen, myPath)
            e.Graphics.FillPath(myBrush, myPath)
        End Using
        myPath.Dispose()
    End Sub

    Private Sub lblLock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLock.Click
        ' The LockClose setter toggles the state together with lblLock's glyph and colour.
        LockClose = Not IsLocked
        RaiseEvent Lock(Me, e)
    End Sub

    Private Sub lblLockButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLockButton.Click
        RaiseEvent Click(Me, e)
    End Sub

    ''' <summary>
    ''' Pressing changes btnColor from gray 128 to the lighter 192, and Invalidate repaints the
    ''' back. MouseUp restores 128.
    ''' </summary>
    Private Sub lblLockButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblLockButton.MouseDown
        btnColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.Invalidate()
    End Sub

    Private Sub lblLockButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblLockButton.MouseUp
        btnColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.Invalidate()
    End Sub

End Class
