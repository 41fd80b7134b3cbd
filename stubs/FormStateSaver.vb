' Stand-in for the outside component Valtanor.FormStateSaver, which no package registry serves.
' It keeps a form's position, size and window state from one run to the next in a small text
' file of the user's own settings folder: restored when the form loads, stored when it closes.
Imports System.IO

Namespace Global.Valtanor

    Public Class FormStateSaver
        Inherits System.ComponentModel.Component

        Private WithEvents frm As Form

        Public Property FormToSave() As Form
            Get
                Return frm
            End Get
            Set(ByVal Value As Form)
                frm = Value
            End Set
        End Property

        Private Function StateFile() As String
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "SeldeRa", frm.Name & ".formstate")
        End Function

        Private Sub frm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles frm.Load
            If Not File.Exists(StateFile()) Then Exit Sub
            Dim v As String() = File.ReadAllText(StateFile()).Split(","c)
            If v.Length < 5 Then Exit Sub
            frm.StartPosition = FormStartPosition.Manual
            frm.Bounds = New Rectangle(CInt(v(0)), CInt(v(1)), CInt(v(2)), CInt(v(3)))
            If v(4).Trim = FormWindowState.Maximized.ToString() Then
                frm.WindowState = FormWindowState.Maximized
            End If
        End Sub

        Private Sub frm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles frm.FormClosed
            Dim r As Rectangle = frm.Bounds
            If frm.WindowState <> FormWindowState.Normal Then
                r = frm.RestoreBounds
            End If
            Directory.CreateDirectory(Path.GetDirectoryName(StateFile()))
            File.WriteAllText(StateFile(), String.Join(",", r.X, r.Y, r.Width, r.Height, frm.WindowState))
        End Sub

    End Class

End Namespace
