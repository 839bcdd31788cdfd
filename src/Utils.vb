Imports UiExtensions
Imports InovarServices.GLOBAL_
Imports InovarMais.Core.Extensions

Public Class Utils


#Region "Funções de Validação"

    Friend Shared Function VerificaCampoNuloVemDaBaseDados(
                    ByVal Valor As Object,
                    ByVal ValorPorDefeito As Object) As String
        ' Only DBNull.Value is replaced. Nothing and other values are returned as they are,
        ' converted to String on return.
        If (Valor Is DBNull.Value) Then
            Return ValorPorDefeito
        Else
            Return Valor
        End If
    End Function

    Friend Shared Function EnumItemCount(ByVal e As [Enum]) As Integer
        ' Only the type of e is used. The count includes every name, even names that share a
        ' value.
        Return [Enum].GetNames(e.GetType()).Length
    End Function

    ''' <summary>
    ''' DEVOLVE UMA IMAGEM DO TAMANHO 20x20 à cor BRANCO
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetWhiteBMP() As System.Drawing.Image
        Dim image As System.Drawing.Image
        'Actual pixel format does not seem important
        image = New System.Drawing.Bitmap(20, 20, System.Drawing.Imaging.PixelFormat.Format16bppRgb555)
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(image)

            g.FillRectangle(System.Drawing.Brushes.White, 0, 0, 20, 20)
        End Using
        Return image
    End Function

    ''' <summary>
    ''' DEVOLVE UMA IMAGEM DO TAMANHO 20x20 À COR BRANCO EM FORMATO BYTE ARRAY
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetWhiteBMPInByteArray() As Byte()
        Dim imageConverter As New System.Drawing.ImageConverter
        Using image As System.Drawing.Image = GetWhiteBMP()
            Return imageConverter.ConvertTo(image, GetType(Byte()))
        End Using
    End Function

    Friend Shared Function ValidaDatasCaixas(ByVal NomeData As String, ByVal Valor As String, ByVal MostraMensagem As Boolean) As Boolean
        Dim strDia, strMes, strAno As String

        ValidaDatasCaixas = False
        ' A blank value or an untouched date mask counts as no date and returns True.
        If Trim(Valor) <> "" And Valor <> "  -  -" And Valor <> "  -  -    " Then

            ' After trimming, at least ten characters are needed for dd-mm-aaaa.
            If Len(Trim(Valor)) < 10 Then
                If MostraMensagem Then MyMsg.W("Validação de Dados", "A data inserida para '" & NomeData & "' é inválida !" & vbNewLine & "Formato da data : dd-mm-aaaa .")

                Exit Function
            End If

            ' Parts are taken by position: day 1-2, month 4-5, year 7-10, so "05-03-2021" gives
            ' 05, 03 and 2021. The separators are not checked.
            strDia = Mid(Valor, 1, 2)
            ' Trimming the month lets a half-filled " 3" fall to the two-character test below.
            strMes = Trim(Mid(Valor, 4, 2))
            strAno = Mid(Valor, 7, 4)

            If IsNumeric(strAno) Then
                ' Years before 1800 are refused.
                If CInt(strAno) < 1800 Then
                    If MostraMensagem Then
                        MyMsg.W("Validação de Dados", "O Ano inserida para '" & NomeData & "' é inválido.")

                    End If

                    Exit Function
                End If
            Else
                If MostraMensagem Then

                    MyMsg.W("Validação de Dados", "O Ano inserida para '" & NomeData & "' é inválido.")
                End If
                Exit Function

            End If

            If IsNumeric(strMes) Then
                'Testa os meses
                If Len(strMes) < 2 Or CInt(strMes) > 12 Then
                    If MostraMensagem Then

                        MyMsg.W("Validação de Dados", "A data inserida para '" & NomeData & "' é inválida !" & vbNewLine & "Formato da data : dd-mm-aaaa .")
                    End If

                    Exit Function
                End If
            Else

                If MostraMensagem Then

                    MyMsg.W("Validação de Dados", "A data inserida para '" & NomeData & "' é inválida !" & vbNewLine & "Formato da data : dd-mm-aaaa .")
                End If

                Exit Function
            End If
            If Not (IsDate(strDia & "-" & strMes & "-" & strAno)) Then

                If MostraMensagem Then

                    MyMsg.W("Validação de Dados", "A data inserida para '" & NomeData & "' é inválida !" & vbNewLine & "Formato da data : dd-mm-aaaa .")
                End If
                Exit Function
            End If
        End If
        ValidaDatasCaixas = True
    End Function

    Friend Shared Function ValidaDatasCaixas(ByVal NomeData As String, ByVal Caixa As Gizmox.WebGUI.Forms.MaskedTextBox, ByVal MostraMensagem As Boolean) As Boolean
        Dim strDia, strMes, strAno As String

        ValidaDatasCaixas = False
        ' The text is not trimmed here, so a box holding only spaces fails the length test rather
        ' than counting as empty.
        If Caixa.Text <> "" And Caixa.Text <> "  -  -" And Caixa.Text <> "  -  -    " Then

            If Len(Trim(Caixa.Text)) < 10 Then
                If MostraMensagem Then
                    MyMsg.W("Validação de Dados", "A data inserida para '" & NomeData & "' é inválida !" & vbNewLine & "Formato da data : dd-mm-aaaa .")
                    ' Focus moves only when the message is shown and the box is visible.
                    If Caixa.Visible Then Caixa.Focus()
                End If

                Exit Function
            End If

            strDia = Mid(Caixa.Text, 1, 2)
            strMes = Trim(Mid(Caixa.Text, 4, 2))
            strAno = Mid(Caixa.Text, 7, 4)

            If IsNumeric(strAno) Then
                If CInt(strAno) < 1800 Then
                    If MostraMensagem Then
                        MyMsg.W("Validação de Dados", "O Ano inserida para '" & NomeData & "' é inválido.")
                        If Caixa.Visible Then Caixa.Focus()
                    End If

                    Exit Function
                End If
            Else
                If MostraMensagem Then

                    MyMsg.W("Validação de Dados", "O Ano inserida para '" & NomeData & "' é inválido.")
                    If Caixa.Visible Then Caixa.Focus()
                End If
                Exit Function


            End If

            If IsNumeric(strMes) Then
                'Testa os meses
                If Len(strMes) < 2 Or CInt(strMes) > 12 Then
                    If MostraMensagem Then

                        MyMsg.W("Validação de Dados", "A data inserida para '" & NomeData & "' é inválida !" & vbNewLine & "Formato da data : dd-mm-aaaa .")
                        If Caixa.Visible Then Caixa.Focus()
                    End If

                    Exit Function
                End If
            Else

                If MostraMensagem Then

                    MyMsg.W("Validação de Dados", "A data inserida para '" & NomeData & "' é inválida !" & vbNewLine & "Formato da data : dd-mm-aaaa .")
                    If Caixa.Visible Then Caixa.Focus()
                End If

                Exit Function
            End If
            If Not (IsDate(strDia & "-" & strMes & "-" & strAno)) Then

                If MostraMensagem Then

                    MyMsg.W("Validação de Dados", "A data inserida para '" & NomeData & "' é inválida !" & vbNewLine & "Formato da data : dd-mm-aaaa .")
                    If Caixa.Visible Then Caixa.Focus()
                End If
                Exit Function
            End If
        End If
        ValidaDatasCaixas = True
    End Function

    Friend Shared Function ValidaHorasCaixas(ByVal NomeHora As String, ByVal Caixa As Gizmox.WebGUI.Forms.MaskedTextBox, ByVal MostraMensagem As Boolean) As Boolean
        Dim strHoras, strMin As String

        ValidaHorasCaixas = False
        ' A blank value or the untouched "  :" mask counts as no time and returns True.
        If Caixa.Text <> "" And Caixa.Text <> "  :" Then
            'Testa Tamanho da String
            If Len(Trim(Caixa.Text)) < 5 Then
                If MostraMensagem Then MyMsg.W("A Hora inserida para '" & NomeHora & "' é inválida !" & vbNewLine & "Formato da hora : hh:mm .", "Validação de Campos")
                ' Unlike the date validators, focus moves even when no message is shown.
                If Caixa.Visible Then Caixa.Focus()
                Exit Function
            End If
            'Extrai Horas e minutos
            strHoras = Mid(Caixa.Text, 1, 2)
            strMin = Trim(Mid(Caixa.Text, 4, 2))
            'Testa as Horas
            If Not ENumero(strHoras) Then
                If MostraMensagem Then MyMsg.W("A Hora inserida para '" & NomeHora & "' é inválida !" & vbNewLine & "Formato da hora : hh:mm .", "Validação de Campos")

                If Caixa.Visible Then Caixa.Focus()
                Exit Function
            Else
                ' Hours run from 00 to 24; 24 only with 00 minutes (checked below).
                If Len(strHoras) < 2 Or CInt(strHoras) > 24 Then
                    If MostraMensagem Then MyMsg.W("A Hora inserida para '" & NomeHora & "' é inválida !" & vbNewLine & "Formato da hora : hh:mm .", "Validação de Campos")
                    If Caixa.Visible Then Caixa.Focus()
                    Exit Function
                End If
            End If

            'Testa os Minutos
            If Not ENumero(strMin) Then
                If MostraMensagem Then MyMsg.W("A Hora inserida para '" & NomeHora & "' é inválida !" & vbNewLine & "Formato da hora : hh:mm .", "Validação de Campos")
                If Caixa.Visible Then Caixa.Focus()
                Exit Function
            Else
                ' Minutes must be two characters from 00 to 59, and 00 at hour 24.
                If Len(strMin) < 2 Or CInt(strMin) > 59 Or (CInt(strHoras) = 24 And CInt(strMin) > 0) Then
                    If MostraMensagem Then MyMsg.W("A Hora inserida para '" & NomeHora & "' é inválida !" & vbNewLine & "Formato da hora : hh:mm .", "Validação de Campos")
                    If Caixa.Visible Then Caixa.Focus()
                    Exit Function
                End If
            End If
        End If

        ValidaHorasCaixas = True
    End Function

    Friend Shared Function CDateMinha(ByVal data As String) As DateTime
        Dim result As DateTime
        Try
            ' If the current culture cannot read this day-first text, CDate throws here and the
            ' manual parsing below is used instead of CDate(data); x itself is never read.
            Dim x As DateTime = CDate("31-08-2009")
            result = CDate(data)
        Catch
            Try
                Dim ano As Integer = 0, dia As Integer = 0, mes As Integer = 0
                Dim r As DateTime

                Select Case True
                    Case InStr(data, "-", CompareMethod.Text) <> 0
                        Dim a() As String = Split(data, "-")
                        ' A first part above 100 is taken as the year, so "2021-03-05" gives 5
                        ' March 2021. Otherwise the order is day, month, year.
                        If CInteger(a(0)) > 100 Then
                            dia = CInteger(a(2))
                            mes = CInteger(a(1))
                            If Len(a(0)) > 4 Then
                                ano = CInteger(Mid(a(0), 1, 4))
                            Else
                                ano = CInteger(a(0))
                            End If
                        Else
                            ' CInteger gives 0 for text it cannot parse, which makes New DateTime
                            ' throw and fall to the outer Catch.
                            dia = CInteger(a(0))
                            mes = CInteger(a(1))
                            ' Anything after the first four year characters is dropped, so
                            ' "05-03-2021 10:30" keeps only the date.
                            If Len(a(2)) > 4 Then
                                ano = CInteger(Mid(a(2), 1, 4))
                            Else
                                ano = CInteger(a(2))
                            End If
                        End If
                        r = New DateTime(ano, mes, dia)
                    ' Slash text is read month first, so "03/05/2021" gives 5 March 2021.
                    Case InStr(data, "/", CompareMethod.Text) <> 0
                        Dim b() As String = Split(data, "/")

                        If Len(b(2)) > 4 Then
                            ano = CInteger(Mid(b(2), 1, 4))
                        Else
                            ano = CInteger(b(2))
                        End If
                        r = New DateTime(ano, CInteger(b(0)), CInteger(b(1)))
                End Select
                ' When the text holds neither "-" nor "/", no case runs and r keeps its default
                ' value of 1 January 0001.
                result = r
            Catch
                ' This function never throws: any part that cannot form a valid date gives the
                ' current date and time.
                result = Now
            End Try

        End Try
        Return result
    End Function

    Friend Shared Function CDateddMMyyyy(ByVal Data As DateTime) As String
        ' Day and month are zero padded and the year is not, so 5 March 2021 gives "05-03-2021".
        Return _
           IIf(Data.Day < 10, "0", "") & Data.Day & "-" &
           IIf(Data.Month < 10, "0", "") & Data.Month & "-" &
           Data.Year
    End Function

    ''' <summary>
    ''' Verifica se TECLA pressionada corresponde a Números (0..9)
    ''' </summary>
    ''' <param name="Tecla">  The tecla.</param>
    ''' <returns>  Boolean</returns>
    Friend Shared Function ENumero(ByVal Tecla As Integer) As Boolean


        ' Every listed Case is empty and falls through to Return True, so only codes not listed
        ' reach False. Comma and period are matched by their character codes.
        Select Case Tecla
                ' Enter
            Case Gizmox.WebGUI.Forms.Keys.Enter

                '   Esc
            Case Gizmox.WebGUI.Forms.Keys.Escape

                '   BackSpace, Tab e mudança de linha (10)
            Case Gizmox.WebGUI.Forms.Keys.Back, Gizmox.WebGUI.Forms.Keys.Tab, 10

                '   caracter decimal ,
            Case Asc(",")

                '   caracter decimal .
            Case Asc(".")

                '   0..9
            Case Gizmox.WebGUI.Forms.Keys.D0 To Gizmox.WebGUI.Forms.Keys.D9

            Case Else
                Return False
        End Select

        Return True

    End Function

    Friend Shared Function ChekENumero(ByVal Valor As String) As Boolean
        Dim num As New List(Of String)({"1", "2", "3", "4", "5", "6", "7", "8", "9", "0"})
        Dim Letra As String

        ' An empty string has no characters to reject and returns True. Only the ASCII digits 0 to
        ' 9 pass.
        For i As Integer = 1 To Len(Valor)
            Letra = Mid(Valor, i, 1)
            If Not num.Contains(Letra) Then
                Return False
            End If

        Next

        Return True
    End Function

    ''' <summary>
    ''' The number arrives as an Integer, so leading zeros are lost and such a number fails the
    ''' nine-digit length test.
    ''' </summary>
    Friend Shared Function ValidaNIF(ByVal nif As Integer) As Boolean
        '' Num número de identificação fiscal tem que haver 9 algarismos
        If Len(CStr(nif)) <> 9 Then
            Return False
        End If

        '' O último algarismo é o de controlo
        Dim control As Integer = Right(CStr(nif), 1)
        Dim strniv As String = CStr(nif)
        Dim x As Integer = 0
        ' The first digit is weighted 2 and the eighth is weighted 9. For 123456789 the sum is
        ' 2+6+12+20+30+42+56+72 = 240, and 240 mod 11 = 9. That matches the last digit, so the
        ' number passes.
        For i As Integer = 2 To 9
            x += i * CInt(Mid(strniv, i - 1, 1))
        Next
        Dim modulo As Integer = x Mod 11

        ' A remainder of 10 cannot be a single digit, so it requires a control digit of 0.
        If modulo = 10 Then
            Return (control = 0)
        Else
            Return (control = modulo)
        End If
    End Function

    ''' <summary>
    ''' Devolve o NOME do MÊS passado por parametro
    ''' O parametro abreviatura indica caso se devolve uma string curta. ou seja "Jan" ou "Feb" e assim sucessivamente
    ''' </summary>
    ''' <param name="mes">Mes</param>
    ''' <param name="abreviatura">Se é para saida abreviada</param>
    ''' <returns>O nome do mês por extenso</returns>
    ''' <remarks></remarks>
    Public Shared Function DaNomeMes(mes As Integer, Optional abreviatura As Boolean = False) As String
        Dim srv As New InovarServices.GLOBAL_.UtilService
        Return srv.DaNomeMes(mes, abreviatura)
    End Function

    ''' <summary>
    ''' Devolve o nome do dia da semana. Os numeros seguem o sistema do VB.NET (ie, domingo tem indice 0)
    ''' </summary>
    ''' <param name="diaSemana">O indice de um dia da semana</param>
    ''' <param name="numerico">Se quero o modo numerico</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DaDiaSemana(diaSemana As Integer, Optional numerico As Boolean = False) As String
        ' Indexes follow DayOfWeek, with Sunday as 0, and anything outside 0 to 6 gives an empty
        ' string.
        If diaSemana < 0 OrElse diaSemana > 6 Then
            Return ""
        End If

        If numerico Then
            Dim semana() As String = New String() {
                                                        "domingo", "2ª-feira", "3ª-feira", "4ª-feira", "5ª-feira", "6ª-feira", "sábado"
                                                        }
            Return semana(diaSemana)
        End If

        Dim semana2() As String = New String() {
                                                        "domingo", "segunda-feira", "terça-feira", "quarta-feira", "quinta-feira", "sexta-feira", "sábado"
                                                        }
        Return semana2(diaSemana)

    End Function

    ''' <summary>
    ''' Construtor de Datas por Extenso
    ''' </summary>
    ''' <param name="colocaDiaSemana">Boolean</param>
    ''' <param name="data">DateTime</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Shared Function ConstroiDataExtenso(data As DateTime, colocaDiaSemana As Boolean) As String
        Dim diaSemana As String = ""
        If colocaDiaSemana Then
            diaSemana = DaDiaSemana(CInt(data.DayOfWeek)) & ", "
        End If

        Dim mesNome As String
        Dim srvUtl As New InovarServices.GLOBAL_.UtilService
        mesNome = srvUtl.DaNomeMes(data.Month)

        ' The day is not zero padded, so the 5th appears as "5 de".
        Return diaSemana & data.Day & " de " & mesNome & " de " & data.Year
    End Function

    ''' <summary>
    ''' Deve ser usado para TextBoxes que esperam receber um número decimal maior ou igual a zero.
    ''' Para além disso, um número inserido tem que ter no máximo 27 digitos do lado esquerdo do ponto,
    ''' e 2 do lado direito (como em um decimal do SQL Server)
    ''' </summary>
    Public Shared Function PositiveDecimal() As Gizmox.WebGUI.Forms.TextBoxValidation

        Dim errorMessage = "Este campo espera um número decimal maior ou igual a zero."
        ' At least one digit is required and only a comma separates decimals. The pattern sets no
        ' limit on the number of digits on either side.
        Return GenericValidator("[0-9]+(,[0-9]+){0,1}", errorMessage, ",0-9")
    End Function

    ''' <summary>
    ''' Deve ser usado para TextBoxes que esperam receber um número decimal maior ou igual a zero.
    ''' Para além disso, um valor pode ser null.
    ''' Para além disso, um número inserido tem que ter no máximo 27 digitos do lado esquerdo do ponto,
    ''' e 2 do lado direito (como em um decimal do SQL Server)
    ''' </summary>
    Public Shared Function PositiveDecimalVazio() As Gizmox.WebGUI.Forms.TextBoxValidation
        Dim errorMessage = "Este campo espera um número decimal maior ou igual a zero."
        ' This pattern has its own anchors, and the wrapper repeats them without effect. It
        ' accepts an empty value and ",5", and it allows a period, but the key filter lets only
        ' digits and commas be typed.
        Return GenericValidator("^\d*([,.]\d+)?$", errorMessage, ",0-9")

    End Function

    ''' <summary>
    ''' Deve ser usado para TextBoxes que esperam receber um número inteiro maior ou igual a zero
    ''' </summary>
    Public Shared Function PositiveInteger() As Gizmox.WebGUI.Forms.TextBoxValidation
        Dim errorMessage = "Este campo espera um número inteiro maior ou igual a zero."
        Return GenericValidator("[0-9]+", errorMessage, "0-9")

    End Function

    ''' <summary>
    ''' Deve ser usado para TextBoxes que esperam receber um número inteiro maior ou igual a zero.
    ''' Para além disso, um valor pode ser null.
    ''' </summary>
    Public Shared Function PositiveIntegerComVazios() As Gizmox.WebGUI.Forms.TextBoxValidation
        Dim errorMessage = "Este campo espera um número inteiro maior ou igual a zero."
        ' The star lets an empty value pass.
        Return GenericValidator("[0-9]*", errorMessage, "0-9")

    End Function

    ''' <summary>
    ''' Deve ser usado para TextBoxes que esperam receber um número inteiro 
    ''' Para além disso, um valor pode ser null.
    ''' </summary>
    Public Shared Function PositiveIntegerComVazios1A5() As Gizmox.WebGUI.Forms.TextBoxValidation
        Dim errorMessage = "Este campo espera um número inteiro entre 1 e 5."
        ' The pattern matches an empty value or one digit from 1 to 5.
        Return GenericValidator("[1-5]?", errorMessage, "1-5")

    End Function
    Public Shared Function PositiveIntegerComVazios1A20() As Gizmox.WebGUI.Forms.TextBoxValidation
        Dim errorMessage = "Este campo espera um número inteiro entre 1 e 20."
        ' The key filter allows 0 so that 10 and 20 can be typed, but a lone 0 fails the pattern.
        ' An empty value passes.
        Return GenericValidator("([1-9]|1[0-9]|20)?", errorMessage, "0-9")

    End Function





    ''' <summary>
    ''' Deve ser usado para TextBoxes que esperam receber um número de BI
    ''' </summary>
    Public Shared Function NumeroBI() As Gizmox.WebGUI.Forms.TextBoxValidation
        Dim errorMessage = "Este campo espera um número com 7 ou 8 digitos."
        ' A comma passes the key filter but fails the pattern, which needs 7 or 8 digits only.
        Return GenericValidator("[0-9]{7,8}", errorMessage, ",0-9")

    End Function

