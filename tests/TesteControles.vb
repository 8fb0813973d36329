Imports System.Globalization
Imports System.Threading

''' <summary>
''' J19: the masks and values of the text box controls.
''' </summary>
Public Class TesteControles

    <Fact>
    Public Sub DataRecebeAsBarrasEAvisaSeEstaCorreta()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("pt-BR")
        Dim Caixa As New ctrTextBoxData
        Dim Corretas, Erradas As Integer
        AddHandler Caixa.DataCorreta, Sub() Corretas += 1
        AddHandler Caixa.DataErrada, Sub() Erradas += 1

        Digita(Caixa.txtData, "3112202")
        Assert.Equal("31/12/202", Caixa.Text)
        Digita(Caixa.txtData, "4")
        Assert.Equal("31/12/2024", Caixa.Text)
        PerdeFoco(Caixa.txtData)
        Assert.Equal(1, Corretas)
        Assert.Equal(New Date(2024, 12, 31), Caixa.Data)

        Caixa.Text = ""
        Digita(Caixa.txtData, "32132024")
        PerdeFoco(Caixa.txtData)
        Assert.Equal(1, Erradas)
        Assert.Equal(CDate("0:0:0"), Caixa.Data)
    End Sub

    <Fact>
    Public Sub HoraRecebeOsDoisPontosEApagaHoraInvalida()
        Dim Caixa As New ctrTextBoxHora
        Digita(Caixa.TextBox1, "0930")
        Assert.Equal("09:30", Caixa.Text)
        PerdeFoco(Caixa.TextBox1)
        Assert.Equal("09:30", Caixa.Text)

        Caixa.Text = ""
        Digita(Caixa.TextBox1, "2400")
        PerdeFoco(Caixa.TextBox1)
        Assert.Equal("", Caixa.Text)
    End Sub

    <Fact>
    Public Sub LongRecusaLetrasELeONumeroDoInicioDoTexto()
        Dim Caixa As New ctrTextBoxLong
        Digita(Caixa.TextBox1, "7a2" & vbBack)
        Assert.Equal("7", Caixa.Text)
        Caixa.Text = "12abc"
        Assert.Equal(12L, Caixa.Valor)
        Caixa.Valor = 5
        Assert.Equal("5", Caixa.Text)
    End Sub

End Class
