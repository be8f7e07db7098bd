''' <summary>
''' One test fills every field, clicks the button, checks the shared values and reformatted text and
''' samples drawn pixels through cor; the other runs simula with alphaH at zero on a background
''' thread and requires it to end within five seconds.
''' </summary>
Public Class JanelaTests
    ' Colour on the screen at (x, y) of the view.
    Private Function cor(ByVal vista As PictureBox, ByVal x As Single, ByVal y As Single) As Integer
        Using bmp As New Bitmap(1, 1)
            Using g As Graphics = Graphics.FromImage(bmp)
                ' CopyFromScreen reads what is displayed, so the form must be shown and uncovered.
                g.CopyFromScreen(vista.PointToScreen(New Point(x, y)), Point.Empty, New Size(1, 1))
            End Using
            Return bmp.GetPixel(0, 0).ToArgb()
        End Using
    End Function

    <Fact>
    Sub simular_le_campos_e_desenha_as_vistas()
        Using janela As New frm_fhi
            janela.Show()
            Application.DoEvents()
            janela.txt_dh.Text = "100"
            janela.txt_dt.Text = "30"
            janela.txt_dxy.Text = "70"
            janela.txt_Lh.Text = "150"
            janela.txt_apx.Text = "10"
            janela.txt_alphaH.Text = "0,5"
            janela.txt_tmpr.Text = "0"
            janela.btn_simula.PerformClick()

            Assert.Equal({100.0F, 30, 70, 150, 10, 0.5F}, {dh, dt, dxy, Lh, apx, alphaH})
            Assert.Equal("0.5", janela.txt_alphaH.Text)
            ' Top view: the cutter on the helix radius; wall view: its last position at the left.
            Assert.Equal(Color.Blue.ToArgb(), cor(janela.Tsup, 200 + dxy / 2, 200))
            ' With dxy 70, PI * dxy / 2 is about 109.96, so blue lies near x 90 and not near x
            ' 310.
            Assert.Equal(Color.Blue.ToArgb(), cor(janela.Tdiamt, 200 - PI * dxy / 2, 200))
            Assert.NotEqual(Color.Blue.ToArgb(), cor(janela.Tdiamt, 200 + PI * dxy / 2, 200))
        End Using
    End Sub

    <Fact>
    Sub simular_com_angulo_zero_termina()
        alphaH = 0
        Dim simulacao As New Threading.Thread(Sub() simula(New PictureBox, New PictureBox, 0)) With {.IsBackground = True}
        simulacao.Start()
        ' Join returns False if simula still runs after five seconds.
        Assert.True(simulacao.Join(5000))
    End Sub
End Class
