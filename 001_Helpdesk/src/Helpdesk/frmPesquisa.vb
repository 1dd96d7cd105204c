Namespace HelpDesk
''' <summary>
''' Pesquisa genérica: lista os registros de uma tabela (com o filtro SQL do chamador), filtra pelo
''' texto digitado e devolve o código (primeira coluna) do registro escolhido chamando, pelo nome,
''' o método pMetodoOrigem do formulário pFormOrigem.
''' </summary>
Public Class frmPesquisa

    ''' <summary>
    ''' The caller sets both fields before showing the form. The method named in pMetodoOrigem is
    ''' invoked by name with the selected code as a single String argument, so the origin form must
    ''' expose a method with that name that accepts one argument.
    ''' </summary>
    Public pFormOrigem As Form
    Public pMetodoOrigem As String = ""

    ''' <summary>
    ''' SetarDadosPesquisa must run before the form loads, because Load calls CarregarDados with
    ''' these values.
    ''' </summary>
    Private pTabela As String = ""
    Private pFiltro As String = ""
    ''' <summary>
    ''' This holds every row read, as text, so typing in the filter only redraws the list and never
    ''' queries the database again.
    ''' </summary>
    Private ReadOnly pLinhas As New List(Of String())

    Public Sub SetarDadosPesquisa(ByVal tabela As String, ByVal filtro As String)
        pTabela = tabela
        pFiltro = filtro
        Me.Text = "Pesquisa - " & tabela
    End Sub

    Private Sub frmPesquisa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CarregarDados()
    End Sub

    ''' <summary>Lê os registros da tabela: o texto de pesquisa é aplicado depois, na lista.</summary>
    Public Sub CarregarDados()
        Dim sql As String
        Dim rs As New ADODB.Recordset

        lvResultado.Columns.Clear()
        lvResultado.Items.Clear()
        pLinhas.Clear()

        ' The table and filter are pasted into the SQL as given. For example, "cliente" with
        ' filter "ativo = 1" gives "SELECT * FROM cliente WHERE ativo = 1".
        sql = "SELECT * FROM " & pTabela
        If pFiltro <> "" Then sql &= " WHERE " & pFiltro

        If Consultar(sql, rs) Then
            For I As Integer = 0 To rs.Fields.Count - 1
                lvResultado.Columns.Add(rs.Fields(I).Name)
            Next
            Do While Not rs.EOF
                Dim linha(rs.Fields.Count - 1) As String
                For I As Integer = 0 To rs.Fields.Count - 1
                    Dim valor As Object = rs.Fields(I).Value
                    ' Binary columns show as "[imagem]", and line breaks become spaces so each
                    ' record stays on one list line and remains searchable as text.
                    If TypeOf valor Is Byte() Then
                        linha(I) = "[imagem]"
                    Else
                        linha(I) = Replace(Replace(valor.ToString, vbCr, " "), vbLf, " ")
                    End If
                Next
                pLinhas.Add(linha)
                rs.MoveNext()
            Loop
            rs.Close()
        End If

        Filtrar()
    End Sub

    Private Sub Filtrar()
        Dim texto As String = UCase(Trim(txtFiltro.Text))

        lvResultado.BeginUpdate()
        lvResultado.Items.Clear()
        For Each linha As String() In pLinhas
            ' An empty filter shows every row. Otherwise a row is shown if any of its columns
            ' contains the text, compared in upper case.
            Dim mostrar As Boolean = (texto = "")
            If Not mostrar Then
                For Each valor As String In linha
                    If UCase(valor).Contains(texto) Then
                        mostrar = True
                        Exit For
                    End If
                Next
            End If
            ' The first column becomes the item's Text, and Selecionar returns that value as the
            ' code.
            If mostrar Then lvResultado.Items.Add(New ListViewItem(linha))
        Next
        lvResultado.EndUpdate()
        If lvResultado.Items.Count > 0 Then lvResultado.Items(0).Selected = True
        ' Columns are refitted after each filtering because the visible rows change the widths
        ' needed.
        ajustarColunas(lvResultado)
        lblTotal.Text = lvResultado.Items.Count & " registro(s)"
    End Sub

    Private Sub txtFiltro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltro.TextChanged
        Filtrar()
    End Sub

    Private Sub txtFiltro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiltro.KeyDown
        ' The Down arrow moves focus from the filter box into the list, but only when the list has
        ' rows.
        If e.KeyCode = Keys.Down And lvResultado.Items.Count > 0 Then lvResultado.Focus()
    End Sub

    ''' <summary>Devolve à origem o código do registro selecionado e fecha a pesquisa.</summary>
    Public Sub Selecionar()
        If lvResultado.SelectedItems.Count = 0 Then
            MsgBox("Selecione um registro da lista.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The code is read before Close and the origin method is called after the window has
        ' closed.
        Dim codigo As String = lvResultado.SelectedItems(0).Text
        Me.Close()
        If pFormOrigem IsNot Nothing And pMetodoOrigem <> "" Then
            CallByName(pFormOrigem, pMetodoOrigem, CallType.Method, codigo)
        End If
    End Sub

    Private Sub btSelecionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelecionar.Click
        Selecionar()
    End Sub

    Private Sub lvResultado_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvResultado.DoubleClick
        Selecionar()
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

End Class
End Namespace