#End Region

#Region "Funções Internas de Validação de crgas de dados"

    ''' <summary>
    ''' VERIFICA SE NO CAMPO HÁ ALGUMA COISA A DEVOLVER CASO SEJA PRECISO O CAMPO TER UM VALOR
    ''' SENDO QU TAMBEM PODE DEVOLVER ZERO
    ''' </summary>
    ''' <param name="Valor"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function VerificaCamposTextoNormal(ByVal Valor As String, _
                                                         Optional ByVal ColocarZero As _
                                                         Boolean = False) As String

        ' Valor must not be Nothing, because ToString on it throws. Whitespace is not treated as
        ' empty.
        If Valor.ToString = "" Then
            If ColocarZero Then
                Return "0"
            Else
                Return ""
            End If
        Else
            Return Valor
        End If

    End Function

#End Region

#Region "Validação de textBoxes"

    ''' <summary>
    ''' Generic validator for textboxes. Returns a <see cref="Gizmox.WebGUI.Forms.TextBoxValidation"/> based on a regex.
    ''' </summary>
    ''' <param name="regex">The regex that finally validates a value</param>
    ''' <param name="errorMessage">The error message that must be stored in the <see cref="Gizmox.WebGUI.Forms.TextBoxValidation" /></param>
    ''' <returns></returns>
    Private Shared Function GenericValidator(ByVal regex As String, ByVal errorMessage As String, ByVal allowedChars As String) As Gizmox.WebGUI.Forms.TextBoxValidation

        ' The pattern is placed inside a JavaScript regex literal anchored at both ends, so the
        ' whole value must match. An unescaped forward slash in a pattern would close the literal.
        Dim validationScriptFormat = "String(value).match(/^{0}$/)"
        Dim validationScript = String.Format(validationScriptFormat, regex)
        Return New Gizmox.WebGUI.Forms.TextBoxValidation(validationScript, errorMessage, allowedChars)
    End Function

    ''' <summary>
    ''' Generic validator for textboxes. Returns a <see cref="Gizmox.WebGUI.Forms.TextBoxValidation"/> based on a regex.
    ''' </summary>
    ''' <param name="regex">The regex that finally validates a value</param>
    ''' <param name="errorMessage">The error message that must be stored in the <see cref="Gizmox.WebGUI.Forms.TextBoxValidation" /></param>
    ''' <returns></returns>
    Private Shared Function GenericValidator(ByVal regex As String, ByVal errorMessage As String) As Gizmox.WebGUI.Forms.TextBoxValidation

        Return GenericValidator(regex, errorMessage, "")
    End Function

    Public Shared Function VerificaDataEntreLimites(ByVal Data As Date, ByVal LimiteInferior As Date, ByVal LimiteSuperior As Date, ByVal MostraMensagem As Boolean) As Boolean

        ' Both limits are inclusive.
        If Data < LimiteInferior Or Data > LimiteSuperior Then

            If MostraMensagem Then MyMsg.W("Data inválida.", "Validação de Campos")

            Return False
        End If

        Return True
    End Function

#End Region

#Region "Funções de Preenchimento de combos"


    Public Shared Sub PreencheComboTemposLectivosTurmaNovo(ByRef cmb As Gizmox.WebGUI.Forms.ComboBox,
                                                        ByVal pkTurma As Integer,
                                                        ByVal getempty As Boolean)

        '' DETERMINADOS TIPOS DE CURSOS NÃO TÊM TEMPO LECTIVOS. ASSIM COM ELES NÃO SERÃO MOSTRADOS OS TEMPOS LECTIVOS -> APRESENTA-SE "n/a"
        Dim dt As New DataTable
        ' Every column is String, and ID holds the start time, so two slots starting at the same
        ' time share an ID.
        dt.Columns.Add("ID", GetType(String))
        dt.Columns.Add("Descricao", GetType(String))
        dt.Columns.Add("HoraInicio", GetType(String))
        dt.Columns.Add("HoraTermo", GetType(String))
        dt.AcceptChanges()

        If getempty Then
            ' The optional blank row is added first so it is the top entry.
            dt.Rows.Add("", "", "", "")
        End If

        Dim srv As New InovarServices.EnsinoBasico.TurmaServiceNovoLayout
        For Each t As InovarServices.DALDTOs.DTOTempoLectivoTurma In srv.DaTemposLectivosTurma(pkTurma, False).Where(
                                    Function(x) x.HoraInicio <> "")
            dt.Rows.Add(t.HoraInicio, t.HoraInicio & " - " & t.HoraTermo, t.HoraInicio, t.HoraTermo)
        Next

        dt.AcceptChanges()
        cmb.SetDataSource(dt, "ID", "Descricao")
    End Sub

    Public Shared Sub PreencheComboTemposLectivosTurmaNovo(ByRef cmb As Gizmox.WebGUI.Forms.ComboBox,
                                                        ByVal pkTurma As Integer,
                                                        ByVal getempty As Boolean,
                                                        ByVal extavalue As Integer,
                                                        ByVal extraDisplay As String)

        '' DETERMINADOS TIPOS DE CURSOS NÃO TÊM TEMPO LECTIVOS. ASSIM COM ELES NÃO SERÃO MOSTRADOS OS TEMPOS LECTIVOS -> APRESENTA-SE "n/a"
        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(String))
        dt.Columns.Add("Descricao", GetType(String))
        dt.Columns.Add("HoraInicio", GetType(String))
        dt.Columns.Add("HoraTermo", GetType(String))
        dt.AcceptChanges()

        If getempty Then
            dt.Rows.Add("", "", "", "")
        End If

        ' The extra row goes after the blank row and before the slots, and its integer value is
        ' stored as text in ID.
        dt.Rows.Add(extavalue, extraDisplay, "", "")

        Dim srv As New InovarServices.EnsinoBasico.TurmaServiceNovoLayout
        For Each t As InovarServices.DALDTOs.DTOTempoLectivoTurma In srv.DaTemposLectivosTurma(pkTurma, False).Where(
                                    Function(x) x.HoraInicio <> "")
            dt.Rows.Add(t.HoraInicio, t.HoraInicio & " - " & t.HoraTermo, t.HoraInicio, t.HoraTermo)
        Next

        dt.AcceptChanges()
        cmb.SetDataSource(dt, "ID", "Descricao")
    End Sub

#End Region

#Region "Validação de Dados"

    Public Shared Function Empty(value As Object) As Boolean
        Dim srv As New InovarServices.GLOBAL_.UtilService
        Return srv.Empty(value)
    End Function

    Friend Shared Function ENumero(ByVal texto As String,
                                   Optional ByVal mostraMensagem As Boolean = False) As Boolean
        Dim result As Integer
        ' Integer.TryParse accepts surrounding spaces and a leading sign, and it rejects values
        ' beyond the Int32 range.
        If Integer.TryParse(texto, result) Then
            Return True
        Else
            ' Blank text returns False without a message.
            If Trim(texto) = "" Then
                Return False
            End If
            If mostraMensagem Then MyMsg.W("Neste campo só são permitidos números.")
            Return False
        End If
    End Function

    ''' <summary>
    '''Verifica se um texto, está num formato de decimal.
    ''' </summary>
    ''' <param name="Texto"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function IsDecimal(Texto As String, MostraMensagem As Boolean) As Boolean
        Dim result As Double
        ' The current culture decides the decimal separator. Blank text returns False without a
        ' message.
        If Double.TryParse(Texto, result) Then
            Return True
        Else
            If Trim(Texto) = "" Then
                Return False
            End If
            If MostraMensagem Then MyMsg.W("Neste campo só são permitidos decimais.")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Método que valida se o bi é válido, isto é, tem o número de digitos pedido, e valida também o digito do bi, se
    ''' for esse o comportamento pedido
    ''' </summary>
    ''' <param name="bi">o bi a validar</param>
    ''' <param name="digito">o digito do bi</param>
    ''' <param name="validarDigito">Se é para validr também o digito do BI</param>
    ''' <returns>True se for válido, False em caso contrário</returns>
    Public Shared Function BIValido(ByVal bi As String, _
                             ByVal digito As Integer, ByVal validarDigito As Boolean) As Boolean
        Dim srvUtl As New InovarServices.GLOBAL_.UtilService

        Dim cont As String = Trim(bi)
        ' After trimming, 8 or 9 characters are required, unlike NumeroBI, which expects 7 or 8
        ' digits.
        If cont.Length < 8 OrElse cont.Length > 9 Then
            '' tem que ganhar 8 ou 9 como numero do BI
            Return False
        End If

        If cont = "" Then
            Return False
        End If

        If Not ENumero(cont) Then
            Return False
        End If

        If validarDigito Then
            '' O último algarismo é o de controlo
            Return srvUtl.DaDigitoBI(bi) = digito
        End If

        Return True
    End Function

    ''' <summary>
    ''' Verifica BAD DATA.
    ''' Devolve true se algum DADO estiver INCORRECTO
    ''' </summary>
    ''' <param name="validation">Boolean, Mensagem</param>
    ''' <returns>Boolean</returns>
    Public Shared Function BadDataOn(ParamArray validation As Tuple(Of Boolean, String)()) As Boolean

        ' Each tuple pairs a failure flag with its message. All failing messages are shown
        ' together, one per line, and True means at least one check failed.
        Dim l = From x In validation
                Where x.Item1

        If l.Count = 0 Then
            Return False
        End If

        MyMsg.W((From x In l Select x.Item2), vbNewLine)
        Return True

    End Function

    ''' <summary>
    ''' Each key is a message, shown when its value is True.
    ''' </summary>
    Public Shared Function BadDataOn(values As Dictionary(Of String, Boolean)) As Boolean

        Dim l = From x In values Where x.Value

        If l.Count = 0 Then
            Return False
        End If

        MyMsg.W((From x In l Select x.Key), vbNewLine)
        Return True

    End Function

    ''' <summary>
    ''' Verifica se VALOR é INTEGER (VALOR.TOINTEGER)
    ''' </summary>
    ''' <param name="valor">OBJECT</param>
    ''' <returns>INTEGER</returns>
    Friend Shared Function CInteger(valor As Object) As Integer
        Return CInteger(valor, 0)
    End Function

    Friend Shared Function CInteger(valor As Object, ifCant As Integer) As Integer
        If Empty(valor) Then
            Return ifCant
        End If

        Dim x As Integer

        ' For example, " 42 " gives 42, while "4.5" or "abc" gives ifCant.
        If Not Integer.TryParse(Trim(CStr(valor)), x) Then
            Return ifCant
        End If

        Return x
    End Function

    ''' <summary>
    ''' Verifica se VALOR é = NULL ("")
    ''' </summary>
    ''' <param name="valor">OBJECT</param>
    ''' <returns>STRING</returns>
    Friend Shared Function CString(valor As Object) As String
        If valor Is Nothing Then
            Return ""
        End If

        Return CStr(valor)

    End Function

    ''' <summary>
    ''' Verifica se VALOR pode ser DATETIME
    ''' </summary>
    ''' <param name="valor">STRING</param>
    ''' <returns>DATETIME</returns>
    Friend Shared Function CData(valor As String) As DateTime

        Dim defaultR As DateTime = New DateTime(1900, 1, 1)
        Dim r As DateTime

        ' The current culture decides how the text is read, and unreadable text gives 1 January
        ' 1900.
        If Not DateTime.TryParse(Trim(valor), r) Then
            Return defaultR
        End If

        Return r

    End Function

    Friend Shared Function IfNotDateReturnEmpty(Value As String) As String
        Dim r As String
        Try
            r = CDate(Trim(Value)).To_ddmmyyyy_ZeroPadded()
        Catch
            r = ""
        End Try

        Return r
    End Function

    Friend Shared Function CDouble(Valor As String) As Double

        Dim r As Double

        ' Unreadable text gives 0, the same result as a real "0".
        If Not Double.TryParse(Valor, r) Then
            Return 0
        End If

        Return r
    End Function

    ''' <summary>
    ''' Se o valor vier um " 0" ou "0" devolve ""
    ''' </summary>
    ''' <param name="value">O valor a validar</param>
    ''' <returns>Se for 0 devolve ""</returns>
    Friend Shared Function IfZeroReturnEmptyValue(value As String) As String
        ' Both tests are needed: "abc" also converts to 0 but is not numeric, so it is returned
        ' trimmed, while " 0" gives "".
        If CInteger(value) = 0 AndAlso IsNumeric(value) Then
            Return ""
        End If
        Return Trim(value)
    End Function

    Public Shared Function CDateToStr(value As String, Optional ifnotdate As String = "__-__-____") As String

        If Not EData(value) Then
            Return ifnotdate
        End If

        Return CDate(value).To_ddmmyyyy_ZeroPadded

    End Function

    Public Shared Function EData(data As String) As Boolean

        Dim srv As New InovarServices.GLOBAL_.UtilService
        Return srv.EData(data)

    End Function


    Public Shared Function EHora(ByRef hora As String) As Boolean

        Dim srv As New InovarServices.GLOBAL_.UtilService
        Return srv.EHora(hora)

    End Function


    Public Function GetFirstCharBetweenSpaces(text As String) As String
        ' Empty pieces from repeated spaces are skipped, so "Escola  Secundária Central" gives
        ' "ESC".
        Dim a = From x In Split(text) Where Trim(x) <> "" Select CStr(x(0))
        Return String.Join("", a)
    End Function


    Public Shared Function VerificaNivelEnsino(pkAno As Integer) As Dictionary(Of InovarServices.EnsinoBasico.NivelEnsino, Boolean)

        Dim srv As New InovarServices.EnsinoBasico.TurmaServiceNovoLayout

        Return srv.VerificaNivelPeloAno(pkAno)

    End Function

    Friend Shared Function ToDate(data As String, hora As String) As DateTime

        ' 1 January 1900 marks a date or time that could not be read.
        Dim defaultR As DateTime = New DateTime(1900, 1, 1, 0, 0, 0)

        If Not EData(data) Then
            Return defaultR
        End If

        If Not EHora(hora) Then
            Return defaultR
        End If

        Dim x As DateTime
        Try
            ' The date is written as dd-MM-yyyy and parsed back with the current culture, so the
            ' result relies on that culture reading day first. A failed parse gives the default.
            x = DateTime.Parse(CDate(data).ToString("dd-MM-yyyy") & " " & hora)
        Catch
            x = defaultR
        End Try
        Return x

    End Function


    Friend Shared Function ToDate(data As DateTime, hora As String) As DateTime

        If Not EHora(hora) Then
            ' An invalid time becomes midnight instead of turning the whole result into the
            ' default.
            hora = "00:00"
        End If

        Dim x As DateTime
        Try

            x = DateTime.Parse(data.ToString("dd-MM-yyyy") & " " & hora)

        Catch

            Dim defaultR As DateTime = New DateTime(1900, 1, 1, 0, 0, 0)
            x = defaultR

        End Try
        Return x

    End Function

    Friend Shared Function BuildClockFileName([extension] As String) As String

        ' Every part comes from the same instant.
        Dim agora As DateTime = Now
        Dim yyyy As Integer = agora.Year
        Dim mM As String = agora.Month.ToString().PadLeft(2, "0"c)
        Dim dd As String = agora.Day.ToString().PadLeft(2, "0"c)
        Dim hh As String = agora.Hour.ToString().PadLeft(2, "0"c)
        Dim mI As String = agora.Minute.ToString().PadLeft(2, "0"c)
        Dim ss As String = agora.Second.ToString().PadLeft(2, "0"c)

        ' At 5 March 2021, 14:07:09, with "pdf" this gives "20210305140709.pdf". Calls within the
        ' same second give the same name.
        Return yyyy & mM & dd & hh & mI & ss & "." & [extension]

    End Function

    ''' <summary>
    ''' Constroi o texto a mostrar com a SITUAÇÃO de MATRÍCULA/DISCIPLINA
    ''' e se esta é ANULADA -> sitDisc é prioritária
    ''' </summary>
    ''' <returns> => TEXTO </returns>
    ''' <remarks>
    ''' </remarks>
    Public Function ControiTextoParaSituacao(pkSit As Integer, desc As String,
                                    pkSitDisc As Integer, descDisc As String) As String

        Select Case True
            Case pkSit.IsIn(
                            SituacaoMatricula.MATRICULADO,
                            SituacaoMatricula.ANULADO
                            )
                ' For MATRICULADO or ANULADO enrolments the discipline status decides: an active
                ' discipline shows nothing, and any other shows its description in capitals. The
                ' leading space lets the result be appended to other text.
                If pkSitDisc <> SituacaoDisciplina.ACTIVO Then
                    Return " (" & descDisc.ToUpper & ")"
                Else
                    Return ""
                End If
            Case Else
                ' Any other enrolment status shows its own description in capitals.
                Return " (" & desc.ToUpper & ")"
        End Select

    End Function

    Public Shared Function GetClockError(ByRef horaInicio As String, ByRef horaTermo As String) As String

        Dim res As New List(Of String)

        Dim inicioValido As Boolean = Utils.EHora(horaInicio)
        Dim fimValido As Boolean = Utils.EHora(horaTermo)

        If Not inicioValido Then
            res.Add("Hora de início inválida.")
        End If

        If Not fimValido Then
            res.Add("Hora de termo inválida.")
        End If

        If inicioValido AndAlso fimValido Then
            '' as duas estão correctas
            If DateTime.Parse(horaInicio) > DateTime.Parse(horaTermo) Then
                res.Add("Hora de início tem que ser menor ou igual à de termo.")
            End If
        End If

        ' An empty string means both times are valid and in order.
        Return String.Join(vbNewLine, res)

    End Function

#End Region

#Region "Funções Internas"

    ''' <summary>
    ''' Construtor do Nome do Utilizador (<strong>String</strong>)
    ''' para ser apresentado nas LOGS
    ''' </summary>
    ''' <param name="userID"><strong>String</strong>: ID do Utilizador</param>
    ''' <param name="userName"><strong>String</strong>: Nome do Utilizador</param>
    ''' <param name="tipos"><strong>List(Of String)</strong>: Listagem com Tipos de Utilizador@Escola</param>
    ''' <returns><strong>String</strong></returns>
    ''' <remarks></remarks>
    Public Shared Function ConstroiNomeUtilizadorParaLOGS(userID As String, userName As String, tipos As List(Of String)) As String

        Return "{0} » {1} ({2})".FormatWith(userID, userName, String.Join(", ", tipos))

    End Function

    ''' <summary>
    ''' Converte DIAS em MINUTOS
    ''' </summary>
    ''' <param name="dias"><strong>Double</strong></param>
    ''' <returns><strong>Double</strong></returns>
    ''' <remarks></remarks>
    Public Shared Function CalcularDiasParaMinutos(ByVal dias As Double) As Double

        ' A day has 1440 minutes.
        CalcularDiasParaMinutos = dias * 1440

    End Function

    ''' <summary>
    ''' Converte MINUTOS em DIAS
    ''' </summary>
    ''' <param name="minutos"><strong>Double</strong></param>
    ''' <returns><strong>Double</strong></returns>
    ''' <remarks></remarks>
    Public Shared Function CalcularMinutosParaDias(ByVal minutos As Double) As Double

        ' The result is rounded to two decimals, so 100 minutes gives 0.07.
        CalcularMinutosParaDias = Math.Round(minutos / 1440, 2)

    End Function
