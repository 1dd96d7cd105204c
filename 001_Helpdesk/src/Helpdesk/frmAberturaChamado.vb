Imports System.Data.SqlClient
Imports ADODB
Imports System.Security.Cryptography
Imports System.IO
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic
Imports System.Net.Mail
Namespace HelpDesk
''' <summary>
''' Opens, edits, deletes and e-mails help-desk tickets, keeping the form's controls in step with
''' one `solicitacao` row and its `solicitacao_det` history rows. Localizar fills the controls from
''' a stored ticket by calling LocalizarCliente, LocalizaSolicitante and LocalizarSolDet in turn.
''' Salvar writes the controls back as an insert or an update, stores the attached image and adds a
''' history line; for a new ticket it can also send a confirmation through EnviarEmail. Combo
''' entries share one text layout, a five-digit zero-padded id, " - " and a name, which several
''' methods slice by character position, so the loaders and the parsers must change together. Public
''' fields let other forms preset an e-mail-originated ticket and the CC list before Salvar runs.
''' </summary>
Public Class frmAberturaChamado
    ''' <summary>
    ''' Path of the image last chosen in btImagem_Click, or a single space when the dialog is
    ''' cancelled.
    ''' </summary>
    Private diretorioImagem As String
    Private leitor As StringReader
    ''' <summary>
    ''' CC addresses for the confirmation mail. They are set only through setEmailArray, and
    ''' EnviarEmail reads them after the e-mail selection dialog closes.
    ''' </summary>
    Private email_cc() As String
    ''' <summary>
    ''' Text that the Load handler copies into the description box, so a caller can prefill a ticket
    ''' before showing the form.
    ''' </summary>
    Public corpo_email As String = ""
    Public id_email As String = ""
    ''' <summary>
    ''' When chamado_por_email is "S", Salvar stores id_email, the sender address and the receipt
    ''' time with the ticket, then marks the matching `email_recebido` row as handled.
    ''' </summary>
    Public endereco_email_recebido, chamado_por_email As String
    Public data_recebimento_email As DateTime

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the form for a new ticket and sets the time-sheet hours back to 1, which is the value
    ''' quoted in the contract e-mail text.
    ''' </summary>
    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        Limpar(Me)
        btAnexo.Visible = False
        pbImagem.Visible = False
        txtHoras.Text = "1"
    End Sub

    ''' <summary>
    ''' Loads ticket `protocolo` into every control; if no row matches, the form stays cleared by
    ''' Limpar. The client must be loaded first, because LocalizarCliente and LocalizaSolicitante
    ''' refill the combos that the stored ids are then matched against.
    ''' </summary>
    Public Sub Localizar(ByVal protocolo As Long)
        Dim sql As String = ""
        Dim rs As New ADODB.Recordset
        Dim cmbStr As String = ""

        Limpar(Me)

        sql = "SELECT `id_cliente`, `id_sistema`, `descricao`, `id_solicitante`, `status`, `descricao_rtf`, `imagem_anexo`, `mensalidade`, `liberado`, `prioridade` "
        sql = sql & "FROM `solicitacao` "
        sql = sql & "WHERE `id` = " & protocolo & " "

        If Consultar(sql, rs) Then
            If rs.RecordCount > 0 Then
                txtProtocolo.Text = protocolo
                txtCodigo.Text = Format(rs("id_cliente").Value, "00000")
                LocalizarCliente(txtCodigo.Text)
                ' FindString matches by prefix, so the stored id is padded to five digits to line
                ' up with the combo text: id 12 becomes "00012" and selects "00012 - ...".
                cmbSistema.SelectedIndex = cmbSistema.FindString(Format(rs("id_sistema").Value, "00000"))
                txtDescricao.Text = rs("descricao").Value.ToString
                If rs("mensalidade").Value = 1 Then
                    txtVIP.Text = "SIM"
                Else
                    txtVIP.Text = "NÃO"
                End If
                If rs("liberado").Value = 1 Then
                    txtLiberado.Text = "SIM"
                Else
                    txtLiberado.Text = "NÃO"
                End If
                ' Priority entries start with the digit followed by " - ", so a stored 2 selects
                ' the entry that begins "2 - ".
                cmbPrioridade.SelectedIndex = cmbPrioridade.FindString(rs("prioridade").Value & " - ")
                If String.IsNullOrEmpty(rs("descricao_rtf").Value.ToString) Then
                    txtDescricao.Text = rs("descricao").Value.ToString
                Else
                    ' Salvar stores the RTF with backslashes swapped for "¢" and apostrophes for
                    ' "£"; this reverses that swap. When no RTF was stored, the plain description
                    ' is kept instead.
                    txtDescricao.Rtf = Replace(Replace(rs("descricao_rtf").Value.ToString, "¢", "\"), "£", "'")
                End If
                If Not String.IsNullOrEmpty(rs("imagem_anexo").Value.ToString) Then
                    btAnexo.Visible = True
                    ' The MemoryStream is not disposed here because an Image created with
                    ' Image.FromStream needs its stream to stay open for the image's lifetime.
                    Dim imagem As Byte() = DirectCast(rs("imagem_anexo").Value, Byte())
                    Dim stream As New MemoryStream(imagem)
                    pbImagem.Image = Image.FromStream(stream)
                    pbImagem.Visible = True
                Else
                    btAnexo.Visible = False
                    pbImagem.Visible = False
                End If

                LocalizarSolDet(txtProtocolo.Text)
                LocalizaSolicitante(txtCodigo.Text)
                cmbSolicitante.SelectedIndex = cmbSolicitante.FindString(Format(rs("id_solicitante").Value, "00000"))
                lblStatus.Text = getStatus(rs("status").Value)
                ' Tickets with status "E" are read-only: saving and deleting are turned off until
                ' another ticket is loaded.
                If rs("status").Value = "E" Then
                    btSalvar.Enabled = False
                    btExcluir.Enabled = False
                Else
                    btSalvar.Enabled = True
                    btExcluir.Enabled = True
                End If

                ' Called with the same table and key format that Salvar and btExcluir_Click later
                ' pass to GravarNovoRastreamento.
                IniciarRastreamento("solicitacao", "id = " & protocolo)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the required controls, then builds one MySQL-style "insert/update ... set"
    ''' statement. An empty txtProtocolo means a new ticket, and a filled one means an update of
    ''' that id. After the write it saves the image, appends history rows, optionally sends the
    ''' confirmation mail, marks the source e-mail as handled and refreshes the history list.
    ''' </summary>
    Private Sub Salvar()
        Dim campos(4) As Control
        Dim sql As String
        Dim protocolo As Double
        Dim teste As String
        Dim data_ As Date

        teste = ""

        campos(0) = txtCodigo
        campos(1) = txtSigla
        campos(2) = cmbSistema
        campos(3) = txtDescricao
        campos(4) = cmbSolicitante

        ' TestarCampos returns a non-empty message when any of the five controls fails its check,
        ' and nothing is written in that case.
        teste = TestarCampos(campos)

        If teste.Length > 0 Then
            MsgBox(teste, MsgBoxStyle.Critical, "Erro ao salvar")
            Exit Sub
        End If

        sql = ""
        data_ = Now
        ' A new ticket id is the current time formatted as fourteen digits (year, month, day,
        ' hour, minute, second) and held as a Double. An update overwrites it with the existing
        ' protocol number below.
        protocolo = Format(data_, "yyyyMMddHHmmss")
        Dim email_solicitante As String = ""

        ' The requester's address is read before the statement is built, because it is stored in
        ' `email_solicitante`.
        GetEmailFromSolicitante(email_solicitante)

        If txtProtocolo.Text.Length > 0 Then
            sql = "update solicitacao set "
            protocolo = CDbl(txtProtocolo.Text)
        Else
            sql = "insert into solicitacao set "
        End If

        sql = sql & "id=" & protocolo & ","
        sql = sql & "id_cliente=" & txtCodigo.Text & ","
        sql = sql & "sigla='" & Replace(Replace(txtSigla.Text, "'", "''"), "\", "\\") & "',"
        sql = sql & "data_hora='" & Format(data_, "yyyy-MM-dd HH:mm:ss") & "',"
        If txtProtocolo.Text.Length = 0 Then
            ' The opening time is written only on insert, so later updates change `data_hora` but
            ' keep the original opening time.
            sql = sql & "data_hora_abertura='" & Format(data_, "yyyy-MM-dd HH:mm:ss") & "',"
        End If
        sql = sql & "id_usuario=" & usuario.id & ","
        sql = sql & "nome_usuario='" & EscaparTexto(usuario.nome) & "',"
        sql = sql & "descricao='" & Replace(Replace(txtDescricao.Text, "'", "''"), "\", "\\") & "',"
        ' Backslashes and apostrophes in the RTF are replaced by "¢" and "£" instead of being
        ' escaped; Localizar reverses this when loading.
        sql = sql & "descricao_rtf='" & Replace(Replace(txtDescricao.Rtf, "\", "¢"), "'", "£") & "',"
        If rbManutencao.Checked Then
            sql = sql & "manutencao_desenvolvimento='M',"
        Else
            sql = sql & "manutencao_desenvolvimento='D',"
        End If
        If txtVIP.Text = "SIM" Then
            sql = sql & "mensalidade = 1,"
        Else
            sql = sql & "mensalidade = 0,"
        End If
        If txtLiberado.Text = "SIM" Then
            sql = sql & "liberado = 1,"
        Else
            sql = sql & "liberado = 0,"
        End If
        ' An empty priority becomes "0 - Não definida", so the first-character slice below yields
        ' 0 rather than leaving the value blank.
        If cmbPrioridade.Text = "" Then
            cmbPrioridade.Text = "0 - Não definida"
        End If

        sql = sql & "prioridade=" & Mid(cmbPrioridade.Text, 1, 1) & ","
        sql = sql & "prioridade_atualizacao=prioridade,"

        If cmbSolicitante.SelectedIndex > -1 Then
            ' Both combos use the layout "00012 - Name": characters 1 to 5 give the id "00012",
            ' and character 9 onward skips the id and " - " to give "Name".
            sql = sql & "id_solicitante=" & Chr(34) & Mid(cmbSolicitante.Text, 1, 5) & Chr(34) & ","
            sql = sql & "nome_solicitante=" & Chr(34) & EscaparTexto(Mid(cmbSolicitante.Text, 9)) & Chr(34) & ","
            sql = sql & "email_solicitante=" & Chr(34) & EscaparTexto(email_solicitante) & Chr(34) & ","
        End If
        If cmbSistema.SelectedIndex > -1 Then
            sql = sql & "id_sistema=" & Chr(34) & Mid(cmbSistema.Text, 1, 5) & Chr(34) & ","
            sql = sql & "nome_sistema=" & Chr(34) & EscaparTexto(Mid(cmbSistema.Text, 9)) & Chr(34) & ","
        End If

        If chamado_por_email = "S" Then
            sql = sql & "id_email=" & Chr(34) & EscaparTexto(id_email) & Chr(34) & ","
            sql = sql & "endereco_email_recebido=" & Chr(34) & EscaparTexto(endereco_email_recebido) & Chr(34) & ","
            sql = sql & "data_email_recebido=" & Chr(34) & Format(data_recebimento_email, "yyyy-MM-dd HH:mm:ss") & Chr(34) & ","
        End If

        ' Updates set the status to 'A' and are limited to the current id, while inserts start
        ' with status 'I'.
        If txtProtocolo.Text.Length > 0 Then
            sql = sql & "status='A'"
            sql = sql & " where id=" & protocolo
        Else
            sql = sql & "status='I'"
        End If

        Executar(sql)
        If txtProtocolo.Text.Length = 0 Then
            ' For an insert, the tracking key comes from getLastID on the table rather than from
            ' the local protocolo value.
            GravarNovoRastreamento("solicitacao", "id = " & getLastID("solicitacao", "id"), "I")
        Else
            GravarNovoRastreamento("solicitacao", "id = " & protocolo, "U")
        End If

        Dim rs As New ADODB.Recordset
        sql = "SELECT `id`, `imagem_anexo` "
        sql = sql & "FROM `solicitacao` "
        sql = sql & "WHERE `id` = " & protocolo

        ' The image is written through a second query that reopens the row and assigns the binary
        ' field, instead of being included in the SQL text. The picture is saved to a temporary
        ' file, read back as bytes with an ADODB binary stream, and committed with rs.Update.
        If Consultar(sql, rs) Then
            If rs.RecordCount > 0 Then
                Dim arquivo As String = My.Application.Info.DirectoryPath & "\qwerty.tmp"
                Dim objStream As New ADODB.Stream
                Try
                    pbImagem.Image.Save(arquivo)
                    With objStream
                        .Type = StreamTypeEnum.adTypeBinary
                        .Open()
                        .LoadFromFile(arquivo)
                        rs.Fields("imagem_anexo").Value = .Read
                        .Close()
                        rs.Update()
                    End With
                    File.Delete(arquivo)

                Catch ex As Exception
                    ' With no picture attached, pbImagem.Image is Nothing and Save throws. The
                    ' error is only shown when an image actually existed, so tickets without
                    ' attachments save without a message.
                    If pbImagem.Image IsNot Nothing Then
                        MsgBox("Erro ao gravar a imagem anexa: " & ex.Message, MsgBoxStyle.Critical)
                    End If
                Finally
                    ' Removes the temporary file even when loading or updating failed midway.
                    If File.Exists(arquivo) Then File.Delete(arquivo)
                End Try
            End If
            rs.Close()
        End If

        ' Every save appends one history row with the same timestamp and the technician linked to
        ' the current user; the historico text depends on whether the ticket is new.
        sql = "insert into solicitacao_det set "
        sql = sql & "id=" & protocolo & ","
        sql = sql & "data_hora='" & Format(data_, "yyyy-MM-dd HH:mm:ss") & "',"
        sql = sql & "id_tecnico=" & getIdTecnico(usuario.id) & ","
        sql = sql & "nome_tecnico='" & getNomeTecnico(getIdTecnico(usuario.id)) & "',"
        If txtProtocolo.Text.Length > 0 Then
            lblStatus.Text = "Alterado."
            sql = sql & "historico='Alteração da solicitação'"
            Executar(sql)
        Else
            lblStatus.Text = "Incluído."
            sql = sql & "historico='Inclusão da solicitação'"
            txtProtocolo.Text = protocolo
            Dim contato_email As String = ""
            Executar(sql)

            ' Only one extra history line is written. The ElseIf order gives acesso priority,
            ' although the CheckedChanged handlers keep the three boxes mutually exclusive.
            If chkAcesso.Checked Or chkBackup.Checked Or chkContrato.Checked Then
                Dim sql1 As String = ""
                sql1 = "insert into solicitacao_det set "
                sql1 = sql1 & "id=" & protocolo & ","
                sql1 = sql1 & "data_hora='" & Format(data_, "yyyy-MM-dd HH:mm:ss") & "',"
                sql1 = sql1 & "id_tecnico=" & getIdTecnico(usuario.id) & ","
                sql1 = sql1 & "nome_tecnico='" & getNomeTecnico(getIdTecnico(usuario.id)) & "',"
                If chkAcesso.Checked Then
                    sql1 = sql1 & "historico='Solicitado acesso remoto ao cliente'"
                ElseIf chkBackup.Checked Then
                    sql1 = sql1 & "historico='Solicitado Back-Up ao cliente'"
                ElseIf chkContrato.Checked Then
                    sql1 = sql1 & "historico='Feita solicitação de cobrança de TimeSheet.'"
                End If

                Executar(sql1)
            End If

            ' GetEmailFromSolicitante is called again here because the earlier result belongs to a
            ' different local variable. An empty address skips the mail prompt.
            GetEmailFromSolicitante(contato_email)

            If contato_email.Length > 0 Then
                If MsgBox("O contato selecionado possui email, enviar protocolo de abertura de chamando à Empresa?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Enviar email") = MsgBoxResult.Yes Then
                    frmSelecionarEmail.quem_chama = Me.Name
                    frmSelecionarEmail.id_cliente = CDbl(txtCodigo.Text)
                    frmSelecionarEmail.id_solicitante = CDbl(Mid(cmbSolicitante.Text, 1, 5))
                    ' The selection dialog is modal, so by the time EnviarEmail runs, email_cc
                    ' holds whatever setEmailArray last stored.
                    frmSelecionarEmail.ShowDialog(Me)
                    EnviarEmail(contato_email, email_cc)
                End If
            End If
        End If

        ' Links the received e-mail to this protocol and sets its situacao to '1'. The key is
        ' escaped the same way it was when the ticket was written.
        If chamado_por_email = "S" Then
            sql = "UPDATE `email_recebido` SET "
            sql = sql & "`situacao` = '1', "
            sql = sql & "`protocolo` = " & protocolo & " "
            sql = sql & "WHERE `id_email` = '" & EscaparTexto(id_email) & "' "

            Executar(sql)
        End If

        LocalizarSolDet(CLng(protocolo))

    End Sub

    ''' <summary>
    ''' Stores the array by reference; EnviarEmail later adds its non-Nothing entries as CC
    ''' recipients.
    ''' </summary>
    Public Sub setEmailArray(ByVal email As String())
        email_cc = email
    End Sub

    ''' <summary>
    ''' Escapes for MySQL string literals delimited by either quote type. Backslashes are doubled
    ''' first, so the backslashes added for quotes are not doubled again: O'Neil becomes O\'Neil.
    ''' Nothing becomes an empty string.
    ''' </summary>
    Private Function EscaparTexto(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return Replace(Replace(Replace(valor, "\", "\\"), "'", "\'"), Chr(34), "\" & Chr(34))
    End Function


    ''' <summary>
    ''' Rebuilds the history list for one protocol, one row per `solicitacao_det` record, with the
    ''' date, time, technician and history text as columns.
    ''' </summary>
    Private Sub LocalizarSolDet(ByVal protocolo As Long)
        Dim sql As String = ""
        Dim rs As New ADODB.Recordset

        lt.Items.Clear()

        sql = "SELECT * "
        sql = sql & "FROM `solicitacao_det` "
        sql = sql & "WHERE `id` = " & protocolo & " "

        If Consultar(sql, rs) Then
            If rs.RecordCount > 0 Then
                Do Until rs.EOF
                    lt.Items.Add(Format(rs("data_hora").Value, "dd/MM/yyyy"))
                    lt.Items(lt.Items.Count - 1).SubItems.Add(Format(rs("data_hora").Value, "HH:mm:ss"))
                    lt.Items(lt.Items.Count - 1).SubItems.Add(rs("nome_tecnico").Value.ToString)
                    lt.Items(lt.Items.Count - 1).SubItems.Add(rs("historico").Value.ToString)
                    rs.MoveNext()
                Loop
            End If
        End If
    End Sub

    Private Sub btLimparPesq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparPesq.Click
        txtCodigo.Clear()
        txtSigla.Clear()
        txtNome.Clear()
    End Sub


    ''' <summary>
    ''' Fills the client fields from the id. VIP and Liberado default to "NÃO" and switch to "SIM"
    ''' only when the column equals 1. The requester combo is refilled only when the client exists.
    ''' Localizar calls it with text, which is converted to the Double parameter.
    ''' </summary>
    Public Sub LocalizarCliente(ByVal id As Double)
        Dim sql As String = "select nome,sigla,mensalidade,liberado from cliente where id=" & id
        Dim rs As New ADODB.Recordset

        ' Clicking the clear button empties the code, sigla and name boxes before the lookup, so
        ' an unknown id leaves them blank.
        btLimparPesq.PerformClick()
        txtVIP.Text = "NÃO"
        txtLiberado.Text = "NÃO"

        If Consultar(sql, rs) Then
            If rs.RecordCount > 0 Then
                txtCodigo.Text = Format(id, "00000")
                txtNome.Text = rs("nome").Value.ToString
                txtSigla.Text = rs("sigla").Value.ToString
                If rs("mensalidade").Value = 1 Then
                    txtVIP.Text = "SIM"
                End If
                If rs("liberado").Value = 1 Then
                    txtLiberado.Text = "SIM"
                End If
                LocalizaSolicitante(txtCodigo.Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same as LocalizarCliente but keyed on the sigla, which is upper-cased both in the query and
    ''' in the text box.
    ''' </summary>
    Private Sub LocalizarClienteSigla(ByVal sigla As String)
        Dim sql As String = ""
        Dim rs As New ADODB.Recordset

        btLimparPesq.PerformClick()
        txtVIP.Text = "NÃO"
        txtLiberado.Text = "NÃO"

        sql = "SELECT `nome`, `id`, `mensalidade`, `liberado` "
        sql = sql & "FROM `cliente` "
        sql = sql & "WHERE `sigla` = '" & Replace(Replace(UCase(sigla), "'", "''"), "\", "\\") & "' "

        If Consultar(sql, rs) Then
            If rs.RecordCount > 0 Then
                txtCodigo.Text = Format(rs("id").Value, "00000")
                txtNome.Text = rs("nome").Value.ToString
                txtSigla.Text = UCase(sigla)
                If rs("mensalidade").Value = 1 Then
                    txtVIP.Text = "SIM"
                End If
                If rs("liberado").Value = 1 Then
                    txtLiberado.Text = "SIM"
                End If
                LocalizaSolicitante(txtCodigo.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the requester combo with "00000 - nome" entries for one client. Salvar and
    ''' GetEmailFromSolicitante slice these by position, so the layout must stay fixed.
    ''' </summary>
    Private Sub LocalizaSolicitante(ByVal idEmpresa As Integer)
        Dim sql As String = ""
        Dim rs As New ADODB.Recordset

        cmbSolicitante.Items.Clear()

        sql = "SELECT `id`, `nome` "
        sql = sql & "FROM `solicitante` "
        sql = sql & "WHERE `id_cliente` = " & idEmpresa & " "

        If Consultar(sql, rs) Then
            Do Until rs.EOF
                cmbSolicitante.Items.Add(Format(rs("id").Value, "00000") & " - " & rs("nome").Value.ToString)
                rs.MoveNext()
            Loop
        End If
    End Sub

    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        ' Enter triggers a lookup only when the code is numeric, so a blank or partly typed box
        ' does nothing.
        If e.KeyCode = Keys.Enter And IsNumeric(txtCodigo.Text) Then
            LocalizarCliente(Convert.ToDouble(txtCodigo.Text))
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    Private Sub txtSigla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSigla.KeyDown
        If e.KeyCode = Keys.Enter And Len(Trim(txtSigla.Text)) > 0 Then
            LocalizarClienteSigla(txtSigla.Text)
        End If
    End Sub

    ''' <summary>
    ''' frmPesquisa receives this form and the method name as text, so renaming LocalizarCliente
    ''' would not be caught by the compiler.
    ''' </summary>
    Private Sub btPesq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesq.Click
        Dim frm As New frmPesquisa

        frm.SetarDadosPesquisa("cliente", "")
        frm.pFormOrigem = Me
        frm.pMetodoOrigem = "LocalizarCliente"
        frm.Show(Me)
    End Sub

    Private Sub btPesqSistema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New frmPesquisa

        frm.SetarDadosPesquisa("sistema", "")
        frm.pFormOrigem = Me
        frm.pMetodoOrigem = "LocalizarSistema"
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Refreshes the main form's lists after Salvar returns, including when validation stopped the
    ''' save.
    ''' </summary>
    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Salvar()
        frmPrincipal.CarregarListas()
    End Sub

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        Dim frm As New frmPesquisa

        frm.SetarDadosPesquisa("solicitacao", "")
        frm.pMetodoOrigem = "Localizar"
        frm.pFormOrigem = Me
        frm.Show(Me)
    End Sub

    Private Sub btAtualizarCmb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAtualizarCmb.Click
        If IsNumeric(txtCodigo.Text) Then
            LocalizaSolicitante(txtCodigo.Text)
        End If
    End Sub

    ''' <summary>
    ''' Reads the e-mail of the requester whose id is the first five characters of the combo text.
    ''' If several rows matched, the last one read would win; with no match, the ByRef argument
    ''' keeps its prior value.
    ''' </summary>
    Private Sub GetEmailFromSolicitante(ByRef email As String)
        Dim sql As String = ""
        Dim rs As New ADODB.Recordset

        sql = "SELECT `email` "
        sql = sql & "FROM `solicitante` "
        sql = sql & "WHERE `id` = " & Mid(cmbSolicitante.Text, 1, 5) & " "

        If Consultar(sql, rs) Then
            If rs.RecordCount > 0 Then
                Do Until rs.EOF
                    email = rs("email").Value.ToString
                    rs.MoveNext()
                Loop
            End If
            rs.Close()
        End If
    End Sub


    ''' <summary>
    ''' Sends the opening confirmation over SMTP. The server, sender, credentials and authentication
    ''' flag come from GetConfig. If the server or sender setting is blank, the method stops before
    ''' any message is built.
    ''' </summary>
    Private Sub EnviarEmail(ByVal email1 As String, ByVal email_cc As String())
        lblStatusEmail.Text = "Recuperando informações da conta de envio... aguarde!"


        Dim modelo_assinatura_html As String = "<br>"
        Dim rs As New ADODB.Recordset
        ' This local shadows the public corpo_email field, so filling the mail template never
        ' changes the text preset for the description.
        Dim corpo_email As String
        Dim s_servidor As String = GetConfig("email.ServidorSMTP")
        If Trim(s_servidor) = "" Then
            MsgBox("Endereço SMTP não configurado, deve-se criar a configuração com a propriedade email.endereco.smtp e tentar novamente.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim objSMTP As New SmtpClient(s_servidor)
        Dim s_endereco As String = GetConfig("email.Endereco")
        objSMTP.Port = 587

        If Trim(s_endereco) = "" Then
            MsgBox("Endereço de Email da Empresa não configurado, deve-se criar a configuração com a propriedade email.endereco.email e tentar novamente.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim titulo_email As String = "Atendimento - Protocolo N.º[ " & txtProtocolo.Text & " ]"
        Dim objMsgMail As New MailMessage
        ' Credentials and SSL are used only when the "email.autenticacao" setting is exactly "S";
        ' otherwise the message is sent anonymously on port 587.
        If GetConfig("email.autenticacao") = "S" Then
            objSMTP.Credentials = New System.Net.NetworkCredential(CStr(GetConfig("email.Usuario")), CStr(GetConfig("email.Senha")))
            objSMTP.EnableSsl = True
        End If
        objMsgMail.From = New MailAddress(s_endereco)
        objMsgMail.IsBodyHtml = True
        objMsgMail.Subject = titulo_email

        ' The body comes from the 'abertura_chamado' HTML template, with each bracketed
        ' placeholder replaced by ticket data. If the query fails, Body stays empty and the
        ' message is still sent.
        If Consultar("SELECT html FROM modelo_assinatura_html WHERE modelo = 'abertura_chamado'", rs) Then
            corpo_email = rs("html").Value.ToString
            corpo_email = Replace(corpo_email, "[LOGOTIPO]", "http://www.suporte.example/setores/helpdesk/helpdesk/logo.jpg")
            corpo_email = Replace(corpo_email, "[PROTOCOLO]", txtProtocolo.Text)
            corpo_email = Replace(corpo_email, "[CLIENTE]", txtNome.Text)
            corpo_email = Replace(corpo_email, "[SISTEMA]", Mid(cmbSistema.Text, 9))
            corpo_email = Replace(corpo_email, "[SOLICITANTE]", cmbSolicitante.Text)
            corpo_email = Replace(corpo_email, "[SOLICITACAO]", convertToHTML(txtDescricao))
            corpo_email = Replace(corpo_email, "[TIMELINE]", MontarTimeLine(txtProtocolo.Text, ""))
            ' [BACKUP] takes the text for the single checked request box, or one space when none
            ' is checked, so the placeholder never appears in the sent mail.
            If chkBackup.Checked Then
                Dim backup As String = "Prezado cliente, <BR><BR> Favor nos fornecer um back-up do banco de dados. <BR><BR> Atenciosamente. <BR> -- <BR> <strong>EQUIPE HELPDESK - SUPORTE<strong>"
                corpo_email = Replace(corpo_email, "[BACKUP]", backup)
            ElseIf chkAcesso.Checked Then
                Dim backup As String = "Prezado cliente, <BR><BR> Favor nos fornecer ID e SENHA para acesso remoto via TEAMVIWER no terminal solicitado. <BR><BR> Caso não tenha o programa, segue o link para download TEAMVIWER. <BR><BR> <a> http://get.teamviewer.com/YOUR_MODULE_ID </a> <BR><BR> Atenciosamente. <BR> -- <BR> <strong>EQUIPE HELPDESK - SUPORTE<strong>"
                corpo_email = Replace(corpo_email, "[BACKUP]", backup)
            ElseIf chkContrato.Checked Then
                Dim backup As String = "Prezado cliente, <BR><BR> Como não temos contrato de manutenção de software, utilizaremos o contrato vigente da nossa parceira SERVTEC para realização do serviço. <BR><BR> Dessa forma solicitamos autorização para cobrança de " & txtHoras.Text & " hora(s) de Time-Sheet. <BR><BR> Atenciosamente. <BR> -- <BR> <strong>EQUIPE HELPDESK - SUPORTE<strong>"
                corpo_email = Replace(corpo_email, "[BACKUP]", backup)
            Else
                corpo_email = Replace(corpo_email, "[BACKUP]", " ")
            End If
            objMsgMail.Body = corpo_email
            rs.Close()
        End If

        objMsgMail.To.Add(New MailAddress(email1))

        ' Nothing entries are skipped. An invalid address throws out of the loop and is ignored,
        ' so any later CC entries are not added and sending goes on.
        Try
            If email_cc.Length > 0 Then
                For i As Integer = 0 To email_cc.Length - 1
                    If email_cc(i) <> Nothing Then
                        objMsgMail.CC.Add(New MailAddress(email_cc(i)))
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
        objMsgMail.Bcc.Add(New MailAddress("helpdesk@suporte.example"))

        ' The wait form is closed on both the success and the failure path, and the status label
        ' reports the outcome.
        Try
            frmAguarde.Show(Me)
            lblStatusEmail.Text = "Enviando... por gentileza aguarde o término da operação."
            objSMTP.Send(objMsgMail)
            frmAguarde.Close()
            lblStatusEmail.Text = "Email enviado com sucesso."
        Catch ex As Exception
            frmAguarde.Close()
            MsgBox("Problemas ao enviar email: " & ex.Message, MsgBoxStyle.Critical)
            lblStatusEmail.Text = "Falha ao enviar email."
        End Try
    End Sub

    ''' <summary>
    ''' Toggles bold on the selection using the box's base font. Bolding also enlarges the text by 2
    ''' points, and un-bolding returns to the base size. Because the whole style is replaced, bold
    ''' and italic never combine.
    ''' </summary>
    Private Sub btNegrito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNegrito.Click
        Dim fonte As String = txtDescricao.Font.Name
        Dim tamanho As Single = txtDescricao.Font.Size + 2
        Dim negrito As Boolean = txtDescricao.SelectionFont IsNot Nothing AndAlso txtDescricao.SelectionFont.Bold

        If negrito = False Then
            txtDescricao.SelectionFont = New Font(fonte, tamanho, FontStyle.Bold)
        Else
            txtDescricao.SelectionFont = New Font(fonte, txtDescricao.Font.Size, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Toggles italic on the selection at the base font and size. Any bold on the selection is
    ''' dropped in either direction.
    ''' </summary>
    Private Sub btItalico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btItalico.Click
        Dim fonte As String = txtDescricao.Font.Name
        Dim tamanho As Single = txtDescricao.Font.Size
        Dim italico As Boolean = txtDescricao.SelectionFont IsNot Nothing AndAlso txtDescricao.SelectionFont.Italic

        If italico = False Then
            txtDescricao.SelectionFont = New Font(fonte, tamanho, FontStyle.Italic)
        Else
            txtDescricao.SelectionFont = New Font(fonte, tamanho, FontStyle.Regular)
        End If
    End Sub


    ''' <summary>
    ''' Loads a JPG into the picture box. Cancelling only hides the box: pbImagem.Image keeps any
    ''' earlier picture, and Salvar writes whatever Image holds. Image.FromFile keeps the file open
    ''' while the image is in use.
    ''' </summary>
    Private Sub btImagem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImagem.Click
        Try
            dlgAbrir.Title = "Selecione a imagem"
            dlgAbrir.Filter = "Images (*.JPG;)|*.JPG"
            dlgAbrir.CheckFileExists = True
            dlgAbrir.CheckPathExists = True
            dlgAbrir.FilterIndex = 2
            dlgAbrir.RestoreDirectory = True
            dlgAbrir.ReadOnlyChecked = True
            dlgAbrir.ShowReadOnly = True

            Dim resultado As DialogResult = dlgAbrir.ShowDialog(Me)

            If resultado = Windows.Forms.DialogResult.OK Then
                diretorioImagem = dlgAbrir.FileName
                pbImagem.Image = Image.FromFile(dlgAbrir.FileName)
                pbImagem.Visible = True
            Else
                diretorioImagem = " "
                pbImagem.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Deletes the ticket and then its history rows, recording each deletion. The history table
    ''' gets IniciarRastreamento first, with the same key format, before its rows are removed.
    ''' Afterwards the form is cleared and the main lists are reloaded.
    ''' </summary>
    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        Executar("DELETE FROM `solicitacao` WHERE `id` = " & txtProtocolo.Text & " ")
        GravarNovoRastreamento("solicitacao", "id = " & txtProtocolo.Text, "D")

        IniciarRastreamento("solicitacao_det", "id = " & txtProtocolo.Text)
        Executar("DELETE FROM `solicitacao_det` WHERE `id` = " & txtProtocolo.Text & " ")
        GravarNovoRastreamento("solicitacao_det", "id = " & txtProtocolo.Text, "D")

        btAnexo.Visible = False
        pbImagem.Visible = False

        Limpar(Me)
        frmPrincipal.CarregarListas()
    End Sub

    ''' <summary>
    ''' Shows the attachment at full size by matching the viewer's picture box to the image
    ''' dimensions. The button is made visible only after Localizar loads an image, so Image is set
    ''' when it is clicked.
    ''' </summary>
    Private Sub btAnexo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnexo.Click
        frmImgAnexo.pbImagem.Image = pbImagem.Image
        Dim width As Integer = frmImgAnexo.pbImagem.Image.Width
        Dim height As Integer = frmImgAnexo.pbImagem.Image.Height

        frmImgAnexo.pbImagem.Width = width
        frmImgAnexo.pbImagem.Height = height

        frmImgAnexo.Show(Me)
    End Sub

    ''' <summary>
    ''' Prefills the description from corpo_email and loads the system list before any ticket
    ''' lookup, since Localizar selects from that combo.
    ''' </summary>
    Private Sub frmAberturaChamado_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDescricao.Text = corpo_email
        LocalizaSistema()
    End Sub

    ''' <summary>
    ''' The three request boxes are mutually exclusive. Choosing the contract option also shows the
    ''' hours box, whose value is quoted in the contract e-mail text. The message box result is not
    ''' used.
    ''' </summary>
    Private Sub chkContrato_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkContrato.CheckedChanged
        If chkContrato.Checked Then
            chkAcesso.CheckState = CheckState.Unchecked
            chkBackup.CheckState = CheckState.Unchecked
        End If
        If chkContrato.Checked Then
            MsgBox("Favor informar a quantidade de horas", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "TimeSheet")
            txtHoras.Visible = True
        Else
            txtHoras.Visible = False
        End If
    End Sub

    Private Sub chkAcesso_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAcesso.CheckedChanged
        If chkAcesso.Checked Then
            chkBackup.CheckState = CheckState.Unchecked
            chkContrato.CheckState = CheckState.Unchecked
        End If
    End Sub

    Private Sub chkBackup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBackup.CheckedChanged
        If chkBackup.Checked Then
            chkAcesso.CheckState = CheckState.Unchecked
            chkContrato.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Lists every system as "00000 - descricao", the layout that Salvar slices with Mid to get
    ''' id_sistema and nome_sistema.
    ''' </summary>
    Private Sub LocalizaSistema()
        Dim sql As String = ""
        Dim rs As New ADODB.Recordset

        cmbSistema.Items.Clear()

        sql = "SELECT `id`, `descricao` "
        sql = sql & "FROM `sistema` "

        If Consultar(sql, rs) Then
            Do Until rs.EOF
                cmbSistema.Items.Add(Format(rs("id").Value, "00000") & " - " & rs("descricao").Value.ToString)
                rs.MoveNext()
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Reloads the system list only when the client code is numeric, although the list itself does
    ''' not depend on the client.
    ''' </summary>
    Private Sub btnAtualizaSistema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAtualizaSistema.Click
        If IsNumeric(txtCodigo.Text) Then
            LocalizaSistema()
        End If
    End Sub
End Class
End Namespace
