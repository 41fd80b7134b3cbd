''' <summary>
''' Swaps the toggle button's image between list index 1 when checked and 0 when unchecked, and
''' declares a public field holder for one race's settings, starting at race number 1, countdown on,
''' and unchecked and hidden.
''' </summary>
Public Class PanelWatch

    Private Sub PanelWatch_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub tbtn_CheckedChanged(sender As Object, e As EventArgs) Handles tbtn.CheckedChanged
        If tbtn.Checked Then
            tbtn.ImageIndex = 1
        Else
            tbtn.ImageIndex = 0

        End If
    End Sub
End Class

Public Class RaceProperty
    Public index As Integer
    Public RaceName As String
    Public Starttime As Long = 0
    Public Timefield As Long = 0
    Public RaceNumber As Integer = 1
    Public Autostart As Integer = 0
    Public Autosplit As Integer
    Public km As Double
    Public kmh As Double
    Public IsCountdownModus As Boolean
    Public color As Integer
    Public Checked As Boolean = False
    Public Visible As Boolean = False
    ''' <summary>
    ''' IsCountdown starts True while IsCountdownModus starts False, so the two flags differ on a
    ''' new object.
    ''' </summary>
    Public IsCountdown As Boolean = True
    Public IsFirstSektor As Boolean
End Class