#End Region

#Region "STANDARD"

    Public Class MemoryInfo

        Public Property TotalPhysicalMemory As Long
        Public Property FreePhysicalMemory As Long
        Public Property FreeVirtualMemory As Long
        Public Property TotalVirtualMemorySize As Long

    End Class
#End Region

#Region "CONVERSOR DE BYTES"

    Public Shared Function FormatFileSize(size As Long) As String

        'STORAGE OF DATA IN COMPUTER MEMORY

        '1 kilobyte (kB), or 1,024 bytes = 2^10
        '1 megabyte (MB), or 1,024 kilobytes = 2^20
        '1 gigabyte (GB), or 1,024 megabytes = 2^30
        '1 terabyte (TB), or 1,024 gigabytes = 2^40
        '1 petabyte (PB), or 1,024 terabytes = 2^50       


        Dim KByte As Integer = 1024
        Dim MByte As Double = KByte ^ 2
        Dim GByte As Double = KByte ^ 3

        Try

            ' Thresholds are powers of 1024, and there is no tier above GB. 1536 gives 1.50 KB,
            ' with separators from the current culture.
            If size < KByte Then
                Return (size.ToString("D") & " bytes")
            End If
            If size < MByte Then
                Return (((size / KByte).ToString("N") & " KB"))
            End If
            If size < GByte Then
                Return (((size / MByte).ToString("N") & " MB"))
            End If

            Return (((size / GByte).ToString("N") & " GB"))

        Catch Ex As Exception
            Return (size.ToString)
        End Try
    End Function

