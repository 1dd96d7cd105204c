' Stand-in for CrystalDecisions.Windows.Forms.CrystalReportViewer: shows the pages of a ReportDocument
' (panel > tab control > page), pages through them, zooms and prints.
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly painel As New Panel With {.Dock = DockStyle.Fill}
        Private ReadOnly abas As New TabControl With {.Dock = DockStyle.Fill}
        Private ReadOnly aba As New TabPage("Relatório")
        Private ReadOnly rolagem As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.DimGray}
        Private ReadOnly imagem As New PictureBox With {.SizeMode = PictureBoxSizeMode.AutoSize, .BackColor = Color.White, .Location = New Point(8, 8)}
        Private rpt As ReportDocument
        Private paginaAtual As Integer
        Private modoZoom As Integer = 1

        ''' <summary>
        ''' These display and button settings are only stored here and nothing in the stub reads
        ''' them, whereas the library viewer shows or hides its group tree, toolbar and buttons by
        ''' them.
        ''' </summary>
        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property DisplayToolbar As Boolean
        Public Property EnableDrillDown As Boolean
        ''' <summary>
        ''' Never applied in the stub, while the library viewer filters the report's records by
        ''' these formulas.
        ''' </summary>
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""
        Public Property ShowCloseButton As Boolean
        Public Property ShowExportButton As Boolean
        Public Property ShowGotoPageButton As Boolean
        Public Property ShowGroupTreeButton As Boolean
        Public Property ShowPageNavigateButtons As Boolean
        Public Property ShowPrintButton As Boolean
        Public Property ShowRefreshButton As Boolean
        Public Property ShowTextSearchButton As Boolean
        Public Property ShowZoomButton As Boolean

        Public Sub New()
            rolagem.Controls.Add(imagem)
            aba.Controls.Add(rolagem)
            abas.TabPages.Add(aba)
            painel.Controls.Add(abas)
            Controls.Add(painel)
        End Sub

        Public Property ReportSource As Object
            Get
                Return rpt
            End Get
            Set(ByVal value As Object)
                ' Any value that is not a ReportDocument, such as a report file path, which the
                ' library viewer accepts, leaves the stub with no report to show.
                rpt = TryCast(value, ReportDocument)
                paginaAtual = 0
                Mostrar()
            End Set
        End Property

        Private ReadOnly Property TotalPaginas As Integer
            Get
                If rpt Is Nothing Then Return 0
                Return rpt.Paginas().Count
            End Get
        End Property

        Public Function GetCurrentPageNumber() As Integer
            Return paginaAtual + 1
        End Function

        Public Sub ShowFirstPage()
            paginaAtual = 0
            Mostrar()
        End Sub

        Public Sub ShowPreviousPage()
            If paginaAtual > 0 Then paginaAtual -= 1
            Mostrar()
        End Sub

        Public Sub ShowNextPage()
            If paginaAtual < TotalPaginas - 1 Then paginaAtual += 1
            Mostrar()
        End Sub

        Public Sub ShowLastPage()
            paginaAtual = Math.Max(TotalPaginas - 1, 0)
            Mostrar()
        End Sub

        ''' <summary>1 = page width, 2 = whole page, any other value = percent.</summary>
        Public Sub Zoom(ByVal fator As Integer)
            modoZoom = fator
            Mostrar()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If modoZoom = 1 OrElse modoZoom = 2 Then Mostrar()
        End Sub

        Private Sub Mostrar()
            If rpt Is Nothing OrElse TotalPaginas = 0 Then
                imagem.Image = Nothing
                Exit Sub
            End If
            Dim dpi As Single = 96
            Dim largura As Single = rpt.LarguraPagina * dpi / 100
            Dim altura As Single = rpt.AlturaPagina * dpi / 100
            Dim escala As Single
            Select Case modoZoom
                Case 1
                    escala = Math.Max(rolagem.ClientSize.Width - 40, 100) / largura
                Case 2
                    escala = Math.Min(Math.Max(rolagem.ClientSize.Width - 40, 100) / largura, Math.Max(rolagem.ClientSize.Height - 20, 100) / altura)
                Case Else
                    escala = modoZoom / 100.0F
            End Select
            Dim bmp As New Bitmap(CInt(largura * escala), CInt(altura * escala))
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.ScaleTransform(escala * dpi / 100, escala * dpi / 100)
                rpt.DesenharPagina(g, paginaAtual)
            End Using
            Dim anterior As Image = imagem.Image
            imagem.Image = bmp
            If anterior IsNot Nothing Then anterior.Dispose()
        End Sub

        Public Sub PrintReport()
            If rpt Is Nothing Then Exit Sub
            If PrinterSettings.InstalledPrinters.Count = 0 Then
                MessageBox.Show(Me, "No printers are installed.", "Print", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim doc As New PrintDocument()
            doc.DocumentName = rpt.Name
            doc.DefaultPageSettings.Landscape = Not rpt.Retrato
            Dim proxima As Integer = 0
            AddHandler doc.BeginPrint, Sub(s, e) proxima = 0
            AddHandler doc.PrintPage,
                Sub(s, e)
                    ' The page goes to the printer as the image the viewer shows (at 200 dpi):
                    ' printer surfaces place and size text apart from the screen.
                    Using bmp As New Bitmap(CInt(rpt.LarguraPagina * 2), CInt(rpt.AlturaPagina * 2))
                        bmp.SetResolution(200, 200)
                        Using g As Graphics = Graphics.FromImage(bmp)
                            g.Clear(Color.White)
                            g.ScaleTransform(2, 2)
                            rpt.DesenharPagina(g, proxima)
                        End Using
                        e.Graphics.DrawImage(bmp, New RectangleF(0, 0, rpt.LarguraPagina, rpt.AlturaPagina))
                    End Using
                    proxima += 1
                    e.HasMorePages = proxima < TotalPaginas
                End Sub
            Using dlg As New PrintDialog With {.Document = doc, .UseEXDialog = True}
                If dlg.ShowDialog(Me) = DialogResult.OK Then doc.Print()
            End Using
        End Sub

    End Class

End Namespace
