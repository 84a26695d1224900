Imports System.Reflection

Public Class ColorButtonTests

    ''' <summary>
    ''' Renders the control off-screen through DrawToBitmap, so the pixel checks need no visible
    ''' window and read exactly what the control's painting produced.
    ''' </summary>
    Private Shared Function Render(button As ColorButton.ColorButton) As Bitmap
        Dim bmp As New Bitmap(button.Width, button.Height)
        button.DrawToBitmap(bmp, New Rectangle(0, 0, button.Width, button.Height))
        Return bmp
    End Function

    ''' <summary>
    ''' Forces the 100×40 size, hosts the button in a shown form and pumps pending messages, so the
    ''' handle exists and invalidation and dialogs behave as at run time; the caller disposes the
    ''' form through Using.
    ''' </summary>
    Private Shared Function Shown(button As ColorButton.ColorButton) As Form
        Dim f As New Form()
        button.Size = New Size(100, 40)
        f.Controls.Add(button)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' Runs act on the first modal dialog that opens while the caller waits in it.
    Private Shared Sub OnDialog(act As Action(Of Form))
        ' A WinForms Timer ticks on the UI thread, and the modal dialog's own message loop keeps
        ' it ticking, so it must be armed before the blocking click. Stopping it before act makes
        ' it act only once.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then
                                       t.Stop()
                                       act(f)
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Yields every descendant depth-first, each parent before its children, so controls nested
    ''' inside panels of the dialog are reached too.
    ''' </summary>
    Private Shared Iterator Function All(c As Control) As IEnumerable(Of Control)
        For Each child As Control In c.Controls
            Yield child
            For Each d In All(child)
                Yield d
            Next
        Next
    End Function

    ' Picks the first swatch of the colour dialog that differs from the current colour, then presses the button named.
    Private Shared Function PickThenPress(dialog As Form, current As Color, buttonText As String) As Color
        Dim picked As Color = current
        For Each c In All(dialog)
            ' Any control exposing an InternalColor property, public or not, counts as a swatch;
            ' other controls get Nothing here and are skipped.
            Dim p = c.GetType().GetProperty("InternalColor", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            ' Colours are compared through ToArgb because Color equality also compares names, and
            ' a named colour and its ARGB twin would differ.
            If p IsNot Nothing AndAlso CType(p.GetValue(c), Color).ToArgb() <> current.ToArgb() Then
                picked = CType(p.GetValue(c), Color)
                ' OnClick is protected, so reflection raises it to act as a user click that
                ' selects the swatch.
                GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
                Exit For
            End If
        Next
        ' First throws if no button carries that exact text.
        All(dialog).OfType(Of Button)().First(Function(b) b.Text = buttonText).PerformClick()
        Return picked
    End Function

    <Fact>
    Public Sub PaintsSwatchOfGradColorInsideBlackBorder()
        Dim button As New ColorButton.ColorButton With {.Size = New Size(100, 40), .BackColor = Color.White}
        button.GradColor = Color.Red
        Dim bmp = Render(button)
        Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(20, 20).ToArgb())
        For Each border In {New Point(5, 5), New Point(35, 20), New Point(20, 35)}
            Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(border.X, border.Y).ToArgb())
        Next
        ' These points lie between the border and the control edge, so they must show neither the
        ' swatch colour nor the border.
        For Each outside In {New Point(20, 37), New Point(37, 20)}
            Assert.NotEqual(Color.Red.ToArgb(), bmp.GetPixel(outside.X, outside.Y).ToArgb())
            Assert.NotEqual(Color.Black.ToArgb(), bmp.GetPixel(outside.X, outside.Y).ToArgb())
        Next
        ' With no GradColor assigned, the swatch at (20,20) paints black.
        Assert.Equal(Color.Black.ToArgb(), Render(New ColorButton.ColorButton With {.Size = New Size(100, 40)}).GetPixel(20, 20).ToArgb())
    End Sub

    <Fact>
    Public Sub GradColorSetInCodeRepaintsTheSwatch()
        Dim button As New ColorButton.ColorButton()
        Using f = Shown(button)
            Dim invalidated = False
            AddHandler button.Invalidated, Sub() invalidated = True
            button.GradColor = Color.Green
            Assert.True(invalidated)
            Assert.Equal(Color.Green, button.GradColor)
            Assert.Equal(Color.Green.ToArgb(), Render(button).GetPixel(20, 20).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ClickTakesThePickedColourOnOkAndKeepsItOnCancel()
        Dim button As New ColorButton.ColorButton()
        Using f = Shown(button)
            Dim picked As Color
            Dim invalidatedAfterPick = False
            ' Each Invalidated overwrites the flag, so it ends True only if the last repaint
            ' request came after the picked colour was stored.
            AddHandler button.Invalidated, Sub() invalidatedAfterPick = button.GradColor = picked
            ' Black is passed as the dialog's starting colour, so the chosen swatch differs from
            ' the button's default.
            OnDialog(Sub(d) picked = PickThenPress(d, Color.Black, "OK"))
            button.PerformClick()
            Assert.True(invalidatedAfterPick)
            Assert.NotEqual(Color.Black.ToArgb(), picked.ToArgb())
            Assert.Equal(picked.ToArgb(), button.GradColor.ToArgb())
            Assert.Equal(picked.ToArgb(), Render(button).GetPixel(20, 20).ToArgb())

            Dim other As Color
            OnDialog(Sub(d) other = PickThenPress(d, picked, "Cancel"))
            button.PerformClick()
            ' Proves the cancelled dialog really selected another colour, so an unchanged
            ' GradColor shows Cancel was honoured.
            Assert.NotEqual(picked.ToArgb(), other.ToArgb())
            Assert.Equal(picked.ToArgb(), button.GradColor.ToArgb())
        End Using
    End Sub
End Class
