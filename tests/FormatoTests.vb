<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class FormatoTests
    <Fact>
    Sub mc9format_poe_texto_no_formato()
        Assert.Equal("12.5", mc9format("12.5", 3, 3))
        ' A comma is read as the decimal separator and comes back as a point.
        Assert.Equal("12.5", mc9format("12,5", 3, 3))
        Assert.Equal("100.0", mc9format("100", 3, 3))
        ' Extra decimals are cut, not rounded: 1.23456 gives 1.234.
        Assert.Equal("1.234", mc9format("1.23456", 3, 3))
        Assert.Equal("1.234", mc9format(1.23456F, 3, 3))
        Assert.Equal(".", defSdec())
    End Sub

    <Fact>
    Sub mc9format_parte_inteira_longa_mostra_mensagem_e_da_Nothing()
        Dim mensagens As Integer = 0
        ' Every 300 ms the timer closes and counts each open form, so the message mc9format shows
        ' for a four-digit integer part is dismissed and the call returns.
        Using relogio As New Timer With {.Interval = 300, .Enabled = True}
            AddHandler relogio.Tick, Sub()
                                         For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                             mensagens += 1
                                             f.Close()
                                         Next
                                     End Sub
            Assert.Null(mc9format("1000", 3, 3))
        End Using
        ' Exactly one window was closed, so one message was shown.
        Assert.Equal(1, mensagens)
    End Sub

    <Fact>
    Sub filtra_vigula_troca_virgulas_por_pontos()
        Assert.Equal("1.5.2", filtra_vigula("1,5,2"))
        Assert.Equal("", filtra_vigula(""))
    End Sub
End Class
