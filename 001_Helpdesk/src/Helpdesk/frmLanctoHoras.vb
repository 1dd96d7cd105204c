Imports System.Convert
Imports ADODB
Imports System.IO
Imports System.Drawing.Printing
Imports AutoUpdateBatch
Namespace HelpDesk
Public Class frmLanctoHoras
    ''' <summary>
    ''' Decides which start-up path runs in frmLanctoHoras_Load and how LocalizaProtocolo filters.
    ''' "Principal" preloads protocols, systems and client 500. "ListaEmpresa" drops the filter on
    ''' the logged-in technician. Set it before the form is shown.
    ''' </summary>
    Public quemAcessa As String = "Principal"

    Dim IsLoading As Boolean = False            'Evitar o começo do calculo
    ''' <summary>
    ''' Resolved once, when the form is created, from the logged-in user. LocalizaProtocolo uses it
    ''' to show only this technician's requests.
    ''' </summary>
    Dim id_tecnico As Double = getIdTecnico(modPrincipal.usuario.id)
    ''' <summary>
    ''' Path of the last image picked in btImagem_Click. It is set to a single space when the dialog
    ''' is cancelled.
    ''' </summary>
    Dim diretorioImagem As String
    Dim leitor As System.IO.StringReader
    ''' <summary>
    ''' GetTotalHoras sets this to "Geral" when any of the four hour boxes cannot be parsed, and
    ''' clears it on every call. txtHora_LostFocus reads it to decide whether to move focus.
    ''' </summary>
    Dim erroHoras As String

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        Limpar(Me)

        btAnexo.Visible = False
        pbImagem.Visible = False
        cmbSolicitante.Items.Clear()

        ' Reloading the protocol and system combos puts both back on their first "Nenhum" entry.
        ' LocalizarDet then refreshes the day's list for the date still shown in dtInicio.
        LocalizaProtocolo()
        LocalizarDet()
        LimparHoras()
        LocalizarSistema()

    End Sub

    ''' <summary>
    ''' Loads one time_sheet row by its id into the form for editing. txtPrincipal keeps the id, so
    ''' a later Salvar runs an update instead of an insert.
    ''' </summary>
    Sub Localizar(principal As Long)

        Dim Sql As String = ""
        Dim rs As New Recordset
        Dim trabalhando As String = ""

        ' Both the fields and the hours are cleared first, so a missing id leaves an empty form
        ' rather than the previous entry.
        Limpar(Me)
        LimparHoras()

        Sql = "SELECT * "
        Sql += "FROM `time_sheet` "
        Sql = Sql & "WHERE `id` = '" & principal & "' "

        If Consultar(Sql, rs) Then

            If rs.RecordCount > 0 Then
                txtPrincipal.Text = principal
                txtCodigo.Text = Format(rs("id_empresa").Value, "00000")
                LocalizarCliente(txtCodigo.Text)

                ' Reloading the system list restores its "00000 - Nenhum" entry before the saved
                ' system text is put back.
                LocalizarSistema()
                cmbSistema.Text = Format(rs("id_sistema").Value, "00000") & " - " & rs("nome_sistema").Value.ToString

                'Busca se o protocolo está encerrado e setar o checkBox
                If (Format(rs("protocolo").Value.ToString, "") = "00000000000000") Then
                    cmbProtocolo.Text = "00000000000000 - Nenhum"
                Else
                    ' Ticking chkEncerrados fires its CheckedChanged handler, which reloads the
                    ' protocol list with closed or open requests. This happens before the protocol
                    ' text is set, so the saved protocol can be found in the list.
                    If chamadoEncerrado(rs("protocolo").Value) = "SIM" Then
                        chkEncerrados.Checked = True
                    Else
                        chkEncerrados.Checked = False
                    End If
                    cmbProtocolo.Text = rs("protocolo").Value & " - " & rs("sigla_empresa").Value.ToString
                    ' If the saved protocol is not among the loaded items, setting Text can leave
                    ' the combo blank. The item is then added and set again so it still shows and
                    ' can be saved.
                    If cmbProtocolo.Text = "" Then
                        cmbProtocolo.Items.Add(rs("protocolo").Value & " - " & rs("sigla_empresa").Value.ToString)
                        cmbProtocolo.Text = rs("protocolo").Value & " - " & rs("sigla_empresa").Value.ToString
                    End If

                End If

                ' Choosing a protocol can fire SelectedIndexChanged and carregaProtocolo, which
                ' writes a template description. Assigning the stored description and hours after
                ' that keeps the saved values.
                txtDescricao.Text = rs("descricao").Value.ToString

                dtInicio.Text = Format(rs("data").Value, "dd/MM/yyyy")
                txtHoraEntrada.Text = rs("hora_inicio").Value.ToString
                txtHoraSaida.Text = rs("hora_termino").Value.ToString

                txtHoraRefeicao.Text = rs("hora_refeicao").Value.ToString
                txtHoraDeslocamento.Text = rs("hora_deslocamento").Value.ToString
                txtTotalHoras.Text = rs("hora_total").Value.ToString
                ' Stored type codes: "D" is development and "MD" is both. Any other value,
                ' including an empty one, falls back to maintenance.
                If rs("manutencao_desenvolvimento").Value.ToString = "D" Then
                    rbDesenvolvimento.Checked = True
                ElseIf rs("manutencao_desenvolvimento").Value.ToString = "MD" Then
                    rbDevEMan.Checked = True
                Else
                    rbManutencao.Checked = True
                End If

                If Not String.IsNullOrEmpty(rs.Fields("imagem_anexo").Value.ToString) Then 'Pode gerar Erro se estiver em branco
                    btAnexo.Visible = True
                    ' The attachment column holds the raw image bytes. They are wrapped in a
                    ' MemoryStream so the picture box can decode them.
                    Dim buffer() As Byte = rs.Fields("imagem_anexo").Value
                    Dim streamAnexo As New System.IO.MemoryStream(buffer)
                    pbImagem.Image = System.Drawing.Image.FromStream(streamAnexo)
                    pbImagem.Visible = True
                Else
                    btAnexo.Visible = False
                    pbImagem.Visible = False
                End If

                ' The requester list is rebuilt for the client first, so FindString can locate the
                ' 5-digit requester id. For example, id 12 searches for "00012". FindString
                ' returns -1 when nothing matches, which leaves no selection.
                LocalizaSolicitante(txtCodigo.Text)
                cmbSolicitante.SelectedIndex = cmbSolicitante.FindString(Format(rs("id_solicitante").Value, "00000"))

            End If
        End If

        LocalizarDet()

    End Sub

    ''' <summary>
    ''' Validates the form and then writes one time_sheet row with a MySQL "INSERT ... SET" or
    ''' "UPDATE ... SET" statement. An empty txtPrincipal means insert, and a filled one means
    ''' update. Afterwards the picture box image is stored in the row's attachment column.
    ''' </summary>
    Private Sub Salvar()

        Dim controles() As Control = New Control() {txtCodigo, txtSigla, cmbSolicitante, txtDescricao, cmbProtocolo}

        ' TestarCampos returns the accumulated messages for the listed controls. An empty string
        ' means everything passed.
        Dim validacao As String = TestarCampos(controles)
        If txtDescricao.Text = "" Then
            ' With only an OK button MsgBox returns a nonzero result. This branch therefore always
            ' refocuses the description and stops the save.
            If MsgBox("Uma descrição deve ser inserida!", vbExclamation + vbOKOnly, "Descrição") Then
                txtDescricao.Focus()
                Exit Sub
            End If
        End If

        If validacao.Length > 0 Then
            MsgBox(validacao, vbCritical, "Erro ao salvar")
        Else
            Dim Sql As String = ""
            Dim Agora As Date = Now

            If txtPrincipal.Text.Length > 0 Then
                Sql = "update time_sheet set "
            Else
                Sql = "insert into time_sheet set "
            End If

            ' Every column value is single-quoted and passed through EscaparTexto. The one
            ' exception is the description, which uses its own quote-doubling replace further
            ' down.
            Sql &= "id_usuario='" & getIdTecnico(modPrincipal.usuario.id) & "',"
            Sql &= "nome_usuario='" & EscaparTexto(modPrincipal.usuario.nome) & "',"

            ' The protocol items are built as a 14-digit zero-padded id followed by " - sigla".
            ' Taking the first 14 characters yields just the id.
            Sql &= "protocolo='" & Mid(cmbProtocolo.SelectedItem, 1, 14) & "',"

            Sql &= "id_empresa='" & EscaparTexto(txtCodigo.Text) & "',"
            Sql &= "sigla_empresa='" & EscaparTexto(txtSigla.Text) & "',"
            Sql &= "razao_empresa='" & EscaparTexto(txtNome.Text) & "',"
            Sql &= "contrato='HELPDESK DRARORIX',"
            Sql &= "data='" & Format(dtInicio.Value, "yyyy-MM-dd") & "',"
            Sql &= "hora_inicio='" & EscaparTexto(txtHoraEntrada.Text) & "',"


            Sql &= "hora_termino='" & EscaparTexto(txtHoraSaida.Text) & "',"
            Sql &= "hora_refeicao='" & EscaparTexto(txtHoraRefeicao.Text) & "',"
            Sql &= "hora_deslocamento='" & EscaparTexto(txtHoraDeslocamento.Text) & "',"
            Sql &= "hora_total='" & EscaparTexto(txtTotalHoras.Text) & "',"

            Sql &= "descricao='" & Replace(Replace(txtDescricao.Text, "'", "''"), "\", "\\") & "',"

            ' System items look like "00003 - Name". Characters 1 to 5 give the id, and from
            ' character 9 onward, after the 8-character "00000 - " prefix, give the name. The
            ' requester uses the same split.
            Sql &= "id_sistema='" & EscaparTexto(Mid(cmbSistema.Text, 1, 5)) & "',"
            Sql &= "nome_sistema='" & EscaparTexto(Mid(cmbSistema.Text, 9)) & "',"

            Sql &= "data_hora='" & Format(Agora, "yyyy-MM-dd HH:mm:ss") & "',"

            ' The requester columns are written only when an item is selected. On update, any
            ' previously stored requester stays as it was. These two values are double-quoted,
            ' which is why EscaparTexto also escapes double quotes.
            If cmbSolicitante.SelectedIndex > -1 Then
                Sql &= "id_solicitante=""" & EscaparTexto(Mid(cmbSolicitante.Text, 1, 5)) & ""","
                Sql &= "nome_solicitante=""" & EscaparTexto(Mid(cmbSolicitante.Text, 9)) & ""","
            End If
            If rbManutencao.Checked = True Then
                Sql &= "manutencao_desenvolvimento='M'"
            ElseIf rbDevEMan.Checked = True Then
                Sql &= "manutencao_desenvolvimento='MD'"
            Else
                Sql &= "manutencao_desenvolvimento='D'"
            End If

            ' Only updates get a WHERE clause. The insert form of the statement has none.
            If txtPrincipal.Text.Length > 0 Then
                Sql &= " where id=" & txtPrincipal.Text
            End If

            Executar(Sql)

            If txtPrincipal.Text.Length = 0 Then
                ' After an insert, the new id is read back so the attachment query below can
                ' target the row just created.
                txtPrincipal.Text = getLastID("time_sheet", "id")
            End If

            ' The row is reopened as an updatable recordset. The image is copied to a temp file,
            ' loaded into a binary ADODB.Stream, assigned to the field and saved with Update, and
            ' the temp file is then deleted.
            Dim rsi As New Recordset
            Sql = "SELECT `id`, `imagem_anexo` "
            Sql &= "FROM `time_sheet` "
            Sql = Sql & "WHERE `id` = " & txtPrincipal.Text
            If Consultar(Sql, rsi) Then
                If rsi.RecordCount > 0 Then
                    Dim arquivo As String
                    Try
                        arquivo = My.Application.Info.DirectoryPath & "\qwerty.tmp"
                        pbImagem.Image.Save(arquivo)
                        Dim stm As New ADODB.Stream
                        stm.Type = ADODB.StreamTypeEnum.adTypeBinary
                        stm.Open()
                        stm.LoadFromFile(arquivo)
                        rsi.Fields("imagem_anexo").Value = stm.Read
                        stm.Close()
                        rsi.Update()
                        File.Delete(arquivo)
                    Catch ex As Exception
                        ' When there is no image, Image.Save throws. Because the image is Nothing,
                        ' that exception is passed over and the save still reports success. A
                        ' failure with an image present shows the message and stops before the
                        ' list refresh.
                        If pbImagem.Image IsNot Nothing Then
                            MsgBox(ex.Message, vbCritical, "Erro ao salvar")
                            If File.Exists(arquivo) Then File.Delete(arquivo)
                            rsi.Close()
                            Exit Sub
                        End If
                    End Try
                End If
                rsi.Close()
            End If

            LocalizarDet()
            MsgBox("Salvo com Sucesso!")

            ' Clearing the id after a successful save means the next Salvar inserts a new row,
            ' even though the other fields stay filled.
            txtPrincipal.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Escapes text for a quoted SQL literal. Backslashes are doubled first so the backslashes
    ''' added for the quotes are not doubled again. For example, O'Brien becomes O\'Brien, and a\b
    ''' becomes a\\b.
    ''' </summary>
    Private Function EscaparTexto(ByVal valor As String) As String
        Return Replace(Replace(Replace(valor, "\", "\\"), "'", "\'"), """", "\""")
    End Function

    ''' <summary>
    ''' Fills the list with every time_sheet row of the logged-in technician on the date in
    ''' dtInicio, then appends a bold total row. It is called after each load, save, delete and date
    ''' change.
    ''' </summary>
    Sub LocalizarDet()

        Dim Sql As String = ""
        Dim rs As New Recordset
        lt.Items.Clear()
        Dim totalHoras As TimeSpan
        Dim TotalProtocolo As Integer = 0

        Sql = "SELECT * "
        Sql += "FROM `time_sheet` "
        Sql = Sql & "WHERE `data` = '" & Format(dtInicio.Value, "yyyy-MM-dd") & "' and id_usuario='" & getIdTecnico(modPrincipal.usuario.id) & "'"

        If Consultar(Sql, rs) Then

            If rs.RecordCount > 0 Then

                While Not rs.EOF
                    lt.Items.Add(rs("protocolo").Value.ToString)

                    ' The column order is protocol, total hours, company sigla, description and
                    ' row id. lt_DoubleClick reads the id from SubItems(4).
                    lt.Items(lt.Items.Count - 1).SubItems.Add(rs("hora_total").Value.ToString)
                    lt.Items(lt.Items.Count - 1).SubItems.Add(rs("sigla_empresa").Value.ToString)
                    lt.Items(lt.Items.Count - 1).SubItems.Add(rs("descricao").Value.ToString)
                    lt.Items(lt.Items.Count - 1).SubItems.Add(rs("id").Value.ToString)

                    Dim tempo() As String
                    ' hora_total is stored as "HH:mm" and is split into hours and minutes to be
                    ' summed. For example, "02:30" plus "01:45" gives a TimeSpan that prints as
                    ' "04:15:00". Past 24 hours it prints with a day part, such as "1.02:00:00".
                    tempo = Split(rs("hora_total").Value, ":")
                    Dim ts = New TimeSpan(tempo(0), tempo(1), 0)
                    totalHoras = totalHoras.Add(ts)

                    TotalProtocolo += 1

                    rs.MoveNext()
                End While
                ' The total row leaves SubItems(4) empty, so double-clicking it does not try to
                ' load a record.
                lt.Items.Add("TOTAL HORAS:")
                lt.Items(lt.Items.Count - 1).SubItems.Add(totalHoras.ToString)
                lt.Items(lt.Items.Count - 1).SubItems.Add("")
                lt.Items(lt.Items.Count - 1).SubItems.Add("Protocolos: " & TotalProtocolo)
                lt.Items(lt.Items.Count - 1).SubItems.Add("")
                lt.Items(lt.Items.Count - 1).Font = New Font(lt.Font, FontStyle.Bold)
            End If
        End If


    End Sub

    Private Sub btLimparPesq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparPesq.Click
        txtCodigo.Clear()
        txtSigla.Clear()
        txtNome.Clear()
    End Sub

    ''' <summary>
    ''' Looks up a client by id and fills code, name and sigla, with the code zero-padded to 5
    ''' digits. The requester combo is then rebuilt for that client.
    ''' </summary>
    Sub LocalizarCliente(ByVal id As Double)

        Dim Sql As String = "select nome,sigla,mensalidade,liberado from cliente where id=" & id
        Dim rs As New Recordset

        ' Clicking btLimparPesq clears the code, sigla and name before the query. An id with no
        ' matching client therefore leaves those boxes blank.
        btLimparPesq.PerformClick()

        If Consultar(Sql, rs) Then
            If rs.RecordCount > 0 Then
                txtCodigo.Text = Format(id, "00000")
                txtNome.Text = rs("nome").Value.ToString
                txtSigla.Text = rs("sigla").Value.ToString
                LocalizaSolicitante(txtCodigo.Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Does the same lookup as LocalizarCliente but by sigla. The sigla is upper-cased both for the
    ''' query and for the text shown.
    ''' </summary>
    Private Sub LocalizarClienteSigla(ByVal sigla As String)
        Dim Sql As String = ""
        Dim rs As New Recordset

        btLimparPesq.PerformClick()

        Sql = "SELECT `nome`, `id`, `mensalidade`, `liberado` "
        Sql += "FROM `cliente` "
        Sql = Sql & "WHERE `sigla` = '" & EscaparTexto(UCase(sigla)) & "' "

        If Consultar(Sql, rs) Then

            If rs.RecordCount > 0 Then
                txtCodigo.Text = Format(rs("id").Value, "00000")
                txtNome.Text = rs("nome").Value.ToString
                txtSigla.Text = UCase(sigla)
                LocalizaSolicitante(txtCodigo.Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the requester combo with items like "00007 - Name" for one client. Callers pass the
    ''' padded code text, such as "00500", which converts to the Integer 500.
    ''' </summary>
    Private Sub LocalizaSolicitante(ByVal idEmpresa As Integer)
        Dim Sql As String = ""
        Dim rs As New Recordset

        'Limpar Solicitante Combo
        cmbSolicitante.Items.Clear()

        Sql = "SELECT `id`, `nome` "
        Sql += "FROM `solicitante` "
        Sql = Sql & "WHERE `id_cliente` = " & idEmpresa & " "

        If Consultar(Sql, rs) Then
            While Not rs.EOF
                cmbSolicitante.Items.Add(Format(rs("id").Value, "00000") & " - " & rs("nome").Value.ToString)
                rs.MoveNext()
            End While
        End If

    End Sub

    ''' <summary>
    ''' Enter with a numeric code runs the client lookup. Non-numeric text is ignored.
    ''' </summary>
    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown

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
    ''' Opens the client search form non-modally. pFormOrigem and pMetodoOrigem identify this form
    ''' and its LocalizarCliente method, which takes the chosen client id.
    ''' </summary>
    Private Sub btPesq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesq.Click
        Dim frmPesq As New frmPesquisa
        frmPesq.SetarDadosPesquisa("cliente", "")
        frmPesq.pFormOrigem = Me
        frmPesq.pMetodoOrigem = "LocalizarCliente"

        frmPesq.Show(Me)
    End Sub

    ''' <summary>
    ''' Rebuilds the system combo with a "00000 - Nenhum" first entry and selects it. The items use
    ''' the "00000 - Name" layout that Salvar splits apart.
    ''' </summary>
    Sub LocalizarSistema(Optional id As String = "")

        Dim Sql As String = ""
        Dim rs As New Recordset
        cmbSistema.Items.Clear()
        Sql = "SELECT id, `descricao` "
        Sql += "FROM `sistema` "

        If Consultar(Sql, rs) Then
            cmbSistema.Items.Add("00000 - Nenhum")
            While Not rs.EOF
                cmbSistema.Items.Add(Format(rs("id").Value, "00000") & " - " & rs("descricao").Value.ToString)
                rs.MoveNext()
            End While
            cmbSistema.SelectedIndex = 0
        End If

    End Sub


    ''' <summary>
    ''' Asks for confirmation: "alter" when a record id is loaded, "save" when it is new. A total of
    ''' "Erro!" or "00:00" is refused before Salvar runs.
    ''' </summary>
    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

        If Not txtPrincipal.Text = "" Then
            If MsgBox("Deseja Alterar o Registro " & txtPrincipal.Text & "?", vbQuestion + vbYesNo, "Alteração") = vbNo Then
                Exit Sub
            End If
        Else
            If MsgBox("Deseja salvar o serviço realizado?", vbQuestion + vbYesNo, "Salvar") = vbNo Then
                Exit Sub
            End If
        End If
        If txtTotalHoras.Text = "Erro!" Or txtTotalHoras.Text = "00:00" Then
            ' As in Salvar, an OK-only MsgBox always returns a nonzero result, so an invalid total
            ' always cancels the save.
            If MsgBox("Horário inválido! Com ERRO! ou igual a 00:00.", vbExclamation + vbOKOnly, "Time") Then
                Exit Sub
            End If
        End If

        ' frmPrincipal reloads its lists after the save so it reflects the new or changed entry.
        Salvar()
        frmPrincipal.CarregarListas()

    End Sub

    ''' <summary>
    ''' The search is limited to the current technician's time_sheet rows. The search form calls
    ''' back into Localizar with the chosen id.
    ''' </summary>
    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        Dim frmPesq As New frmPesquisa
        frmPesq.SetarDadosPesquisa("time_sheet", "id_usuario='" & getIdTecnico(modPrincipal.usuario.id) & "'")
        frmPesq.pMetodoOrigem = "Localizar"
        frmPesq.pFormOrigem = Me
        frmPesq.Show(Me)
    End Sub

    Private Sub btAtualizarCmb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAtualizarCmb.Click
        If IsNumeric(txtCodigo.Text) Then
            LocalizaSolicitante(txtCodigo.Text)
        End If

    End Sub

    ''' <summary>
    ''' Toggles bold on the selection. Bold text gets the base font size plus 2 points, and
    ''' un-bolding returns it to the base size and regular style. A mixed selection has no
    ''' SelectionFont and is treated as not bold.
    ''' </summary>
    Private Sub btNegrito_Click(sender As System.Object, e As System.EventArgs) Handles btNegrito.Click
        Dim fontName As String = txtDescricao.Font.Name
        Dim fontSize As Single = txtDescricao.Font.Size + 2.0F
        Dim fontBold As Boolean = txtDescricao.SelectionFont IsNot Nothing AndAlso txtDescricao.SelectionFont.Bold

        'Add a bold font to the text
        If fontBold = False Then
            txtDescricao.SelectionFont = New Font(fontName, fontSize, FontStyle.Bold)
        Else
            txtDescricao.SelectionFont = New Font(fontName, txtDescricao.Font.Size, FontStyle.Regular)
        End If

    End Sub

    ''' <summary>
    ''' Toggles italic on the selection at the base font size. A mixed selection counts as not
    ''' italic.
    ''' </summary>
    Private Sub btItalico_Click(sender As System.Object, e As System.EventArgs) Handles btItalico.Click
        Dim fontName As String = txtDescricao.Font.Name
        Dim fontSize As Single = txtDescricao.Font.Size
        Dim fontItalic As Boolean = txtDescricao.SelectionFont IsNot Nothing AndAlso txtDescricao.SelectionFont.Italic

        If fontItalic = False Then
            txtDescricao.SelectionFont = New Font(fontName, fontSize, FontStyle.Italic)
        Else
            txtDescricao.SelectionFont = New Font(fontName, fontSize, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a JPG and shows it in the picture box. Salvar later stores that image in
    ''' the database.
    ''' </summary>
    Private Sub btImagem_Click(sender As System.Object, e As System.EventArgs) Handles btImagem.Click
        Try
            With dlgAbrir
                .Title = "Selecione a imagem"
                .Filter = "Images (*.JPG;)|*.JPG"
                .CheckFileExists = True
                .CheckPathExists = True
                .FilterIndex = 2
                .RestoreDirectory = True
                .ReadOnlyChecked = True
                .ShowReadOnly = True
            End With
            Dim dialogResult As DialogResult = dlgAbrir.ShowDialog(Me)
            If dialogResult = System.Windows.Forms.DialogResult.OK Then
                diretorioImagem = dlgAbrir.FileName
                pbImagem.Image = System.Drawing.Image.FromFile(dlgAbrir.FileName)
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
    ''' Deletion needs a loaded record id and a Yes answer.
    ''' </summary>
    Private Sub btExcluir_Click(sender As System.Object, e As System.EventArgs) Handles btExcluir.Click
        If Not txtPrincipal.Text = "" Then
            If MsgBox("Deseja Excluir o Registro " & txtPrincipal.Text & "?", vbQuestion + vbYesNo, "Excluir") = vbNo Then
                Exit Sub
            End If
            Excluir()
        Else
            MsgBox("Registro não selecionado!", vbCritical, "Excluir")
        End If
    End Sub

    ''' <summary>
    ''' Deletes the loaded row by id, then clears the form and hours, hides the attachment controls,
    ''' and refreshes both this list and the main form's lists.
    ''' </summary>
    Private Sub Excluir()

        Dim Sql As String = ""

        Sql = "DELETE FROM `time_sheet` WHERE `id` = " & txtPrincipal.Text & " "

        Executar(Sql)

        btAnexo.Visible = False
        pbImagem.Visible = False
        Limpar(Me)
        LimparHoras()

        LocalizarDet()

        frmPrincipal.CarregarListas()

    End Sub

    ''' <summary>
    ''' Shows the attachment in frmImgAnexo and sizes that picture box to the image's own pixel
    ''' width and height.
    ''' </summary>
    Private Sub btAnexo_Click(sender As System.Object, e As System.EventArgs) Handles btAnexo.Click
        frmImgAnexo.pbImagem.Image = pbImagem.Image
        Dim width As Integer = frmImgAnexo.pbImagem.Image.Width
        Dim height As Integer = frmImgAnexo.pbImagem.Image.Height
        frmImgAnexo.pbImagem.Width = width
        frmImgAnexo.pbImagem.Height = height
        frmImgAnexo.Show(Me)
    End Sub

    ''' <summary>
    ''' When opened from "Principal", the protocol, system and client data are preloaded, with
    ''' client 500 as the default. The protocol combo is then opened for an immediate choice. The
    ''' day list loads for every caller.
    ''' </summary>
    Private Sub frmLanctoHoras_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        If quemAcessa = "Principal" Then
            LocalizaProtocolo()
            LocalizarSistema()
            LocalizarCliente(500)
            cmbProtocolo.Select()
            cmbProtocolo.DroppedDown = True
        End If
        LocalizarDet()
        Dim toolTipEncerrados = New ToolTip()


        ' Set up the delays for the ToolTip.
        toolTipEncerrados.AutoPopDelay = 5000
        toolTipEncerrados.InitialDelay = 100
        toolTipEncerrados.ReshowDelay = 500
        ' Force the ToolTip text to be displayed whether or not the form is active.
        toolTipEncerrados.ShowAlways = True

        toolTipEncerrados.SetToolTip(Me.chkEncerrados, "Chamados Encerrados")
    End Sub

#Region "TextBox Hora"

    ''' <summary>
    ''' On entry the ":" is stripped and input is limited to 4 digits. For example, "08:30" becomes
    ''' "0830" to be edited.
    ''' </summary>
    Private Sub txtHora_GotFocus(sender As Object, e As System.EventArgs) Handles txtHoraEntrada.GotFocus, txtHoraSaida.GotFocus, txtHoraRefeicao.GotFocus, txtHoraDeslocamento.GotFocus
        sender.Text = GetNumericFromString(sender.Text)
        sender.MaxLength = 4
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' Validações do KeyPress para os Txt de Hora
    ''' </summary>
    Private Sub txtHora_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtHoraEntrada.KeyPress, txtHoraSaida.KeyPress, txtHoraRefeicao.KeyPress, txtHoraDeslocamento.KeyPress
        ' Only digits are let through, so LostFocus can rebuild the "HH:mm" text from them.
        SomenteInteger(e.KeyChar, sender, False)
    End Sub

    ''' <summary>
    ''' Verifica o tamanho da String e Valida a hora inserida.
    ''' Filtra apenas os números e forma a hora ou completa com 00:00.
    ''' Função que valida também os Ponto final :
    ''' </summary>
    Private Sub txtHora_LostFocus(sender As Object, e As System.EventArgs) Handles txtHoraEntrada.LostFocus, txtHoraSaida.LostFocus, txtHoraRefeicao.LostFocus, txtHoraDeslocamento.LostFocus

        ' MaxLength goes back to 5 so the formatted "HH:mm" text fits.
        sender.MaxLength = 5

        Dim newHora As String = GetNumericFromString(sender.Text)

        Select Case (Len(newHora))
            Case 1
                sender.Text = "0" & newHora & ":" & "00"
            Case 2
                sender.Text = newHora & ":" & "00"
            Case 3, 4
                ' Three or four digits are read as HHmm. For example, "830" becomes 830, formatted
                ' as "08:30", and "1730" becomes "17:30". One digit is an hour, so "7" becomes
                ' "07:00", and two digits such as "17" become "17:00".
                sender.Text = Format(Convert.ToInt32(newHora), "00:00")
            Case Else
                sender.Text = "00:00"
        End Select

        ' Out-of-range parts reset the box. For example, "25" becomes "25:00" and then "00:00",
        ' and "875" becomes "08:75" and then "00:00".
        Dim ponto As String() = Split(sender.Text, ":")
        If Convert.ToInt32(ponto(0)) > 23 Then
            sender.Text = "00:00"
        ElseIf Convert.ToInt32(ponto(1)) > 59 Then
            sender.Text = "00:00"
        End If

        ' The total is recalculated each time any of the four hour boxes loses focus.
        txtTotalHoras.Text = GetTotalHoras()

        ' After a parse failure, focus is moved through the hour boxes in turn. Each move runs
        ' their GotFocus and LostFocus handlers, which reformats them, and focus ends on
        ' txtHoraSaida.
        If txtTotalHoras.Text = "Erro!" And erroHoras = "Geral" Then
            txtHoraEntrada.Select()
            txtHoraRefeicao.Select()
            txtHoraDeslocamento.Select()
            txtTotalHoras.Select()
            txtHoraSaida.Select()
        End If

    End Sub

#Region "Verifica KeyDow Return - Horas"
    ''' <summary>
    ''' Enter moves through the hour boxes in order: entry, exit, meal, travel. SuppressKeyPress
    ''' stops the key from reaching the box.
    ''' </summary>
    Private Sub txtHoraEntrada_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHoraEntrada.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            txtHoraSaida.Select()
        End If
    End Sub

    Private Sub txtHoraSaida_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHoraSaida.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            txtHoraRefeicao.Select()
        End If
    End Sub

    Private Sub txtHoraRefeicao_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHoraRefeicao.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            txtHoraDeslocamento.Select()
        End If
    End Sub

    Private Sub txtHoraDeslocamento_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHoraDeslocamento.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
        End If
    End Sub
#End Region

#Region "Soma e Retorna as Horas"
    ''' <returns>retorna o total de Horas dos intervalos formatado 00:00</returns>
    Private Function GetTotalHoras() As String
        ' The total is exit minus entry, minus meal time, plus travel time. For example, 17:30 −
        ' 08:00 − 01:00 + 00:30 gives "09:00". If any box fails to parse, the result is "Erro!"
        ' and erroHoras is set to "Geral".
        erroHoras = ""
        If IsLoading Then
            Return "00:00"
        Else
            Try
                Dim tempo() As String
                tempo = Split(txtHoraEntrada.Text, ":")
                Dim tsEntrada = New TimeSpan(tempo(0), tempo(1), 0)

                tempo = Split(txtHoraSaida.Text, ":")
                Dim tsSaida = New TimeSpan(tempo(0), tempo(1), 0)

                tempo = Split(txtHoraRefeicao.Text, ":")
                Dim tsRefeicao = New TimeSpan(tempo(0), tempo(1), 0)

                tempo = Split(txtHoraDeslocamento.Text, ":")
                Dim tsDeslocamento = New TimeSpan(tempo(0), tempo(1), 0)
                Dim tsTotal As TimeSpan = tsSaida

                tsTotal = tsTotal.Subtract(tsEntrada)
                tsTotal = tsTotal.Subtract(tsRefeicao)
                tsTotal = tsTotal.Add(tsDeslocamento)

                Try
                    ' A negative total, such as an exit time before the entry time, gives negative
                    ' hours. Building the Date then throws, so "Erro!" is returned without setting
                    ' erroHoras. Any whole days in the TimeSpan are not part of the "HH:mm"
                    ' result.
                    Return Format(New Date(Now.Year, Now.Month, Now.Day, tsTotal.Hours, tsTotal.Minutes, tsTotal.Seconds), "HH:mm")
                Catch ex As Exception
                    Return "Erro!"
                End Try
            Catch ex As Exception
                erroHoras = "Geral"
                Return "Erro!"
            End Try
        End If
    End Function


#End Region

    ''' <summary>
    ''' Resets every hour box and the total to "00:00". btSalvar refuses to save a total of "00:00".
    ''' </summary>
    Private Sub LimparHoras()
        txtHoraEntrada.Text = "00:00"
        txtHoraSaida.Text = "00:00"
        txtHoraRefeicao.Text = "00:00"
        txtHoraDeslocamento.Text = "00:00"
        txtTotalHoras.Text = "00:00"
    End Sub

    Private Sub btLimpaHoras_Click(sender As System.Object, e As System.EventArgs) Handles btLimpaHoras.Click
        LimparHoras()
    End Sub


#End Region

    ''' <summary>
    ''' Reloads the protocol combo from the solicitacao table, newest first. Items are padded to 14
    ''' digits and led by a "Nenhum" entry. chkEncerrados chooses closed (status 'E') or open
    ''' requests.
    ''' </summary>
    Sub LocalizaProtocolo()

        'Limpar Protocolo Combo
        cmbProtocolo.Items.Clear()
        Dim Sql As String = ""
        Dim rs As New Recordset
        Sql = "SELECT id, sigla "
        Sql += "FROM `solicitacao` "
        If chkEncerrados.Checked = True Then
            Sql += " WHERE STATUS  = 'E'"
        Else
            Sql += " WHERE STATUS <> 'E'"
        End If
        ' Except when the form is opened from "ListaEmpresa", the list is restricted to requests
        ' of the technician resolved in id_tecnico.
        If Not quemAcessa = "ListaEmpresa" Then
            Sql &= " AND `id_tecnico` = " & id_tecnico
        End If

        Sql += " ORDER BY data_hora DESC"

        If Consultar(Sql, rs) Then
            cmbProtocolo.Items.Add("00000000000000 - Nenhum")
            While Not rs.EOF
                cmbProtocolo.Items.Add(Format(rs("id").Value, "00000000000000") & " - " & rs("sigla").Value.ToString)
                rs.MoveNext()
            End While
            ' Selecting index 0 fires SelectedIndexChanged, so carregaProtocolo also runs each
            ' time the list is rebuilt.
            cmbProtocolo.SelectedIndex = 0
        End If
    End Sub

    Private Sub chkEncerrados_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkEncerrados.CheckedChanged
        LocalizaProtocolo()

    End Sub

    ''' <summary>
    ''' Changing the date reloads that day's entries for the technician.
    ''' </summary>
    Private Sub dtInicio_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtInicio.ValueChanged
        LocalizarDet()
    End Sub

    ''' <summary>
    ''' SubItems(4) holds the time_sheet id, and the total row's blank id is skipped.
    ''' </summary>
    Private Sub lt_DoubleClick(sender As Object, e As System.EventArgs) Handles lt.DoubleClick
        For Each item In lt.SelectedItems
            If Not item.SubItems(4).Text = "" Then
                Localizar(item.SubItems(4).Text)
            End If
        Next
    End Sub

    Private Sub btAtualizaProtocolo_Click(sender As System.Object, e As System.EventArgs) Handles btAtualizaProtocolo.Click
        LocalizaProtocolo()
    End Sub

    Private Sub cmbProtocolo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbProtocolo.SelectedIndexChanged
        ' The first 14 characters of the item are the zero-padded protocol id.
        Dim protocolo As String = Mid(cmbProtocolo.SelectedItem, 1, 14)
        carregaProtocolo(protocolo, "")
    End Sub
    ''' <summary>
    ''' Fills the form from a request. The client is loaded first, which rebuilds the requester
    ''' list, so the requester can then be selected. It also picks the system and type and writes a
    ''' description template, followed by the request's own description. The optional descricao is
    ''' appended after the protocol number.
    ''' </summary>
    Sub carregaProtocolo(protocolo As String, Optional descricao As String = "")

        Dim Sql As String = ""
        Dim rs As New Recordset

        Sql = "SELECT id, id_cliente, sigla, id_sistema, nome_sistema, id_solicitante, nome_solicitante, manutencao_desenvolvimento, descricao  "
        Sql += "FROM `solicitacao` "
        Sql = Sql & "WHERE id = '" & protocolo & "'"

        If Consultar(Sql, rs) Then
            If rs.RecordCount > 0 Then
                LocalizarCliente(rs("id_cliente").Value)

                cmbSolicitante.SelectedIndex = cmbSolicitante.FindString(Format(rs("id_solicitante").Value, "00000"))

                LocalizarSistema()
                cmbSistema.SelectedIndex = cmbSistema.FindString(Format(rs("id_sistema").Value, "00000"))

                cmbProtocolo.Text = Format(rs("id").Value, "00000000000000") & " - " & rs("sigla").Value.ToString
                ' The template begins with "Atendimento de " (15 characters). The radio-button
                ' handlers rely on that prefix and on the type word starting at character 16.
                txtDescricao.Text = "Atendimento de "

                If rs("manutencao_desenvolvimento").Value.ToString = "D" Then
                    rbDesenvolvimento.Checked = True
                    txtDescricao.Text += "Desenvolvimento "
                ElseIf rs("manutencao_desenvolvimento").Value.ToString = "MD" Then
                    rbDevEMan.Checked = True
                    txtDescricao.Text += "Manutenção e Desenvolvimento "
                Else
                    rbManutencao.Checked = True
                    txtDescricao.Text += "Manutenção "
                End If
                txtDescricao.Text += "para o protocolo de Nº " & protocolo & " " & descricao
                txtDescricao.Text += vbCrLf & vbCrLf & vbCrLf & vbCrLf
                txtDescricao.Text += "Descrição chamado: " & vbCrLf
                txtDescricao.Text += rs("descricao").Value.ToString
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns "SIM" when the request's status is 'E'. It returns "NÃO" otherwise, including when
    ''' the query fails or the request is not found.
    ''' </summary>
    Private Function chamadoEncerrado(protocolo As String) As String

        Dim Sql As String = ""
        Dim rs As New Recordset

        Sql = "SELECT status "
        Sql += "FROM `solicitacao` "
        Sql = Sql & "WHERE id = '" & protocolo & "'"

        If Consultar(Sql, rs) Then
            If rs.RecordCount > 0 Then
                If rs("status").Value = "E" Then
                    Return "SIM"
                Else
                    Return "NÃO"
                End If
            End If
        End If
        Return "NÃO"
    End Function

    ''' <summary>
    ''' The description is replaced only when it is empty or holds exactly one of the other two
    ''' plain type labels. Any text the user typed is left alone.
    ''' </summary>
    Private Sub rbDesenvolvimento_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles rbDesenvolvimento.MouseClick
        If txtDescricao.Text = "" Or txtDescricao.Text = "Manutenção" Or txtDescricao.Text = "Manutenção e Desenvolvimento" Then
            txtDescricao.Text = "Desenvolvimento"
        End If
    End Sub

    Private Sub rbDevEMan_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles rbDevEMan.MouseClick
        If txtDescricao.Text = "" Or txtDescricao.Text = "Desenvolvimento" Or txtDescricao.Text = "Manutenção" Then
            txtDescricao.Text = "Manutenção e Desenvolvimento"
        ElseIf Mid(txtDescricao.Text, 1, 35) = "Atendimento de Desenvolvimento para" Then
            Mid(txtDescricao.Text, 16) = "Manutenção e Desenvolvimento protocolo"
        ElseIf Mid(txtDescricao.Text, 1, 30) = "Atendimento de Manutenção para" Then
            Mid(txtDescricao.Text, 16) = "Manutenção e Desenvolvimento   N"
        End If
    End Sub

    ''' <summary>
    ''' Uses the same rule as the other type buttons: only an empty description or an exact plain
    ''' label is replaced with "Manutenção".
    ''' </summary>
    Private Sub rbManutencao_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles rbManutencao.MouseClick
        If txtDescricao.Text = "" Or txtDescricao.Text = "Manutenção e Desenvolvimento" Or txtDescricao.Text = "Desenvolvimento" Then
            txtDescricao.Text = "Manutenção"
        End If

    End Sub
End Class
End Namespace
