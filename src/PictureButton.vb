''' <summary>
''' An image button laid over a form button: it shows BackgroundImage, PressedImage while the
''' mouse holds it down, and its Text centred in ForeColor. Like a Button, a press takes the focus.
''' </summary>
Public Class PictureButton
    Inherits System.Windows.Forms.Control

    Private m_PressedImage As Image
    Private bolPressed As Boolean = False

    Public Property PressedImage() As Image
        Get
            Return m_PressedImage
        End Get
        Set(ByVal Value As Image)
            m_PressedImage = Value
        End Set
    End Property

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Me.Focus()
        bolPressed = True
        Me.Invalidate()
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        bolPressed = False
        Me.Invalidate()
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If bolPressed And Not m_PressedImage Is Nothing Then
            e.Graphics.DrawImage(m_PressedImage, Me.ClientRectangle)
        End If
        Dim TextFormat As New StringFormat
        TextFormat.Alignment = StringAlignment.Center
        TextFormat.LineAlignment = StringAlignment.Center
        Dim TextBrush As New SolidBrush(Me.ForeColor)
        e.Graphics.DrawString(Me.Text, Me.Font, TextBrush, Me.ClientRectangle, TextFormat)
        TextBrush.Dispose()
        TextFormat.Dispose()
        MyBase.OnPaint(e)
    End Sub
End Class
