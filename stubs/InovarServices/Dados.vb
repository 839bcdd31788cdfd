' Stand-in for the host's service layer (InovarServices/InovarDal): the data store, one XML file.
Imports System.Configuration
Imports System.IO
Imports System.Net.Mail

Namespace InovarServices

    ''' <summary>
    ''' The XML data file behind every service. Path: appSettings "DadosXml" (relative to the program
    ''' folder), default "dados.xml"; when missing it is created from dados-seed.xml beside the program.
    ''' </summary>
    Public NotInheritable Class Dados
        Private Shared _caminho As String

        Public Shared Property Caminho As String
            Get
                Dim c = If(_caminho, ConfigurationManager.AppSettings("DadosXml"))
                If String.IsNullOrEmpty(c) Then c = "dados.xml"
                Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, c)
            End Get
            Set(value As String)
                _caminho = value
            End Set
        End Property

        Friend Shared Function Raiz() As XElement
            Dim c = Caminho
            If Not File.Exists(c) Then
                Dim seed = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dados-seed.xml")
                If File.Exists(seed) Then
                    File.Copy(seed, c)
                Else
                    Call New XDocument(New XElement("dados")).Save(c)
                End If
            End If
            Return XDocument.Load(c).Root
        End Function

        Friend Shared Sub Grava(raiz As XElement)
            raiz.Document.Save(Caminho)
        End Sub

        ''' <summary>The section element (e.g. "acoes"), created when missing.</summary>
        Friend Shared Function Sec(raiz As XElement, nome As String) As XElement
            Dim s = raiz.Element(nome)
            If s Is Nothing Then s = New XElement(nome) : raiz.Add(s)
            Return s
        End Function

        Friend Shared Function Todos(raiz As XElement, nome As String) As IEnumerable(Of XElement)
            Return raiz.Descendants(nome)
        End Function

        Friend Shared Function Acha(raiz As XElement, nome As String, id As Integer) As XElement
            If id <= 0 Then Return Nothing
            Return raiz.Descendants(nome).FirstOrDefault(Function(x) I(x, "id") = id)
        End Function

        ''' <summary>Next key for the element kind; keys are never reused (the last one given is kept on the root).</summary>
        Friend Shared Function NovoId(raiz As XElement, nome As String) As Integer
            Dim n = Math.Max(raiz.Descendants(nome).Select(Function(x) I(x, "id")).DefaultIfEmpty(0).Max(), I(raiz, "ult_" & nome)) + 1
            raiz.SetAttributeValue("ult_" & nome, n)
            Return n
        End Function

        ''' <summary>Removes an element (and its children), remembering their keys so they are not given again.</summary>
        Friend Shared Sub Tira(raiz As XElement, e As XElement)
            For Each x In e.DescendantsAndSelf().Where(Function(y) y.Attribute("id") IsNot Nothing)
                Dim a = "ult_" & x.Name.LocalName
                raiz.SetAttributeValue(a, Math.Max(I(raiz, a), I(x, "id")))
            Next
            e.Remove()
        End Sub

        ''' <summary>Operations log: who (user and address), what, when.</summary>
        Friend Shared Sub Regista(raiz As XElement, user As String, ip As String, oque As String)
            Sec(raiz, "log").Add(New XElement("op", New XAttribute("utilizador", If(user, "")), New XAttribute("ip", If(ip, "")),
                                              New XAttribute("acao", oque), New XAttribute("data", Now.ToString("s"))))
        End Sub

        Friend Shared Function S(e As XElement, a As String) As String
            If e Is Nothing Then Return ""
            Dim x = e.Attribute(a)
            Return If(x Is Nothing, "", x.Value)
        End Function

        Friend Shared Function I(e As XElement, a As String) As Integer
            Dim v As Integer
            Integer.TryParse(S(e, a), v)
            Return v
        End Function

        Friend Shared Function B(e As XElement, a As String) As Boolean
            Dim v = S(e, a)
            Return v = "1" OrElse v.ToLower = "true"
        End Function

        ''' <summary>Dates are stored yyyy-MM-dd; empty or unreadable gives Date.MinValue.</summary>
        Friend Shared Function D(e As XElement, a As String) As Date
            Dim v As Date
            Date.TryParseExact(S(e, a), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, v)
            Return v
        End Function

        ''' <summary>Reads a day-first date (dd-mm-yyyy or d/m/yyyy); Nothing when it is not one.</summary>
        Friend Shared Function LeData(v As String) As Date?
            Dim r As Date
            If Date.TryParseExact(Trim(If(v, "")), {"d-M-yyyy", "d/M/yyyy"}, Globalization.CultureInfo.InvariantCulture,
                                  Globalization.DateTimeStyles.None, r) Then Return r
            Return Nothing
        End Function

        Friend Shared Function Dt(v As Date) As String
            Return If(v.Year <= 1900, "", v.ToString("yyyy-MM-dd"))
        End Function

        Friend Shared Sub Poe(e As XElement, ParamArray pares() As Object)
            For k = 0 To pares.Length - 1 Step 2
                Dim v = pares(k + 1)
                If TypeOf v Is Boolean Then v = If(CBool(v), "1", "0")
                e.SetAttributeValue(CStr(pares(k)), If(v Is Nothing, "", v.ToString))
            Next
        End Sub

        ''' <summary>Sends one message; returns "" when sent, otherwise the reason.</summary>
        Friend Shared Function Envia(de As String, para As IEnumerable(Of String), assunto As String, corpo As String,
                                     smtp As String, porta As Integer, ssl As Boolean, login As String, passw As String) As String
            Try
                If String.IsNullOrEmpty(smtp) Then Return "Servidor de email (SMTP) não configurado."
                If String.IsNullOrEmpty(de) Then Return "Email de envio da escola não configurado."
                If Not para.Any Then Return "Não há destinatários com email."
                Using m As New MailMessage()
                    m.From = New MailAddress(de)
                    For Each p In para : m.To.Add(p) : Next
                    m.Subject = assunto
                    m.Body = corpo
                    m.BodyEncoding = Text.Encoding.UTF8
                    m.SubjectEncoding = Text.Encoding.UTF8
                    Using c As New SmtpClient(smtp, If(porta > 0, porta, 25))
                        c.EnableSsl = ssl
                        If Not String.IsNullOrEmpty(login) Then c.Credentials = New Net.NetworkCredential(login, passw)
                        c.Send(m)
                    End Using
                End Using
                Return ""
            Catch ex As Exception
                Return ex.Message & If(ex.InnerException IsNot Nothing, " (" & ex.InnerException.Message & ")", "")
            End Try
        End Function
    End Class

End Namespace
