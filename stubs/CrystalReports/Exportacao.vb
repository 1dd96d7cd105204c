' Part of the report engine stand-in (CrystalDecisions): PDF export through PDFsharp and XLS export through NPOI.
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Module Exportacao

        ''' <summary>Finds the system's sans-serif faces through fontconfig (fc-match).</summary>
        Private Class FontesDoSistema
            Implements IFontResolver

            Private Shared Function Arquivo(ByVal padrao As String) As String
                Dim p As New Diagnostics.ProcessStartInfo("fc-match", "-f %{file} """ & padrao & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
                Using proc As Diagnostics.Process = Diagnostics.Process.Start(p)
                    Dim saida As String = proc.StandardOutput.ReadToEnd()
                    proc.WaitForExit()
                    Return saida.Trim()
                End Using
            End Function

            ''' <summary>
            ''' Every family name resolves to the system's sans-serif face and italic is ignored, so
            ''' exported text never uses the report's own fonts as Crystal's export does.
            ''' </summary>
            Public Function ResolveTypeface(ByVal familyName As String, ByVal bold As Boolean, ByVal italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
                Return New FontResolverInfo(If(bold, "sans:bold", "sans"))
            End Function

            Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
                Return System.IO.File.ReadAllBytes(Arquivo(faceName))
            End Function
        End Class

        Private resolvedor As Boolean

        Public Sub Pdf(ByVal rpt As ReportDocument, ByVal arquivo As String)
            If Not resolvedor AndAlso GlobalFontSettings.FontResolver Is Nothing Then
                GlobalFontSettings.FontResolver = New FontesDoSistema()
                resolvedor = True
            End If
            Dim doc As New PdfDocument()
            doc.Info.Title = rpt.Name
            ' Streams stay uncompressed: under Mono the compressed ones carry a wrong zlib checksum.
            doc.Options.NoCompression = True
            doc.Options.CompressContentStreams = False
            Dim fontes As New Dictionary(Of String, XFont)
            For i As Integer = 0 To rpt.Paginas().Count - 1
                Dim pagina As PdfPage = doc.AddPage()
                pagina.Width = XUnit.FromInch(rpt.LarguraPagina / 100)
                pagina.Height = XUnit.FromInch(rpt.AlturaPagina / 100)
                Using g As XGraphics = XGraphics.FromPdfPage(pagina)
                    g.ScaleTransform(0.72)
                    rpt.DesenharPagina(i,
                        Sub(t, x, y, w, negrito, tamanho)
                            Dim chave As String = negrito & "|" & tamanho
                            If Not fontes.ContainsKey(chave) Then fontes(chave) = New XFont("sans", tamanho / 0.72, If(negrito, XFontStyleEx.Bold, XFontStyleEx.Regular))
                            Dim f As XFont = fontes(chave)
                            Dim texto As String = t
                            While texto.Length > 1 AndAlso g.MeasureString(texto, f).Width > w - 4
                                texto = texto.Substring(0, texto.Length - 1)
                            End While
                            g.DrawString(texto, f, XBrushes.Black, New XRect(x, y, w, ReportDocument.AlturaLinha), XStringFormats.TopLeft)
                        End Sub,
                        Sub(x1, y1, x2, y2) g.DrawLine(XPens.Black, x1, y1, x2, y2))
                End Using
            Next
            doc.Save(arquivo)
        End Sub

        Public Sub Xls(ByVal rpt As ReportDocument, ByVal arquivo As String)
            Dim livro As New NPOI.HSSF.UserModel.HSSFWorkbook()
            Dim folha = livro.CreateSheet(If(rpt.Name <> "", System.IO.Path.GetFileNameWithoutExtension(rpt.Name), "Relatorio"))
            Dim titulos = folha.CreateRow(0)
            For c As Integer = 0 To rpt.Colunas.Count - 1
                titulos.CreateCell(c).SetCellValue(rpt.Colunas(c).Titulo)
            Next
            If rpt.Dados IsNot Nothing Then
                For r As Integer = 0 To rpt.Dados.Rows.Count - 1
                    Dim linha = folha.CreateRow(r + 1)
                    For c As Integer = 0 To rpt.Colunas.Count - 1
                        Dim v As Object = ReportDocument.Valor(rpt.Dados.Rows(r), rpt.Colunas(c).Campo)
                        Dim celula = linha.CreateCell(c)
                        If v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso Not TypeOf v Is Byte() AndAlso Not TypeOf v Is String AndAlso Not TypeOf v Is DateTime AndAlso IsNumeric(v) Then
                            celula.SetCellValue(CDbl(v))
                        Else
                            celula.SetCellValue(ReportDocument.Formatar(v, rpt.Colunas(c).Formato))
                        End If
                    Next
                Next
            End If
            Using f As System.IO.FileStream = System.IO.File.Create(arquivo)
                livro.Write(f)
            End Using
        End Sub

    End Module

End Namespace