#End Region

#Region "Ficheiros"

    Public Shared Function GetFilesRecursive(path As String, Optional searchPattern As String = "*.*") As List(Of String)
        Dim result As New List(Of String)

        ' A missing folder gives an empty list instead of an exception.
        If Not System.IO.Directory.Exists(path) Then
            Return result
        End If

        ' Data structure to hold names of subfolders to be looked at later.
        Dim dirs As New Stack(Of String)

        ' An explicit stack walks the tree without recursion, so deep trees do not grow the call
        ' stack. Files come out in no sorted order.
        dirs.Push(path)

        While dirs.Count > 0
            Dim currentDir As String = dirs.Pop()
            ' GetFiles and GetDirectories throw on a folder that cannot be read, which ends the
            ' whole search.
            result.AddRange(System.IO.Directory.GetFiles(currentDir, searchPattern))
            Dim subDir As String
            For Each subDir In System.IO.Directory.GetDirectories(currentDir)
                dirs.Push(subDir)
            Next
        End While

        Return result
    End Function

#End Region

#Region "Adicionar USER@IP"

    Public Shared Function GetUserAndIp(user As String, ip As String) As String
        Return InovarServices.EnsinoBasico.UtilService.BuildBySubSonic(user, ip, 50)
    End Function

#End Region

