''' <summary>
''' A control that paints its own stored string at its top-left corner with its current font and
''' fore color. Setting Texto stores the value and forces an immediate repaint, and a fore-color
''' change also repaints, so the next Paint shows the latest text and color.
''' </summary>
Public Class usrLabel

    Private _text As String


    Public Property Texto() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            _text = Value
            Me.Refresh()
        End Set
    End Property

    Private Sub usrLabel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub usrLabel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Using brush As New SolidBrush(Me.ForeColor)
            e.Graphics.DrawString(_text, Me.Font, brush, 0, 0)
        End Using
    End Sub

    Private Sub usrLabel_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ForeColorChanged
        Me.Refresh()
    End Sub

    Public Sub repaint()
    End Sub
End Class
