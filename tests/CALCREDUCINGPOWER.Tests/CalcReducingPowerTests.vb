''' <summary>
''' Shows the calc_reducing_power screen and checks that WORK_PNL starts 50 pixels down and fills
''' the rest of the client area. It also checks that the panel draws a black frame whose right and
''' bottom edges end 20 pixels short of the form size.
''' </summary>
Public Class CalcReducingPowerTests

    <Fact>
    Public Sub ShownScreenHasFramedWorkPanelBelowA50PixelStrip()
        Using screen As New Global.CALC_REDUCING_POWER.calc_reducing_power()
            screen.Show()
            Application.DoEvents()
            Dim panel As Control = screen.Controls("WORK_PNL")
            Assert.Equal(New Point(0, 50), panel.Location)
            Assert.Equal(screen.ClientSize.Height, panel.Bottom)
            Assert.Equal(screen.ClientSize.Width, panel.Width)

            Using bmp As New Bitmap(panel.Width, panel.Height)
                panel.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
                ' With the 800 x 600 form the frame corner is expected at (780, 530) in panel
                ' coordinates: 800 - 20 across and 600 - 50 - 20 down.
                Dim right As Integer = VB_LIB.MAIN_FORM.cGL_FORM_W - 20
                Dim bottom As Integer = VB_LIB.MAIN_FORM.cGL_FORM_H - 50 - 20
                Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(0, 0).ToArgb())
                Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(right, bottom).ToArgb())
                Assert.NotEqual(Color.Black.ToArgb(), bmp.GetPixel(right + 1, bottom).ToArgb())
                Assert.NotEqual(Color.Black.ToArgb(), bmp.GetPixel(right \ 2, bottom \ 2).ToArgb())
            End Using
        End Using
    End Sub

End Class
