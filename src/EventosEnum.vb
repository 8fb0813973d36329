''' <summary>
''' Event codes written to log.txt by GravaEvento and read back by the report (DescricaoEvento and
''' the report filter use the same numbers).
''' </summary>
Public Enum EventosEnum
    ComunicacaoOK = 1
    FalhaComunicacao = 2
    RedeOK = 3
    FalhaRede = 4
    BateriaOK = 5
    BateriaBaixa = 6
    DesligamentoSistema = 7
    HibernacaoSistema = 8
    RetornoSistema = 9
    TesteSolicitado = 10
    RetornoTeste = 11
    Bypass = 12
    Anormalidade = 13
End Enum