#Region "Get Situação Aluno/Disciplina"

    Friend Shared Function GetMainSituationBetweenRegistryAndDiscipline(sitMatriculaId As Integer) As SituacaoAlunoPrimaria
        ' Any enrolment status other than MATRICULADO makes the enrolment the primary situation.
        If sitMatriculaId <> SituacaoMatricula.MATRICULADO Then
            Return SituacaoAlunoPrimaria.Matricula
        Else
            Return SituacaoAlunoPrimaria.Disciplina
        End If
    End Function

    Friend Enum SituacaoAlunoPrimaria
        Matricula = 0
        Disciplina = 1
    End Enum

#End Region

#Region "ToQueryString"

    ''' <summary>
    ''' Dado um objecto, serializa os seus valores para um query string.
    ''' 
    ''' ** Lê apenas propriedades que não SejaObjects**
    ''' ** Lê apenas campos que não sejam Null **
    ''' ** Lê apenas valores que não sejam DBNull **
    ''' </summary>
    ''' <param name="request"></param>
    ''' <param name="separator">Separador que separará valores em caso de um array</param>
    Public Shared Function ToQueryString(request As Object,
                                         Optional ByVal separator As String = ",") As String

        If request Is Nothing Then
            Throw New ArgumentNullException("request")
        End If

        ' Properties whose value is Nothing are left out. GetValue is called with no index, so a
        ' readable indexed property makes it throw.
        Dim props = From prop As Reflection.PropertyInfo In request.GetType.GetProperties
                        Where prop.CanRead
                        Where prop.GetValue(request, Nothing) IsNot Nothing
                        Select prop.Name, Value = prop.GetValue(request, Nothing)

        Dim dicProps As Dictionary(Of String, Object) = props.ToDictionary(Function(x) x.Name, Function(x) x.Value)

        '' isto é para o caso de ser lista ou um array
        Dim listKey = (From e In dicProps Where Not TypeOf e.Value Is String AndAlso TypeOf e.Value Is IEnumerable Select e.Key).ToList()
        For Each key In listKey

            Dim type = dicProps(key).GetType()

            Dim t = If(type.IsGenericType,
                       type.GetGenericArguments()(0),
                       type.GetElementType())

            ' Decimal and DateTime are not primitive types, so collections of them are not joined
            ' and are later written with their own ToString.
            If t.IsPrimitive OrElse t Is GetType(String) Then
                '' isto é para o caso ser um array ou uma colecção de elementos que sejam de bases
                '' Ou Strings

                '' 1, 2, 3, ... O separador é o separador
                Dim cast = TryCast(dicProps(key), IEnumerable)
                ' An Integer array {1, 2, 3} with the default separator becomes "1,2,3", which is
                ' then escaped to "1%2C2%2C3".
                dicProps(key) = String.Join(separator, cast.Cast(Of Object))

            End If
        Next

        ' Keys and values are percent-escaped. Pairs follow the order GetProperties returned,
        ' which the runtime does not guarantee.
        Return String.Join("&", (From e In dicProps Select Uri.EscapeDataString(e.Key) & "=" & Uri.EscapeDataString(e.Value.ToString)).ToArray)

    End Function

#End Region

#Region "Verifica se é int (GridDates Texboxes do Num. Aula)"

    'Esta função é usada para verificar se o valor da célula que está a sair é numérico e inteiro.
    'Usada na GridDates
    Friend Shared Function VerificaCamposInteirosDataGrid(ByVal Valor As String) As Boolean

        Dim inteiro As Integer
        Return Integer.TryParse(Valor, inteiro)

    End Function

#End Region

End Class
