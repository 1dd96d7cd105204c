Imports HelpDesk

Public Class AtualizacaoTests

    Public Sub New()
        Ambiente.Entrar()
    End Sub

    <Fact>
    Public Sub Atualizacao_do_banco_aplica_os_scripts_novos_em_cada_empresa_uma_vez()
        ' Val gives 0 for an empty or non-numeric setting, so the first script to apply is then
        ' number 0001.
        Dim atual As Integer = CInt(Val(GetConfigPrincipal("versao_bd_almox")))
        Dim versao As Integer = atual + 1
        Dim coluna As String = "teste_" & versao
        ' The first block carries the version already recorded and must be skipped, so no column
        ' `antiga` appears. Only the second, one higher, runs, and it adds a column whose default
        ' 7 the checks read back in row 1.
        Aplicar("--- BEG #" & Format(atual, "0000") & " (já aplicada)" & vbLf &
            "ALTER TABLE `sistema` ADD COLUMN `antiga` INT" & vbLf &
            "--- END" & vbLf &
            "--- BEG #" & Format(versao, "0000") & vbLf &
            "ALTER TABLE `sistema` ADD COLUMN `" & coluna & "` INT DEFAULT 7" & vbLf &
            "--- END" & vbLf)

        Assert.Equal(CStr(versao), GetConfigPrincipal("versao_bd_almox"))
        Assert.Equal(7, CInt(Ambiente.Valor("SELECT `" & coluna & "` FROM sistema WHERE id = 1")))
        Assert.Null(Ambiente.Valor("SELECT column_name FROM information_schema.columns WHERE table_schema = @p0 AND table_name = 'sistema' AND column_name = 'antiga'", Ambiente.BancoEmpresa))
        ' Drops the added column so the table is as before. The recorded version stays raised, and
        ' each run uses a new number and column name.
        Ambiente.Gravar("ALTER TABLE sistema DROP COLUMN `" & coluna & "`")

        ' A script that fails (the table has a column `descricao` already) leaves the version as it was.
        Aplicar("--- BEG #" & Format(versao + 1, "0000") & vbLf &
            "ALTER TABLE `sistema` ADD COLUMN `descricao` INT" & vbLf &
            "--- END" & vbLf)
        Assert.Equal(CStr(versao), GetConfigPrincipal("versao_bd_almox"))
    End Sub

    Private Sub Aplicar(ByVal scripts As String)
        ' The scripts sit beside the program, under the name the program reads.
        Dim arquivo As String = My.Application.Info.DirectoryPath & "\atualizacoes.txt"
        IO.File.WriteAllText(arquivo, scripts)
        Try
            ' The update reads the file while it exists. Finally deletes it even when the update
            ' throws, so no later test or run finds these scripts.
            AtualizaBancoDeDados()
        Finally
            IO.File.Delete(arquivo)
        End Try
    End Sub

End Class
