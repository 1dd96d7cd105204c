Imports HelpDesk

Public Class ClienteSistemaTests

    Public Sub New()
        Ambiente.Entrar()
    End Sub

    <Fact>
    Public Sub Sistemas_por_cliente_vincula_lista_imprime_e_desvincula()
        ' "C" plus six upper-case hex characters gives a seven-character acronym no other client
        ' has, so the filter below finds exactly one row.
        Dim sigla As String = "C" & Guid.NewGuid().ToString("N").Substring(0, 6).ToUpper()
        Dim idCliente As Long = Ambiente.Gravar("INSERT INTO cliente (nome, sigla) VALUES (@p0, @p1)", "Cliente " & sigla, sigla)
        Dim dono As New Form
        Dim frm As New frmClienteSistema
        frm.Show(dono)

        ' Picked through the lookup, as the search button does.
        Dim pesquisa As New frmPesquisa
        pesquisa.SetarDadosPesquisa("cliente", "")
        pesquisa.pFormOrigem = frm
        ' Selecionar hands the picked client back through the method named here on pFormOrigem.
        ' The checks after it read what that filled in on frm.
        pesquisa.pMetodoOrigem = "LocalizarCliente"
        pesquisa.Show(frm)
        pesquisa.txtFiltro.Text = sigla
        ' Setting the filter text alone refreshes the results list.
        Assert.Equal(1, pesquisa.lvResultado.Items.Count)
        pesquisa.Selecionar()
        Assert.Equal(sigla, frm.txtSigla.Text)
        ' The code shows the client id padded to five digits.
        Assert.Equal(Format(idCliente, "00000"), frm.txtCodigo.Text)

        frm.LocalizarSistema(2)
        Assert.Empty(Ambiente.ComDialogos(Sub() frm.btAddLista.PerformClick()))
        ' The system's description is copied into the link row.
        Assert.Equal("Contabilidade", Ambiente.Valor("SELECT descricao_sistema FROM cliente_sistema WHERE id_cliente = @p0 AND id_sistema = 2", idCliente))

        ' Read back when the client is looked up again.
        frm.LocalizarCliente(idCliente)
        ' The list is rebuilt from the database on this lookup.
        Assert.Equal("00002", frm.lt.Items(0).Text)

        Assert.Empty(Ambiente.ComDialogos(Sub() frm.btImprimir.PerformClick()))
        ' Last gives the most recently opened report window.
        Dim rel As frmRelatorio = Application.OpenForms.OfType(Of frmRelatorio)().Last()
        Assert.Equal("Relatório de Sistemas por Cliente", rel.Text)
        rel.Close()

        frm.lt.Items(0).Selected = True
        ' This runs outside ComDialogos, so a message box here would hold the run until the
        ' ten-minute limit set in Ambiente.
        frm.btRemoveLista.PerformClick()
        Assert.Equal(0L, Ambiente.Valor("SELECT COUNT(*) FROM cliente_sistema WHERE id_cliente = @p0", idCliente))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Sistemas_por_cliente_sem_sistema_nao_vincula()
        Dim frm As New frmClienteSistema
        frm.Show(New Form)
        frm.LocalizarCliente(1)
        Dim antes As Object = Ambiente.Valor("SELECT COUNT(*) FROM cliente_sistema")
        Dim mensagens = Ambiente.ComDialogos(Sub() frm.btAddLista.PerformClick(), "OK")
        Assert.Contains("não foi preenchido", mensagens.Single())
        ' Counting the whole table, not one client's rows, shows that no link was added for any
        ' client.
        Assert.Equal(antes, Ambiente.Valor("SELECT COUNT(*) FROM cliente_sistema"))
        frm.Close()
    End Sub

End Class
