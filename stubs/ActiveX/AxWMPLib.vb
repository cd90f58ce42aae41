' Stand-in for the Windows Media Player ActiveX wrapper (AxWMPLib.AxWindowsMediaPlayer and its
' double-click event). A plain control that previews the file in URL: the picture when it is an
' image, else the file name. Nothing is played. uiMode "none" shows the bare preview; other modes
' add the file name underneath. OcxState is accepted and ignored.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Namespace AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Public Event DoubleClickEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_DoubleClickEvent)

        Private _url As String = ""
        Private _uiMode As String = "full"
        Private _imagen As Image

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property OcxState As AxHost.State

        Public Property uiMode As String
            Get
                Return _uiMode
            End Get
            Set(ByVal value As String)
                _uiMode = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property URL As String
            Get
                Return _url
            End Get
            Set(ByVal value As String)
                _url = If(value, "")
                If _imagen IsNot Nothing Then _imagen.Dispose()
                _imagen = Nothing
                If File.Exists(_url) Then
                    Try
                        ' A copy, so the file is not kept open.
                        Using fs As FileStream = File.OpenRead(_url), img As Image = Image.FromStream(fs)
                            _imagen = New Bitmap(img)
                        End Using
                    Catch ex As ArgumentException
                        ' Not a picture: the name is shown instead.
                    End Try
                End If
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _url = "" Then Exit Sub
            Dim zona As Rectangle = ClientRectangle
            Dim conNombre As Boolean = _uiMode.ToLower() <> "none"
            If conNombre Then zona.Height -= Font.Height + 4
            If _imagen IsNot Nothing AndAlso zona.Height > 0 Then
                Dim escala As Double = Math.Min(zona.Width / _imagen.Width, zona.Height / _imagen.Height)
                Dim w As Integer = CInt(_imagen.Width * escala)
                Dim h As Integer = CInt(_imagen.Height * escala)
                e.Graphics.DrawImage(_imagen, (zona.Width - w) \ 2, (zona.Height - h) \ 2, w, h)
            ElseIf Not conNombre Then
                TextRenderer.DrawText(e.Graphics, Path.GetFileName(_url), Font, zona, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
            End If
            If conNombre Then
                TextRenderer.DrawText(e.Graphics, Path.GetFileName(_url), Font, New Rectangle(0, zona.Bottom, Width, Height - zona.Bottom), ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End If
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            RaiseEvent DoubleClickEvent(Me, New _WMPOCXEvents_DoubleClickEvent())
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso _imagen IsNot Nothing Then _imagen.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class _WMPOCXEvents_DoubleClickEvent
    End Class

End Namespace
