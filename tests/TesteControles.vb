Imports System.Globalization
Imports System.Threading

''' <summary>
''' The masks and values of the text box controls.
''' </summary>
Public Class TesteControles

    <Fact>
    Public Sub DataRecebeAsBarrasEAvisaSeEstaCorreta()
        ' pt-BR culture puts the date in day/month/year order, matching the digits typed and the
        ' Date expected.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("pt-BR")
        Dim Caixa As New ctrTextBoxData
        Dim Corretas, Erradas As Integer
        AddHandler Caixa.DataCorreta, Sub() Corretas += 1
        AddHandler Caixa.DataErrada, Sub() Erradas += 1

        ' The slashes are inserted as the day and month digits arrive. Seven digits leave the year
        ' one short.
        Digita(Caixa.txtData, "3112202")
        Assert.Equal("31/12/202", Caixa.Text)
        Digita(Caixa.txtData, "4")
        Assert.Equal("31/12/2024", Caixa.Text)
        ' The date is judged when the box is left, so DataCorreta is counted after PerdeFoco.
        PerdeFoco(Caixa.txtData)
        Assert.Equal(1, Corretas)
        Assert.Equal(New Date(2024, 12, 31), Caixa.Data)

        Caixa.Text = ""
        ' Day 32 and month 13 cannot form a date. DataErrada fires once, and Data reads as
        ' midnight of the default date.
        Digita(Caixa.txtData, "32132024")
        PerdeFoco(Caixa.txtData)
        Assert.Equal(1, Erradas)
        Assert.Equal(CDate("0:0:0"), Caixa.Data)
    End Sub

    <Fact>
    Public Sub HoraRecebeOsDoisPontosEApagaHoraInvalida()
        Dim Caixa As New ctrTextBoxHora
        Dim Saidas As Integer
        ' The composite control raises its own LostFocus when its inner box loses focus, and
        ' exactly once per leave.
        AddHandler Caixa.LostFocus, Sub() Saidas += 1
        Digita(Caixa.TextBox1, "0930")
        Assert.Equal("09:30", Caixa.Text)
        PerdeFoco(Caixa.TextBox1)
        Assert.Equal("09:30", Caixa.Text)
        Assert.Equal(1, Saidas)

        Caixa.Text = ""
        ' 24:00 is outside the valid hours, so the box is emptied on leaving rather than kept.
        Digita(Caixa.TextBox1, "2400")
        PerdeFoco(Caixa.TextBox1)
        Assert.Equal("", Caixa.Text)
    End Sub

    <Fact>
    Public Sub LongRecusaLetrasELeONumeroDoInicioDoTexto()
        Dim Caixa As New ctrTextBoxLong
        ' The letter is refused, and the backspace then removes the 2, leaving only the 7.
        Digita(Caixa.TextBox1, "7a2" & vbBack)
        Assert.Equal("7", Caixa.Text)
        ' Valor reads the digits at the start of the text and ignores the rest. Setting Valor
        ' writes the plain number back as text.
        Caixa.Text = "12abc"
        Assert.Equal(12L, Caixa.Valor)
        Caixa.Valor = 5
        Assert.Equal("5", Caixa.Text)
    End Sub

    <Fact>
    Public Sub GaugeDesenhaEscalaVaziaOuInvertidaSemErroNemTravar()
        ' scale start, scale end
        For Each Escala In {({0.0, 0.0}), ({100.0, 0.0})}
            ' The first scale has zero span and the second runs backwards. In both, the 20–60
            ' coloured region cannot map onto a normal range.
            Dim Mostrador As New ctrGauge With {.EscalaInicio = Escala(0), .EscalaFim = Escala(1), .DivisaoPrincipal = 10, .DivisaoSecundaria = 5}
            Mostrador.RegioesEscala.Add(New RegioesEscala With {.Inicio = 20, .Fim = 60, .Cor = Color.Green})
            Dim Imagem As New Bitmap(160, 120)
            Dim Erro As Exception = Nothing
            ' Painted on a thread of its own, so that a paint that never ends fails the test.
            Dim Desenho As New Thread(Sub()
                                          Try
                                              ' OnPaint is invoked by reflection with Graphics
                                              ' from a bitmap, so no window or handle is needed
                                              ' for the paint.
                                              GetType(Control).GetMethod("OnPaint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Mostrador, {New PaintEventArgs(Graphics.FromImage(Imagem), New Rectangle(0, 0, 160, 120))})
                                          Catch ex As Exception
                                              Erro = ex
                                          End Try
                                      End Sub) With {.IsBackground = True}
            Desenho.Start()
            ' Join returns False if painting is still going after 5 s. IsBackground lets the test
            ' run end even if that thread never stops.
            Assert.True(Desenho.Join(5000))
            Assert.Null(Erro)
        Next
    End Sub

End Class
