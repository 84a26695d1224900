' Shows a color swatch on the left of the button. Clicking opens a color dialog, and a confirmed
' pick is stored through GradColor, which triggers a repaint that redraws the swatch.
Imports System.Resources

Public Class ColorButton
    Inherits System.Windows.Forms.Button

    Dim BColor As System.Drawing.Color = Color.Black

    Property GradColor() As System.Drawing.Color
        Set(ByVal Value As System.Drawing.Color)
            BColor = Value
            ' Invalidate queues a repaint so the swatch shows the new color at once.
            Invalidate()
        End Set
        Get
            Return BColor
        End Get
    End Property
    Private Sub ColorButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Dim cd As New ColorDialog
        cd.Color = BColor
        If cd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Setting the property rather than the field triggers the repaint; Cancel keeps the
            ' old color.
            GradColor = cd.Color
        End If
        cd.Dispose()
    End Sub

    Private Sub ColorButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim sbrush As System.Drawing.SolidBrush
        ' The swatch has a 5-pixel margin and is 30 pixels wide; a 40-pixel-tall button gets a
        ' swatch 30 pixels tall.
        Dim rect As New Rectangle(5, 5, 30, Me.Height - 10)
        sbrush = New System.Drawing.SolidBrush(BColor)

        e.Graphics.FillRectangle(sbrush, rect)
        e.Graphics.DrawRectangle(Pens.Black, rect)
        sbrush.Dispose()
    End Sub
End Class
