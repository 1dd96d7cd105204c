' Stand-in for CrystalDecisions.CrystalReports.Engine (ReportDocument and its subreports). A report
' definition here is a plain XML file (shipped by the program beside its executable, rel/*.rpt):
'   <relatorio titulo="..." orientacao="retrato|paisagem">
'     <subrelatorio nome="cab_retrato.rpt" tipo="cabecalho" />
'     <subrelatorio nome="itens" tipo="detalhe" ligacao="id" ligacaoSub="id" condicao="pSub">
'       <coluna campo="historico" titulo="Histórico" largura="400" />
'     </subrelatorio>
'     <coluna campo="id" titulo="Protocolo" largura="60" formato="00000" />
'   </relatorio>
' Widths are in hundredths of an inch. Rows come from SetDataSource (a Recordset, DataTable or DataSet).
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class LoadSaveReportException
        Inherits Exception
        Public Sub New(ByVal mensagem As String, Optional ByVal interna As Exception = Nothing)
            MyBase.New(mensagem, interna)
        End Sub
    End Class

    Friend Class Coluna
        Public Campo As String
        Public Titulo As String
        Public Largura As Single
        Public Formato As String
    End Class

    Friend Class Celula
        Public Texto As String
        Public X As Single
        Public Largura As Single
    End Class

    Friend Class Linha
        Public ReadOnly Celulas As New List(Of Celula)
        Public Negrito As Boolean
    End Class

    Public Class Subreports
        Friend ReadOnly Lista As New List(Of ReportDocument)

        Public ReadOnly Property Count As Integer
            Get
                Return Lista.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Object) As ReportDocument
            Get
                If TypeOf index Is String Then
                    For Each r As ReportDocument In Lista
                        If String.Equals(r.Name, CStr(index), StringComparison.OrdinalIgnoreCase) Then Return r
                    Next
                    Throw New ArgumentException("Invalid subreport name: " & CStr(index))
                End If
                Return Lista(CInt(index))
            End Get
        End Property
    End Class

    Public Class FormatEngine
        Private ReadOnly rpt As ReportDocument
        Friend Sub New(ByVal dono As ReportDocument)
            rpt = dono
        End Sub
        Public Function GetLastPageNumber(ByVal contexto As ReportPageRequestContext) As Integer
            ' The request context is ignored, and the result is the page count of the stub's own
            ' layout from Paginas.
            Return rpt.Paginas().Count
        End Function
    End Class

    Public Class ReportDocument
        Implements IDisposable

        Public Property Name As String = ""
        Friend Titulo As String = ""
        Friend Retrato As Boolean = True
        Friend Tipo As String = ""
        Friend Ligacao As String = ""
        Friend LigacaoSub As String = ""
        Friend Condicao As String = ""
        Friend ReadOnly Colunas As New List(Of Coluna)
        Friend Dados As DataTable
        Private carregado As Boolean
        Private ReadOnly subs As New Subreports
        Private ReadOnly parametros As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private cache As List(Of List(Of Linha))

        Public ReadOnly Property ExportOptions As New ExportOptions
        Public ReadOnly Property FormatEngine As FormatEngine

        Public Sub New()
            FormatEngine = New FormatEngine(Me)
        End Sub

        Public ReadOnly Property Subreports As Subreports
            Get
                Return subs
            End Get
        End Property

        Public Sub Load(ByVal arquivo As String)
            Dim caminho As String = arquivo.Replace("\"c, IO.Path.DirectorySeparatorChar)
            If Not IO.File.Exists(caminho) Then Throw New LoadSaveReportException("Load report failed: " & arquivo)
            Dim doc As New Xml.XmlDocument()
            Try
                doc.Load(caminho)
            Catch ex As Exception
                Throw New LoadSaveReportException("Load report failed: " & arquivo, ex)
            End Try
            Name = IO.Path.GetFileName(caminho)
            LerDefinicao(doc.DocumentElement)
            subs.Lista.Clear()
            For Each no As Xml.XmlElement In doc.DocumentElement.SelectNodes("subrelatorio")
                Dim s As New ReportDocument()
                s.Name = no.GetAttribute("nome")
                s.LerDefinicao(no)
                s.carregado = True
                subs.Lista.Add(s)
            Next
            carregado = True
            cache = Nothing
        End Sub

        Private Sub LerDefinicao(ByVal no As Xml.XmlElement)
            Titulo = no.GetAttribute("titulo")
            Retrato = no.GetAttribute("orientacao") <> "paisagem"
            Tipo = no.GetAttribute("tipo")
            Ligacao = no.GetAttribute("ligacao")
            LigacaoSub = If(no.GetAttribute("ligacaoSub") <> "", no.GetAttribute("ligacaoSub"), Ligacao)
            Condicao = no.GetAttribute("condicao")
            Colunas.Clear()
            For Each c As Xml.XmlElement In no.SelectNodes("coluna")
                Dim largura As Single = 100
                If c.GetAttribute("largura") <> "" Then largura = Single.Parse(c.GetAttribute("largura"), Globalization.CultureInfo.InvariantCulture)
                Colunas.Add(New Coluna With {.Campo = c.GetAttribute("campo"), .Titulo = c.GetAttribute("titulo"), .Largura = largura, .Formato = c.GetAttribute("formato")})
            Next
        End Sub

        Private Sub ExigirCarregado()
            If Not carregado Then Throw New LoadSaveReportException("Load report failed: no report has been loaded.")
        End Sub

        ''' <summary>Takes a copy of the rows: a Recordset (read through its Fields), a DataTable or a DataSet.</summary>
        Public Sub SetDataSource(ByVal fonte As Object)
            ExigirCarregado()
            Dados = ParaTabela(fonte)
            cache = Nothing
        End Sub

        Public Sub SetParameterValue(ByVal nome As String, ByVal valor As Object)
            ExigirCarregado()
            parametros(nome) = valor
            cache = Nothing
        End Sub

        Private Shared Function ParaTabela(ByVal fonte As Object) As DataTable
            Dim t As New DataTable()
            If fonte Is Nothing Then Return t
            If TypeOf fonte Is DataTable Then Return DirectCast(fonte, DataTable).Copy()
            If TypeOf fonte Is DataSet Then Return DirectCast(fonte, DataSet).Tables(0).Copy()
            Dim rs As Object = fonte
            Dim n As Integer = rs.Fields.Count
            Dim nomes As New List(Of String)
            For i As Integer = 0 To n - 1
                Dim nome As String = CStr(rs.Fields(i).Name)
                While t.Columns.Contains(nome)
                    nome &= "_"
                End While
                t.Columns.Add(nome, GetType(Object))
            Next
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
                Do Until rs.EOF
                    Dim valores(n - 1) As Object
                    For i As Integer = 0 To n - 1
                        valores(i) = rs.Fields(i).Value
                    Next
                    t.Rows.Add(valores)
                    rs.MoveNext()
                Loop
                rs.MoveFirst()
            End If
            Return t
        End Function

        Friend Shared Function Valor(ByVal linha As DataRow, ByVal campo As String) As Object
            If linha Is Nothing OrElse Not linha.Table.Columns.Contains(campo) Then Return DBNull.Value
            Return linha(campo)
        End Function

        Friend Shared Function Formatar(ByVal v As Object, ByVal formato As String) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If TypeOf v Is Byte() Then Return "[imagem]"
            If TypeOf v Is DateTime Then Return Format(v, If(formato <> "", formato, "dd/MM/yyyy HH:mm"))
            If formato <> "" AndAlso IsNumeric(v) Then Return Format(v, formato)
            Return CStr(v).Replace(vbCr, " ").Replace(vbLf, " ").Trim()
        End Function

        ' Page metrics in hundredths of an inch (A4).
        Friend ReadOnly Property LarguraPagina As Single
            Get
                Return If(Retrato, 827, 1169)
            End Get
        End Property
        Friend ReadOnly Property AlturaPagina As Single
            Get
                Return If(Retrato, 1169, 827)
            End Get
        End Property
        Friend Const Margem As Single = 40
        Friend Const AlturaCabecalho As Single = 90
        Friend Const AlturaLinha As Single = 16

        Private Function LinhaDeTitulos(ByVal cols As List(Of Coluna), ByVal recuo As Single) As Linha
            Dim l As New Linha With {.Negrito = True}
            Dim x As Single = Margem + recuo
            For Each c As Coluna In cols
                l.Celulas.Add(New Celula With {.Texto = c.Titulo, .X = x, .Largura = c.Largura})
                x += c.Largura
            Next
            Return l
        End Function

        Private Function LinhaDeDados(ByVal cols As List(Of Coluna), ByVal r As DataRow, ByVal recuo As Single) As Linha
            Dim l As New Linha
            Dim x As Single = Margem + recuo
            For Each c As Coluna In cols
                l.Celulas.Add(New Celula With {.Texto = Formatar(Valor(r, c.Campo), c.Formato), .X = x, .Largura = c.Largura})
                x += c.Largura
            Next
            Return l
        End Function

        ''' <summary>Lays the rows out in pages: each main row, then the rows of a linked detail subreport.</summary>
        Friend Function Paginas() As List(Of List(Of Linha))
            ExigirCarregado()
            If cache IsNot Nothing Then Return cache
            Dim linhas As New List(Of Linha)
            Dim detalhe As ReportDocument = Nothing
            For Each s As ReportDocument In subs.Lista
                If s.Tipo = "detalhe" Then detalhe = s
            Next
            If detalhe IsNot Nothing AndAlso detalhe.Condicao <> "" AndAlso parametros.ContainsKey(detalhe.Condicao) Then
                If Not CBool(parametros(detalhe.Condicao)) Then detalhe = Nothing
            End If
            Dim tabela As DataTable = If(Dados, New DataTable())
            For Each r As DataRow In tabela.Rows
                linhas.Add(LinhaDeDados(Colunas, r, 0))
                If detalhe IsNot Nothing AndAlso detalhe.Dados IsNot Nothing Then
                    Dim chave As String = Formatar(Valor(r, detalhe.Ligacao), "")
                    Dim primeira As Boolean = True
                    For Each d As DataRow In detalhe.Dados.Rows
                        If Formatar(Valor(d, detalhe.LigacaoSub), "") <> chave Then Continue For
                        If primeira Then linhas.Add(LinhaDeTitulos(detalhe.Colunas, 30)) : primeira = False
                        linhas.Add(LinhaDeDados(detalhe.Colunas, d, 30))
                    Next
                End If
            Next
            Dim total As New Linha With {.Negrito = True}
            total.Celulas.Add(New Celula With {.Texto = "Total de registros: " & tabela.Rows.Count, .X = Margem, .Largura = LarguraPagina - 2 * Margem})
            linhas.Add(total)

            Dim porPagina As Integer = CInt(Math.Floor((AlturaPagina - 2 * Margem - AlturaCabecalho) / AlturaLinha))
            Dim resultado As New List(Of List(Of Linha))
            For i As Integer = 0 To linhas.Count - 1 Step porPagina
                resultado.Add(linhas.GetRange(i, Math.Min(porPagina, linhas.Count - i)))
            Next
            cache = resultado
            Return resultado
        End Function

        ''' <summary>Header texts: company and report name from the header subreport's first row.</summary>
        Friend Sub TextosCabecalho(ByRef empresa As String, ByRef nomeRelatorio As String)
            empresa = ""
            nomeRelatorio = Titulo
            For Each s As ReportDocument In subs.Lista
                If s.Tipo = "cabecalho" AndAlso s.Dados IsNot Nothing AndAlso s.Dados.Rows.Count > 0 Then
                    Dim r As DataRow = s.Dados.Rows(0)
                    empresa = Formatar(Valor(r, "razao_social"), "")
                    If empresa = "" Then empresa = Formatar(Valor(r, "nome"), "")
                    Dim t As String = Formatar(Valor(r, "nome_relatorio"), "")
                    If t <> "" Then nomeRelatorio = t
                End If
            Next
        End Sub

        ''' <summary>Draws one page through the given text and line painters (coordinates in hundredths of an inch).</summary>
        Friend Sub DesenharPagina(ByVal indice As Integer, ByVal texto As Action(Of String, Single, Single, Single, Boolean, Single), ByVal linha As Action(Of Single, Single, Single, Single))
            Dim paginas As List(Of List(Of Linha)) = Me.Paginas()
            Dim empresa As String = "", nomeRelatorio As String = ""
            TextosCabecalho(empresa, nomeRelatorio)
            Dim direita As Single = LarguraPagina - Margem
            texto(empresa, Margem, Margem, direita - Margem, True, 12)
            texto(nomeRelatorio, Margem, Margem + 22, direita - Margem, True, 11)
            texto("Emitido em " & Format(Now, "dd/MM/yyyy HH:mm") & "   Página " & (indice + 1) & " de " & paginas.Count, Margem, Margem + 44, direita - Margem, False, 8)
            Dim y As Single = Margem + 60
            Dim titulos As Linha = LinhaDeTitulos(Colunas, 0)
            For Each c As Celula In titulos.Celulas
                texto(c.Texto, c.X, y, c.Largura, True, 8)
            Next
            linha(Margem, y + AlturaLinha, direita, y + AlturaLinha)
            y = Margem + AlturaCabecalho
            For Each l As Linha In paginas(indice)
                For Each c As Celula In l.Celulas
                    texto(c.Texto, c.X, y, c.Largura, l.Negrito, 8)
                Next
                y += AlturaLinha
            Next
        End Sub

        Friend Sub DesenharPagina(ByVal g As Graphics, ByVal indice As Integer)
            Dim fontes As New Dictionary(Of String, Font)
            DesenharPagina(indice,
                Sub(t, x, y, w, negrito, tamanho)
                    Dim chave As String = negrito & "|" & tamanho
                    If Not fontes.ContainsKey(chave) Then fontes(chave) = New Font(FontFamily.GenericSansSerif, tamanho, If(negrito, FontStyle.Bold, FontStyle.Regular))
                    ' Text is cut to its column and drawn at a point: printers' surfaces drop text
                    ' drawn into a layout rectangle.
                    Dim texto As String = t
                    While texto.Length > 1 AndAlso g.MeasureString(texto, fontes(chave)).Width > w - 4
                        texto = texto.Substring(0, texto.Length - 1)
                    End While
                    g.DrawString(texto, fontes(chave), Brushes.Black, x, y)
                End Sub,
                Sub(x1, y1, x2, y2) g.DrawLine(Pens.Black, x1, y1, x2, y2))
            For Each f As Font In fontes.Values
                f.Dispose()
            Next
        End Sub

        ''' <summary>Writes the report to ExportOptions' disk file as PDF (all pages) or XLS (the main rows).</summary>
        Public Sub Export()
            ExigirCarregado()
            Dim destino As DiskFileDestinationOptions = TryCast(ExportOptions.DestinationOptions, DiskFileDestinationOptions)
            If ExportOptions.ExportDestinationType <> ExportDestinationType.DiskFile OrElse destino Is Nothing OrElse destino.DiskFileName = "" Then
                Throw New InvalidOperationException("Missing export destination.")
            End If
            Select Case ExportOptions.ExportFormatType
                Case ExportFormatType.PortableDocFormat
                    Exportacao.Pdf(Me, destino.DiskFileName)
                Case ExportFormatType.Excel
                    Exportacao.Xls(Me, destino.DiskFileName)
                ' Only PDF and Excel are produced in this stub. Other formats that Crystal
                ' exports, such as Word, RTF or CSV, raise an error here.
                Case Else
                    Throw New InvalidOperationException("Missing export format.")
            End Select
        End Sub

        Public Sub Close()
            Dados = Nothing
            cache = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

    End Class

End Namespace
