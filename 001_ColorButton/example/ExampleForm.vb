' A window that holds a ColorButton whose GradColor is set in code.
Public Class ExampleForm
    Inherits Form

    Public Sub New()
        Dim button As New ColorButton.ColorButton()
        button.Location = New Point(20, 20)
        button.Size = New Size(120, 30)
        button.Text = "Colour"
        button.GradColor = Color.SteelBlue
        Controls.Add(button)
        Text = "ColorButton example"
    End Sub

    Public Shared Sub Main()
        Application.Run(New ExampleForm())
    End Sub
End Class
