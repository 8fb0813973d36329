#Region "Imports"

Imports System.Security.Permissions 'necessário ao declarar uma função ou subrotina com permissões determinadas
Imports System.Data 'necessário para utilização dos elementos de acesso a banco de dados
Imports System.Data.OleDb 'necessário para utilização dos elementos de acesso a banco de dados
Imports System.IO.Ports 'necessário para acessar a COM
Imports System.Drawing.Text
Imports System.Windows.Forms.VisualStyles

#End Region 'Imports

Partial Public Class frmInterface
    Inherits System.Windows.Forms.Form

#Region "Variáveis Públicas"

    'variável Collecion das Réguas de Half Gauge

#End Region 'Variáveis Públicas

#Region "Métodos Controle"

    Private Sub frmInterface_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'atribui o valor da Coleção de ImageList das réguas à variável Public Icones
        Icones = CriaListaIcones(imlPrincipal)

        'desenha as escalas coloridas dos Gauges
        ConfiguraEscalasColoridasGauges()

        'força o form a ser redesenhado
        AtualizaVariaveisInterface()

        'aplica idioma da interface
        SelecionaIdioma(IdiomaPortugues1Spanol2English3)

        ' Values 0 and 1 both open the Medidores panel and 2 opens Status; any other value selects
        ' no panel here.
        Select Case USB0TrueSerial1Standard2

            Case 0

                EscolhePainel("Medidores")

            Case 1

                EscolhePainel("Medidores")

            Case 2

                EscolhePainel("Status")

        End Select

        'redefine a barra de status
        AtualizarBarraDeStatus = True

        ' The last readings are zeroed before the status bar and displayed values are refreshed
        ' below, so those refreshes start from zero and not from readings kept from before this
        ' form loaded.
        LastTensaoEntrada = 0
        LastTensaoSaida = 0
        LastPorcentagemBateria = 0
        LastTemperatura = 0
        LastFrequencia = 0
        LastCarga = 0

        ' AtualizarBarraDeStatus is set to True above, before this call, so the call runs with the
        ' flag already on.
        AtualizaBarraDeStatus()

        'mostra os dados armazenados no último arquivo de relatório, se houver
        AtualizaValoresInterface()

    End Sub 'frmInterface_Load

    ''' <summary>
    ''' Clears the flag set in Show, so the flag is False once the form is closing.
    ''' </summary>
    Private Sub frmInterface_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        'indica que o form foi fechado
        flagFormInterfaceExiste = False

    End Sub 'frmInterface_Closing

    ''' <summary>
    ''' Overloads hides Form.Show without overriding it, so only calls made through a frmInterface
    ''' reference come here and set the flag; a call through a plain Form reference runs the base
    ''' Show and leaves the flag unchanged.
    ''' </summary>
    Public Overloads Sub Show()

        'indica que o form foi aberto
        flagFormInterfaceExiste = True

        ' The flag is set before the base Show, so it is already True while the Load event runs
        ' inside the first Show.
        MyBase.Show()

    End Sub 'Show

#End Region 'Métodos Controle

End Class 'frmInterface
