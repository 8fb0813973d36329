''' <summary>
''' Holds shared helpers: icon objects built from an ImageList, translated messages looked up in a
''' text file beside the executable, quoted path building, settings read and written under the
''' "Power NT" application key, and seconds formatted as hh:mm:ss. GetPath supplies the folder that
''' ObtemMensagemIdioma opens idiomas.txt from. Each LeConfig reader saves its default whenever the
''' stored entry is missing or fails to convert, so the first read creates the entry that a
''' GravaConfig writer later overwrites.
''' </summary>
Module modFuncoes

    Public Function CriaListaIcones(ByVal ListaImagens As ImageList) As Collection

        Dim Lista As New Collection
        ' The Collection is 1-based while Indice keeps the 0-based image index, so the item at
        ' collection position k has Indice k - 1.
        For i = 0 To ListaImagens.Images.Count - 1
            Dim ItemIcone As New ListaIcones
            ItemIcone.Indice = i
            ItemIcone.Icone = Icon.FromHandle(CType(ListaImagens.Images.Item(i), Bitmap).GetHicon())
            Lista.Add(ItemIcone)
        Next
        Return Lista

    End Function


    ''' <summary>
    ''' Reads idiomas.txt as records of four delimited fields: a name, then three texts. Names are
    ''' compared without regard to case, and Idioma picks one of the three texts. The whole file is
    ''' scanned, so a repeated name yields its last match. An unknown name, or an Idioma outside 1
    ''' to 3, returns Nothing.
    ''' </summary>
    Public Function ObtemMensagemIdioma(ByVal Nome As String, ByVal Idioma As Integer) As String


        '1 Portugues
        '2 Spanol
        '3 English

        FileOpen(2, GetPath() + "idiomas.txt", OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

        Dim NomeMsg As String
        Dim Msg1, Msg2, Msg3 As String
        Dim MsgEscolhida As String
        Try
            Do While Not EOF(2)

                Input(2, NomeMsg)
                Input(2, Msg1)
                Input(2, Msg2)
                Input(2, Msg3)

                If NomeMsg.ToUpper = Nome.ToUpper Then
                    Select Case Idioma
                        Case 1
                            MsgEscolhida = Msg1
                        Case 2
                            MsgEscolhida = Msg2
                        Case 3
                            MsgEscolhida = Msg3
                    End Select

                End If

            Loop
        Finally
            ' File number 2 is fixed, so no other code may hold that number open while this runs.
            ' It is closed even when a read fails.
            FileClose(2)
        End Try

        Return MsgEscolhida

    End Function

    ''' <summary>
    ''' Scans backward for the last backslash and keeps everything up to and including it, so
    ''' C:\App\x.exe gives C:\App\.
    ''' </summary>
    Public Function GetPath() As String

        Dim Comando As String
        Dim PosBarra As Integer

        Comando = Application.ExecutablePath

        For i = Len(Comando) To 1 Step -1

            If Mid(Comando, i, 1) = "\" Then
                PosBarra = i
                Exit For
            End If

        Next

        Return Left(Comando, PosBarra)

    End Function

    ''' <summary>
    ''' Keeps the first three characters as the drive root and quotes each folder name between
    ''' backslashes, so C:\Program Files\App\ becomes C:\"Program Files"\"App"\.
    ''' </summary>
    Public Function AspasNomeArquivo(ByVal NomeArquivo As String) As String

        Dim Parametro1 As String
        Parametro1 = Left(NomeArquivo, 3) & Chr(34)
        For i = 4 To Len(NomeArquivo)

            If Mid(NomeArquivo, i, 1) = "\" Then

                'test se é a ultima letra
                If i = Len(NomeArquivo) Then
                    Parametro1 = Parametro1 & Chr(34) & "\"
                Else
                    Parametro1 = Parametro1 & Chr(34) & "\" & Chr(34)
                End If
            Else
                Parametro1 = Parametro1 & Mid(NomeArquivo, i, 1)
            End If

        Next

        Return Parametro1

    End Function

    Public Function LeConfigBoolean(ByVal Pasta As String, ByVal Configuracao As String, ByVal ValorInicial As Boolean) As Boolean

        Try

            ' A missing entry comes back as "" and CBool("") throws, so both a missing and a
            ' non-Boolean entry reach the Catch, which saves ValorInicial for later reads.
            LeConfigBoolean = CBool(GetSetting("Power NT", Pasta, Configuracao, ""))

        Catch ex As Exception

            SaveSetting("Power NT", Pasta, Configuracao, CStr(ValorInicial))
            Return ValorInicial

        End Try

    End Function

    Public Function LeConfigLong(ByVal Pasta As String, ByVal Configuracao As String, ByVal ValorInicial As Long) As Long

        Try

            LeConfigLong = CLng(GetSetting("Power NT", Pasta, Configuracao, ""))

        Catch ex As Exception

            SaveSetting("Power NT", Pasta, Configuracao, CStr(ValorInicial))
            Return ValorInicial

        End Try

    End Function

    Public Function LeConfigString(ByVal Pasta As String, ByVal Configuracao As String, ByVal ValorInicial As String) As String

        Try

            LeConfigString = GetSetting("Power NT", Pasta, Configuracao, "")

            ' Reading a string cannot fail on conversion, so here an empty entry counts as
            ' missing, and a setting saved as "" is replaced by ValorInicial.
            If IsNothing(LeConfigString) = True Or LeConfigString = "" Then
                SaveSetting("Power NT", Pasta, Configuracao, ValorInicial)
                LeConfigString = ValorInicial
            End If

        Catch ex As Exception

            SaveSetting("Power NT", Pasta, Configuracao, ValorInicial)
            Return ValorInicial

        End Try

    End Function

    Public Function LeConfigData(ByVal Pasta As String, ByVal Configuracao As String, ByVal ValorInicial As Date) As Date

        Try

            ' CStr writes the date and CDate reads it back, both in the current culture's format,
            ' so a value saved under another regional format may fail to parse and fall back to
            ' ValorInicial.
            LeConfigData = CDate(GetSetting("Power NT", Pasta, Configuracao, ""))

        Catch ex As Exception

            SaveSetting("Power NT", Pasta, Configuracao, CStr(ValorInicial))
            Return ValorInicial

        End Try

    End Function


    Public Function GravaConfigBoolean(ByVal Secao As String, ByVal Configuracao As String, ByVal Valor As Boolean)

        SaveSetting("Power NT", Secao, Configuracao, Valor)

    End Function

    Public Function GravaConfigLong(ByVal Secao As String, ByVal Configuracao As String, ByVal Valor As Long)

        SaveSetting("Power NT", Secao, Configuracao, Valor)

    End Function

    Public Function GravaConfigString(ByVal Secao As String, ByVal Configuracao As String, ByVal Valor As String)

        SaveSetting("Power NT", Secao, Configuracao, Valor)

    End Function

    Public Function GravaConfigData(ByVal Secao As String, ByVal Configuracao As String, ByVal Valor As Date)

        SaveSetting("Power NT", Secao, Configuracao, Valor)

    End Function

    Public Function ConverteSparaHMS(ByVal Segundos As Long) As String
        Dim Hora, Minuto, Segundo As Integer
        ' Whole hours come first, then minutes from the remainder, then the leftover seconds: 3725
        ' gives 1, 2 and 5, returned as 01:02:05.
        Hora = Int(Segundos / (60 * 60))
        Minuto = Int((Segundos - (Hora * 60 * 60)) / 60)
        Segundo = Segundos - (Hora * 60 * 60) - (Minuto * 60)
        ' Right(..., 2) keeps only the last two digits, so 360000 seconds (100 hours) is shown as
        ' 00:00:00.
        Return (Right("00" & Hora.ToString.Trim, 2) & ":" & Right("00" & Minuto.ToString.Trim, 2) & ":" & Right("00" & Segundo.ToString.Trim, 2))
    End Function

End Module
