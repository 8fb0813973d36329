''' <summary>
''' The first start asks for the language and stores it; later starts use it.
''' </summary>
Public Class TesteInicio

    <Fact>
    Public Sub PrimeiraExecucaoPerguntaOIdiomaEAsSeguintesNao()
        Dim Perguntas As Integer = 0
        ' The handler counts each showing of the language form and picks English. Started with 0,
        ' the form must appear exactly once, and the stored "3" plus the English menu text show
        ' that the choice took effect.
        Responder(Of frmPerguntaIdioma)(Sub(f)
                                            Perguntas += 1
                                            f.rbtEnglish.Checked = True
                                            f.btnOk.PerformClick()
                                        End Sub)
        Dim Monitor = IniciaMonitor(0)
        Assert.Equal(1, Perguntas)
        Assert.Equal("3", GetSetting("Power NT", "Configuracoes", "IdiomaPortugues1Spanol2English3", ""))
        Assert.Equal("Exit Power NT", Monitor.mnuEncerrar.Text)
        Encerra(Monitor)

        ' On the second start the form would only be closed and counted, so a count still at 1
        ' proves that the stored language was reused without asking again.
        Dim Espera = Responder(Of frmPerguntaIdioma)(Sub(f)
                                                          Perguntas += 1
                                                          f.Close()
                                                      End Sub)
        Monitor = MostraMonitor()
        Espera.Stop()
        Assert.Equal(1, Perguntas)
        Assert.Equal("Meters", Monitor.mnuMedidores.Text)
        Encerra(Monitor)
    End Sub

End Class
