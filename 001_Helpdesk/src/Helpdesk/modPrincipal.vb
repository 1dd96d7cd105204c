Imports System.Xml
Imports System.Runtime.InteropServices

Namespace HelpDesk
Module modPrincipal

    ''' <summary>
    ''' Prefix matched, with an added underscore, against schema names in AtualizaBancoDeDados, so
    ''' every schema named prefix_something receives each script block.
    ''' </summary>
    Public strPrefixoTabelas As String = "eldarex_helpdesk"
    Public strNomeEmpresa As String = ""
    Public strRazaoSocial As String = ""
    ''' <summary>
    ''' Database name that GravarNovoRastreamento records when the table it is given carries no
    ''' "database." qualifier.
    ''' </summary>
    Public strBancoDados As String = ""

    ' Conexão com o MySQL usado pelo Desktop
    Public mySqlHostName As String = ""
    ''' <summary>
    ''' Host, port, user and password from this group are passed to ConectarBancoUpdate when
    ''' AtualizaBancoDeDados opens each product schema; the schema name then comes from the query,
    ''' not from this group.
    ''' </summary>
    Public mySqlDataBase As String = ""
    Public mySqlUserName As String = ""
    Public mySqlPassWord As String = ""
    Public mySqlConnPort As String = ""

    ''' <summary>
    ''' Connection values for a second MySQL server, initialised here with fixed defaults rather
    ''' than left empty like the desktop group above.
    ''' </summary>
    Public mySqlHostNameWeb As String = "db.suporte.example"
    Public mySqlDataBaseWeb As String = "eldarex_timesheet"
    Public mySqlUserNameWeb As String = "eldarex_ts"
    Public mySqlPassWordWeb As String = "<SENHA>"
    Public mySqlConnPortWeb As String = "3306"

    ''' <summary>
    ''' Logged-in user. GravaRastreamento, GravaErro, GravarHistoricoMedidor, GravarNovoRastreamento
    ''' and CancelarSolicitacoesAutomaticamente read its id, login or nome, so it must be filled
    ''' before any of them runs; otherwise id 0 and an empty login are written.
    ''' </summary>
    Public usuario As TipoUsuario
    Public strRegional As String
    Public intRegional As Integer
    Public intNegocio As Integer
    Public DataAtiva As Date
    Public diretorio_anexo As String

    ''' <summary>
    ''' P/Invoke declaration for the Windows SetWindowTheme function in uxtheme.dll. CharSet.Unicode
    ''' marshals both strings as UTF-16, and the Integer result is the HRESULT, where 0 means
    ''' success.
    ''' </summary>
    <DllImport("uxtheme.dll", EntryPoint:="SetWindowTheme", CharSet:=CharSet.Unicode)>
    Public Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal textSubAppName As String, ByVal textSubIdList As String) As Integer
    End Function

    ''' <summary>
    ''' Session user record held in usuario; the audit and history routines below take id, login and
    ''' nome from it.
    ''' </summary>
    Public Structure TipoUsuario
        Public id As Integer
        Public login As String
        Public senha As String
        Public nome As String
        Public tipoAcesso As String
        Public perfil_menus As Integer
    End Structure

    ''' <summary>
    ''' Looks up one setting by name in the configuracoes table of the current database and converts
    ''' valor according to the stored tipo text. The function has no declared return type, so
    ''' callers get an Object: a String, Integer, Double or Boolean for the known types, or the raw
    ''' field value otherwise. An empty string comes back when the query fails or no row exists, and
    ''' callers such as CancelarSolicitacoesAutomaticamente compare with "" to detect a missing
    ''' setting.
    ''' </summary>
    Public Function GetConfig(ByVal pParametro As String)

        Dim strSql As String = ""
        Dim rsDados As New ADODB.Recordset

        strSql = "SELECT `tipo`, `valor` "
        strSql &= "FROM `configuracoes` "
        strSql &= "WHERE `nome` = '" & pParametro & "' "
        If Consultar(strSql, rsDados) Then
            If rsDados.RecordCount > 0 Then
                ' Only the first returned row is read. The tipo labels must match these Portuguese
                ' strings exactly, accents included, or the raw value falls through to Case Else.
                Select Case rsDados.Fields("tipo").Value
                    Case "String"
                        GetConfig = CStr(rsDados.Fields("valor").Value)
                    Case "Número Inteiro"
                        GetConfig = CInt(rsDados.Fields("valor").Value)
                    Case "Número Real"
                        GetConfig = CDbl(rsDados.Fields("valor").Value)
                    Case "Boolean"
                        ' Only the exact text "True" yields True; "true", "1" or "S" all give
                        ' False.
                        GetConfig = IIf(rsDados.Fields("valor").Value = "True", True, False)
                    Case Else
                        GetConfig = rsDados.Fields("valor").Value
                End Select
            Else
                GetConfig = ""
            End If
        Else
            GetConfig = ""
        End If

    End Function

    ''' <summary>
    ''' Creates or updates one row of configuracoes keyed by nome. It first counts rows with that
    ''' name: zero means an INSERT of all six columns, otherwise an UPDATE of tipo, valor and
    ''' descricao only, so valor_padrao and acesso keep whatever the first insert stored. If the
    ''' count query fails nothing is written.
    ''' </summary>
    Public Sub SetConfig(ByVal pParametro As String, ByVal pTipo As String, ByVal pValor As Object,
                         Optional ByVal pValorPadrao As Object = "", Optional ByVal pDescricao As String = "",
                         Optional ByVal pAcesso As Integer = 0)

        Dim strSql As String = ""
        Dim rsDados As New ADODB.Recordset


        ' MySQL treats backslash as an escape inside quoted literals, so backslashes and single
        ' quotes are both doubled to keep pValor intact inside the '...' literal below. After this
        ' pValor holds a String, whatever type was passed in. Only pValor gets this treatment.
        pValor = Replace(pValor, "\", "\\")
        pValor = Replace(pValor, "'", "''")

        strSql = "SELECT COUNT(*) `qtde` "
        strSql &= "FROM `configuracoes` "
        strSql &= "WHERE `nome` = '" & pParametro & "' "
        If Consultar(strSql, rsDados) Then
            If rsDados.RecordCount > 0 Then
                If Not rsDados.Fields("qtde").Value > 0 Then
                    strSql = "INSERT INTO `configuracoes` SET "
                    strSql &= "`nome` = '" & pParametro & "', "
                    strSql &= "`tipo` = '" & pTipo & "', "
                    strSql &= "`valor` = '" & pValor & "', "
                    strSql &= "`valor_padrao` = '" & pValorPadrao & "', "
                    strSql &= "`descricao` = '" & pDescricao & "', "
                    strSql &= "`acesso` = " & pAcesso & " "
                    Executar(strSql)
                Else
                    strSql = "UPDATE `configuracoes` SET "
                    strSql &= "`tipo` = '" & pTipo & "', "
                    strSql &= "`valor` = '" & pValor & "', "
                    strSql &= "`descricao` = '" & pDescricao & "' "
                    strSql &= "WHERE `nome` = '" & pParametro & "' "
                    Executar(strSql)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads a value by parametro from the configuracao table of the shared schema. ToString turns
    ''' a NULL field into an empty string, so callers cannot tell a NULL, a missing row and a failed
    ''' query apart: all three give "".
    ''' </summary>
    Public Function GetConfigPrincipal(parametro As String) As String

        Dim strSql As String = ""
        Dim rsDados As New ADODB.Recordset

        strSql = "SELECT `valor` "
        strSql &= "FROM `eldarex_nss`.`configuracao` "
        strSql &= "WHERE `parametro` = '" & parametro & "' "
        If Consultar(strSql, rsDados) Then
            If rsDados.RecordCount > 0 Then
                GetConfigPrincipal = rsDados.Fields("valor").Value.ToString
            Else
                GetConfigPrincipal = ""
            End If
        Else
            GetConfigPrincipal = ""
        End If

    End Function

    ''' <summary>
    ''' Upserts a parameter in the shared configuracao table. Unlike SetConfig, the result of
    ''' Consultar is not checked; the branch depends only on RecordCount. The description is written
    ''' only on insert and only when non-empty, so an existing row keeps its description.
    ''' AtualizaBancoDeDados uses this to record the last applied script version.
    ''' </summary>
    Public Sub setConfigPrincipal(parametro As String, valor As String, Optional descricao As String = "")

        Dim strSql As String = ""
        Dim rsDados As New ADODB.Recordset


        ' Same escaping as SetConfig: backslashes and single quotes are doubled so the value
        ' survives inside the quoted SQL literal.
        valor = Replace(valor, "\", "\\")
        valor = Replace(valor, "'", "''")

        strSql = "SELECT `valor` FROM `eldarex_nss`.`configuracao` WHERE `parametro` = '" & parametro & "' "
        Consultar(strSql, rsDados)

        If rsDados.RecordCount > 0 Then
            strSql = "UPDATE `eldarex_nss`.`configuracao` SET "
            strSql &= "`valor` = '" & valor & "'"
            strSql &= "WHERE `parametro` = '" & parametro & "' "
            Executar(strSql)
        Else
            strSql = "INSERT INTO `eldarex_nss`.`configuracao` SET "
            strSql &= "`parametro` = '" & parametro & "', "
            strSql &= "`valor` = '" & valor & "' "
            If descricao <> "" Then strSql &= ", `descricao` = '" & descricao & "' "
            Executar(strSql)
        End If

    End Sub

    ''' <summary>
    ''' Reversible byte flip: each character with a code below 128 is shifted up by 128 and each one
    ''' above 128 is shifted down, so applying Crypt twice returns the original text. Example: "A"
    ''' (65) becomes Chr(193), and Chr(193) becomes "A" again. Asc and Chr use the system ANSI code
    ''' page, so results depend on it.
    ''' </summary>
    Public Function Crypt(ByVal Texto As String) As String

        'Faz a encriptação do texto com o caracter mais baixo da tabela ASC
        Dim Result As String
        Dim Aux As Integer

        Result = ""
        For Aux = 1 To Len(Texto)
            If (Asc(Mid(Texto, Aux, 1)) < 128) Then
                Result = Asc(Mid(Texto, Aux, 1)) + 128
            ElseIf (Asc(Mid(Texto, Aux, 1)) > 128) Then
                Result = Asc(Mid(Texto, Aux, 1)) - 128
            End If
            ' The Mid statement overwrites the character in place in Texto. Texto is the ByVal
            ' copy, so the caller's string is unchanged and the result comes back through Return.
            Mid(Texto, Aux, 1) = Chr(Result)
        Next Aux
        Return Texto

    End Function

    ''' <summary>
    ''' Appends an audit row for the current user. The description is escaped for the quoted literal
    ''' and then passed through MySQL's ENCODE with a fixed key string, so it is stored as binary
    ''' and reading it back needs DECODE with the same key. The timestamp comes from the client
    ''' clock, not the server's.
    ''' </summary>
    Public Sub GravaRastreamento(descricao As String)

        Dim strSql As String = ""

        strSql = "INSERT INTO `rastreamento` SET "
        strSql &= "`cod_usuario` = " & usuario.id & ", "
        strSql &= "`login_usuario` = '" & usuario.login & "', "
        strSql &= "`descricao` = encode('" & Replace(Replace(descricao, "\", "\\"), "'", "''") & "','<CHAVE_RASTREAMENTO>'), "
        strSql &= "`data` = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' "
        Executar(strSql)

    End Sub

    ''' <summary>
    ''' Logs an error to the erro table of the current database, creating the table first on every
    ''' call so logging works in a schema that never had it. The message and optional SQL text are
    ''' stored with quotes escaped as \' (backslash style, unlike the doubled quotes used
    ''' elsewhere), together with the active form's name and the current user.
    ''' </summary>
    Public Sub GravaErro(descricao As String, Optional str_sql As String = "")

        Dim strSql As String = ""

        strSql = "CREATE TABLE IF NOT EXISTS `erro` ("
        strSql &= "`id` DOUBLE NOT NULL AUTO_INCREMENT,"
        strSql &= "`data` DATE NOT NULL,"
        strSql &= "`descricao` LONGTEXT,"
        strSql &= "`sql` LONGTEXT,"
        strSql &= "`form` LONGTEXT,"
        strSql &= "`cod_usuario` DOUBLE DEFAULT NULL,"
        strSql &= "`login_usuario` VARCHAR(100) DEFAULT NULL,"
        strSql &= "PRIMARY KEY  (`id`)"
        ' AUTO_INCREMENT=19 only sets the starting id when the table is first created; IF NOT
        ' EXISTS makes later calls a no-op.
        strSql &= ") ENGINE=INNODB AUTO_INCREMENT=19 DEFAULT CHARSET=latin1"
        Executar(strSql)

        strSql = "INSERT INTO `erro` SET "
        strSql &= "`cod_usuario` = " & usuario.id & ", "
        strSql &= "`login_usuario` = '" & usuario.login & "', "
        strSql &= "`descricao` = '" & Replace(descricao, "'", "\'") & "', "
        ' Form.ActiveForm is Nothing when no form of the application has focus, so .Name throws;
        ' the Catch then stores an empty form name instead of losing the log entry.
        Try
            strSql &= "`form`='" & Form.ActiveForm.Name & "',"
        Catch ex As Exception
            strSql &= "`form`='',"
        End Try
        strSql &= "`sql`='" & Replace(str_sql, "'", "\'") & "',"
        strSql &= "`data` = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' "
        Executar(strSql)

    End Sub

    ''' <summary>
    ''' Validates a Brazilian CNPJ by its two check digits. Non-digits are stripped first, so masked
    ''' input works, and anything not 14 digits long is rejected. Pass I=5 weights the first 12
    ''' digits starting at 5, and pass I=6 weights the first 13 starting at 6. Each sum is taken mod
    ''' 11: a remainder of 0 or 1 gives digit 0, otherwise the digit is 11 minus the remainder.
    ''' </summary>
    Public Function IsCnpjValido(ByVal pCnpj As String) As Boolean

        Dim iResto As Integer = 0
        Dim lngAcumulador As Long = 0
        Dim iMultiplicador As Integer = 0
        Dim iValidador1 As Integer = 0
        Dim iValidador2 As Integer = 0
        Dim I As Integer = 0

        IsCnpjValido = False

        pCnpj = GetNumericFromString(pCnpj)

        If pCnpj.Length <> 14 Then Exit Function

        For I = 5 To 6

            lngAcumulador = 0
            iMultiplicador = I

            For J As Integer = 1 To I + 7

                lngAcumulador = lngAcumulador + Val(Mid(pCnpj, J, 1)) * iMultiplicador
                ' After weight 2 the next weight is 9, giving 5,4,3,2,9,8,7,6,5,4,3,2 for the
                ' first pass.
                iMultiplicador = IIf(iMultiplicador > 2, iMultiplicador - 1, 9)
            Next J

            lngAcumulador = lngAcumulador Mod 11

            If I = 5 Then iValidador1 = IIf(lngAcumulador > 1, 11 - lngAcumulador, 0)
            If I = 6 Then iValidador2 = IIf(lngAcumulador > 1, 11 - lngAcumulador, 0)

        Next I

        ' & binds tighter than =, so the two computed digits are joined as text and compared with
        ' the last two characters. Example 11.222.333/0001-81: the first sum is 102, 102 mod 11 =
        ' 3, giving digit 8; the second sum is 120, remainder 10, giving digit 1; "81" matches.
        If iValidador1 & iValidador2 = Right(pCnpj, 2) Then
            IsCnpjValido = True
        Else
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Validates a CPF by its two check digits after stripping non-digits; only 11-digit input is
    ''' checked. The first digit uses weights 10 down to 2 over digits 1–9, and the second uses
    ''' weights 11 down to 2 over digits 1–10; in both, the digit is 11 minus the sum mod 11, with
    ''' 10 or 11 mapped to 0. Example 111.444.777-35: the first sum is 162, remainder 8, 11-8 = 3;
    ''' the second sum is 204, remainder 6, 11-6 = 5.
    ''' </summary>
    Public Function IsCpfValido(ByVal pCpf As String) As Boolean

        pCpf = GetNumericFromString(pCpf)

        If pCpf.Length <> 11 Then
            Return False
        End If

        Dim _Soma As Integer
        Dim _Resto As Integer
        _Soma = 0

        For I As Integer = 1 To 9
            _Soma = _Soma + Val(Mid(pCpf, I, 1)) * (11 - I)
        Next
        ' _Soma - Int(_Soma / 11) * 11 is the remainder of division by 11.
        _Resto = 11 - (_Soma - Int(_Soma / 11) * 11)

        If _Resto = 10 Or _Resto = 11 Then _Resto = 0

        If _Resto <> Val(Mid(pCpf, 10, 1)) Then
            Return False
        End If

        _Soma = 0

        For I = 1 To 10
            _Soma = _Soma + Val(Mid(pCpf, I, 1)) * (12 - I)
        Next

        _Resto = 11 - (_Soma - Int(_Soma / 11) * 11)

        If _Resto = 10 Or _Resto = 11 Then _Resto = 0

        If _Resto <> Val(Mid(pCpf, 11, 1)) Then Return False

        Return True

    End Function

    ''' <summary>
    ''' Returns the number of days in a month. DateSerial rolls month 13 into January of the next
    ''' year, and day 0 of a month into the last day of the previous one, so taking the day before
    ''' the 1st of the following month gives the answer. Month 2 in a leap year yields 29, and month
    ''' 12 yields 31.
    ''' </summary>
    Public Function getUltimoDiaMes(ByVal mes As Integer, ByVal ano As Integer) As Integer
        Dim lastDayThisMonth As Date

        lastDayThisMonth = DateSerial(ano, mes + 1, 1)
        getUltimoDiaMes = DateAndTime.Day(DateSerial(Year(lastDayThisMonth), Month(lastDayThisMonth), DateAndTime.Day(lastDayThisMonth) - 1))
    End Function

    ''' <summary>
    ''' Releases one runtime-callable-wrapper reference on a COM object through
    ''' Marshal.ReleaseComObject. Any exception, such as passing an object that is not a COM
    ''' wrapper, is swallowed. Setting obj to Nothing clears only this ByVal parameter, not the
    ''' caller's variable.
    ''' </summary>
    Public Sub releaseObjetoCOM(ByVal obj As Object)
        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(obj)
        Catch ex As Exception
        Finally
            obj = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Title-cases text word by word, splitting on spaces. Words longer than two letters get an
    ''' upper-case first letter and a lower-case rest, and one-letter words become upper case.
    ''' Two-letter words become lower case unless the second character is a period, in which case
    ''' they are upper-cased. Example: "MANUTENÇÃO DE SISTEMA" gives "Manutenção de Sistema".
    ''' </summary>
    Public Function firstToUpper(entrada As String) As String

        Dim Saida = ""
        Dim Palavra = ""
        For I = 1 To entrada.Length
            While Mid(entrada, I, 1) <> " " And I <= entrada.Length
                Palavra += Mid(entrada, I, 1)
                I += 1
            End While

            If Palavra.Length > 0 Then
                If Palavra.Length > 2 Then
                    Palavra = UCase(Mid(Palavra, 1, 1)) & LCase(Mid(Palavra, 2))
                ElseIf Palavra.Length = 2 Then
                    If Mid(Palavra, 2, 1) = "." Then
                        Palavra = UCase(Palavra)
                    Else
                        Palavra = LCase(Palavra)
                    End If
                ElseIf Palavra.Length = 1 Then
                    Palavra = UCase(Palavra)
                Else
                    Palavra = LCase(Palavra)
                End If
            End If
            ' A space is added only when the word ended before the last position, so the last word
            ' gets none and a single trailing space in the input is dropped.
            If I < entrada.Length Then
                Saida += Palavra & " "
            Else
                Saida += Palavra
            End If

            Palavra = ""
        Next

        Return Saida

    End Function

    'Centraliza um formulário 
    Public Sub centerFormByOwner(ByRef pForm As Form, ByRef pOwner As Form)
        ' Centres pForm over pOwner in screen coordinates. An owner at Left 100 with Width 800 and
        ' a form 400 wide gives Left = 400 - 200 + 100 = 300; the same is done vertically.
        pForm.Left = CInt((pOwner.Width / 2) - (pForm.Width / 2) + pOwner.Left)
        pForm.Top = CInt((pOwner.Height / 2) - (pForm.Height / 2) + pOwner.Top)
    End Sub

    ''' <summary>
    ''' KeyPress filter for integer fields: the caller passes the typed character by reference and
    ''' gets it back cleared when it must be rejected. Digits and backspace (ChrW(8)) pass
    ''' unchanged. A minus sign is kept only when pNegativo is True and the box is still empty, so
    ''' it can only be the first character. Assigning "" to a Char yields the null character, which
    ''' is how rejection is signalled.
    ''' </summary>
    Public Sub SomenteInteger(ByRef pKeyChar As Char, ByRef pTextBox As TextBox, ByVal pNegativo As Boolean)
        If pKeyChar < "0" Or pKeyChar > "9" Then
            If (Not pKeyChar = "-") And Not pKeyChar = ChrW(8) Then
                pKeyChar = ""
                Exit Sub
            End If
            ' Backspace leaves here unchanged; only "-" goes on to the sign checks.
            If Not (pKeyChar = "-") Then Exit Sub
            'Se o caracter digitado for  "-"
            If pNegativo Then
                If pTextBox.Text = "" Then
                    pKeyChar = "-"
                    Exit Sub
                End If
                If pTextBox.Text.Length > 0 Then
                    pKeyChar = ""
                    Exit Sub
                End If
            End If
            pKeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' KeyPress filter for decimal fields that use a comma as separator. Digits and backspace pass,
    ''' and a typed period is turned into a comma. A comma in an empty box becomes "0," written
    ''' directly with the caret at the end, and a second comma is rejected. A minus sign follows the
    ''' same rules as in SomenteInteger. Example: typing "." in an empty box leaves "0," in it.
    ''' </summary>
    Public Sub somenteDouble(ByRef pKeyAscii As Char, ByRef pTextBox As TextBox, ByVal pNegativo As Boolean)

        If pKeyAscii < "0" Or pKeyAscii > "9" Then
            If (Not (pKeyAscii = "." Or pKeyAscii = "," Or pKeyAscii = "-")) And pKeyAscii <> ChrW(8) Then
                pKeyAscii = ""
                Exit Sub
            End If
            If pKeyAscii = "." Then pKeyAscii = ","
            If pKeyAscii = "," Then
                ' Only the whole text is checked, not the caret position or selection.
                If pTextBox.Text = "" Then
                    pTextBox.Text = "0,"
                    pTextBox.SelectionStart = pTextBox.Text.Length
                    pKeyAscii = ""
                End If
                ' After the "0," insertion above, the text already contains a comma, so this check
                ' also clears the character in that case.
                If pTextBox.Text.Contains(",") Then
                    pKeyAscii = ""
                End If
            End If

            If pKeyAscii = "-" Then
                'Se o caracter for  "-"
                If pNegativo Then
                    If pTextBox.Text = "" Then
                        pKeyAscii = "-"
                        Exit Sub
                    End If
                    If pTextBox.Text.Length > 0 Then
                        pKeyAscii = ""
                        Exit Sub
                    End If
                End If
                pKeyAscii = ""
            End If

        End If
    End Sub

    ''' <summary>
    ''' Spells out an amount in Brazilian Portuguese words for Reais and Centavos. Str gives the
    ''' number with a period as decimal separator regardless of culture. The integer part is split
    ''' into three-digit groups from the right, each group is spelled by Centena and followed by its
    ''' scale word (Mil, Milhão, Bilhão, Trilhão), and the connectors "e" and "de" are chosen from
    ''' which lower groups are zero. The cents are spelled by Dezena. Zero returns an empty string.
    ''' Example: 1500 gives "Um Mil e Quinhentos Reais".
    ''' </summary>
    Public Function Extenso(ByVal NumValor As Double) As String

        Dim Unid(9) As String
        Dim ExtensoMil(9) As String
        Dim ExtensoMilPlural(9) As String
        Dim Parte(9) As String

        Dim TemMil As Integer
        Dim Separador As String
        Dim Result As String
        Dim Num As String
        Dim Pos As Integer
        Dim NumCentavos As Object
        Dim Flag As Integer
        Dim I As Integer
        Dim Passe As String
        Dim PassePlural As String
        Dim TotalParte As Integer

        If NumValor = 0 Or IsDBNull(NumValor) Then Return ("")

        ExtensoMil(2) = " Mil "
        ExtensoMil(3) = " Milhão "
        ExtensoMil(4) = " Bilhão "
        ExtensoMil(5) = " Trilhão "

        ExtensoMilPlural(2) = " Mil e "
        ExtensoMilPlural(3) = " Milhões "
        ExtensoMilPlural(4) = " Bilhões "
        ExtensoMilPlural(5) = " Trilhões "

        Result = ""
        Num = Trim(Str(NumValor))
        Pos = InStr(Trim(Num), ".")
        ' Separador holds the integer digits and is consumed group by group below; TemMil starts
        ' as its length.
        Separador = Trim(Left(Num, IIf(Pos = 0, Len(Num), Pos - 1)))

        TemMil = Len(Separador)
        ' The cents text is everything after the period: for "123.45" Pos is 4 and the length 6,
        ' so the two characters "45" are taken. With no period the cents text is empty.
        NumCentavos = Trim(Right(Num, IIf(Pos = 0, 0, Math.Abs(Pos - Len(Num)))))

        ' Str can give more than two decimals, so three or four are rounded to two. With four,
        ' "4567" has a last pair of 67, which is above 50, giving Int(45.67) + 1 = 46, or "46";
        ' "4549" keeps "45".
        If Len(NumCentavos) = 4 Then
            If Val(Right(NumCentavos, 2)) > 50 Then
                NumCentavos = Format(Int(Val(NumCentavos) / 100) + 1, "00")
            Else
                NumCentavos = Left(NumCentavos, 2)
            End If
        End If
        ' With three, "456" gives 45.6 + 0.1 = 45.7, which the "00" format rounds to "46"; a last
        ' digit of 5 or less just keeps the first two.
        If Len(NumCentavos) = 3 Then
            If Val(Right(NumCentavos, 1)) > 5 Then
                NumCentavos = Format(Val(NumCentavos / 10) + 0.1, "00")
            Else
                NumCentavos = Left(NumCentavos, 2)
            End If
        End If
        ' A single decimal digit is tenths, so "5" (from 0.5) becomes "50" cents; Dezena also
        ' needs two characters.
        If Len(NumCentavos) = 1 Then NumCentavos = NumCentavos & "0"

        ' TotalParte is the number of three-digit groups, the length divided by 3 and rounded up:
        ' 7 digits give 3.
        If TemMil Mod 3 = 0 Then
            TotalParte = TemMil \ 3
        Else
            TotalParte = TemMil \ 3 + 1
        End If

        Flag = 1

        ' Splits from the right: for 1234567, Parte(1)="567", Parte(2)="234" and Parte(3)="1". The
        ' highest group may have fewer than three digits.
        While (TemMil > 0)

            Parte(Flag) = IIf(TemMil > 3, Right(Separador, 3), Trim(Separador))
            Separador = IIf(TemMil > 3, Left(Separador, IIf(TemMil < 3, 3, TemMil) - 3), "")
            TemMil = Len(Separador)
            Flag = Flag + 1
        End While

        ' Unid(n) is the text of groups n down to 1, i.e. the whole value below the next higher
        ' group (Unid(2)="234567" in the example above). It is used to test whether everything
        ' below a scale word is zero.
        Unid(1) = Parte(1)

        Flag = 2
        While (Flag <= TotalParte)
            Unid(Flag) = Parte(Flag) + Unid(Flag - 1)
            Flag = Flag + 1
        End While

        Flag = TotalParte

        ' Walks from the highest group down, adjusting each group's scale word before appending
        ' it.
        While (Flag >= 1)
            ' Million and above take the plural when the group exceeds 1, so 2000000 gets "
            ' Milhões ".
            If Flag > 2 And Val(Parte(Flag)) > 1 Then
                ExtensoMil(Flag) = ExtensoMilPlural(Flag)
            End If

            ' For thousands, " Mil e " is used when the units group is a round hundred or below
            ' 100 and there are no cents, as in "Um Mil e Quinhentos". The trailing space is
            ' trimmed when the units group is zero, giving "Dois Mil" followed by " Reais".
            If Flag = 2 Then

                If Val(Parte(1)) > 0 Then

                    If (Right(Parte(1), 2) = "00" Or Val(Parte(1)) < 100) And Val(NumCentavos) = 0 Then
                        ExtensoMil(Flag) = ExtensoMilPlural(Flag)
                    End If

                    If Val(Parte(Flag)) = 0 Then ExtensoMil(Flag) = "e"
                End If

                If Val(Parte(1)) = 0 Then ExtensoMil(Flag) = RTrim(ExtensoMil(Flag))
            End If

            ' For million and above, "de" is appended when everything below is zero, giving "Um
            ' Milhão de Reais" for 1000000. Otherwise, when there are no cents, the branches below
            ' append "e " to a scale word chosen by which of groups 1 to 4 are zero.
            If Flag > 2 Then
                If Val(Unid(Flag - 1)) = 0 Then
                    ExtensoMil(Flag) = ExtensoMil(Flag) & "de"
                Else
                    If Val(NumCentavos) = 0 Then
                        If Val(Unid(2)) = 0 Then
                            If Val(Parte(3)) > 0 And Val(Parte(4)) > 0 Then ExtensoMil(4) = ExtensoMil(4) & "e "
                            If Val(Parte(3)) > 0 And Val(Parte(4)) = 0 Then ExtensoMil(5) = ExtensoMil(5) & "e "
                            If Val(Parte(3)) = 0 And Val(Parte(4)) > 0 Then ExtensoMil(5) = ExtensoMil(5) & "e "
                        End If

                        If Val(Parte(2)) > 0 And Val(Parte(1)) = 0 Then
                            If Right(Parte(2), 2) = "00" Or Val(Parte(2)) < 100 Then
                                If Val(Parte(3)) > 0 Then ExtensoMil(3) = ExtensoMil(3) & "e "
                                If Val(Parte(3)) = 0 And Val(Parte(4)) > 0 Then ExtensoMil(4) = ExtensoMil(4) & "e "
                                If Val(Parte(3)) = 0 And Val(Parte(4)) = 0 Then ExtensoMil(5) = ExtensoMil(5) & "e "
                            End If
                        End If

                        If Val(Parte(2)) = 0 And Val(Parte(1)) > 0 Then
                            If Right(Parte(1), 2) = "00" Or Val(Parte(1)) < 100 Then
                                If Val(Parte(3)) > 0 Then ExtensoMil(3) = ExtensoMil(3) & "e "
                                If Val(Parte(3)) = 0 And Val(Parte(4)) > 0 Then ExtensoMil(4) = ExtensoMil(4) & "e "
                                If Val(Parte(3)) = 0 And Val(Parte(4)) = 0 Then ExtensoMil(5) = ExtensoMil(5) & "e "
                            End If
                        End If
                    End If
                End If
            End If

            Passe = Centena(Parte(Flag))
            Result = Result & Passe

            ' A group of zeros spells as "", and its scale word is then skipped, so 1000500 gets
            ' no " Mil ".
            If Passe <> "" Then Result = Result & ExtensoMil(Flag)

            Flag = Flag - 1
        End While

        ' Dezena("00") returns "". The suffix below uses the singular Centavo only for exactly 1
        ' cent.
        PassePlural = CStr(Dezena(NumCentavos))

        ' The suffix depends on the integer part. An integer part of 0 gives only the cents
        ' ("Vinte e Cinco Centavos" for 0.25); 1 gives Real and more than 1 gives Reais, each
        ' followed by "e" and the cents when there are any.
        If Int(NumValor) = 0 Then
            Result = Result & PassePlural & IIf(Val(NumCentavos) > 1, " Centavos", " Centavo")
        End If

        If Int(NumValor) = 1 Then
            If Val(NumCentavos) = 0 Then
                Result = Result & " Real"
            Else
                Result = Result & " Real e " & PassePlural & IIf(Val(NumCentavos) > 1, " Centavos", " Centavo")
            End If
        End If

        If Int(NumValor) > 1 Then
            If Val(NumCentavos) = 0 Then
                Result = Result & " Reais"
            Else
                Result = Result & " Reais e " & IIf(Val(NumCentavos) > 1, PassePlural & " Centavos", PassePlural & " Centavo")
            End If
        End If

        Return Result

    End Function

    ''' <summary>
    ''' Spells a two-character number from "00" to "99". A leading 1 selects the teens. Otherwise
    ''' the tens word is followed by "e " and the units word, or has its trailing space trimmed when
    ''' the units digit is 0. Examples: "15" gives "Quinze", "30" gives "Trinta", "47" gives
    ''' "Quarenta e Sete" and "07" gives "Sete". A single-character input is read as both tens and
    ''' units, so callers pad to two characters first.
    ''' </summary>
    Public Function Dezena(ByVal TxtDezena As Object)
        Dim Text As String = ""
        Dim Var As Integer

        If (Val(Left(CStr(TxtDezena), 1)) = 1) Then
            Select Case Val(TxtDezena)
                Case 10 : Text = "Dez"
                Case 11 : Text = "Onze"
                Case 12 : Text = "Doze"
                Case 13 : Text = "Treze"
                Case 14 : Text = "Quatorze"
                Case 15 : Text = "Quinze"
                Case 16 : Text = "Dezesseis"
                Case 17 : Text = "Dezessete"
                Case 18 : Text = "Dezoito"
                Case 19 : Text = "Dezenove"
                Case Else
            End Select
        Else
            Select Case Val(Left(CStr(TxtDezena), 1))
                Case 2 : Text = "Vinte "
                Case 3 : Text = "Trinta "
                Case 4 : Text = "Quarenta "
                Case 5 : Text = "Cinquenta "
                Case 6 : Text = "Sessenta "
                Case 7 : Text = "Setenta "
                Case 8 : Text = "Oitenta "
                Case 9 : Text = "Noventa "
                Case Else
            End Select

            Var = Val(Right(CStr(TxtDezena), 1))

            If Val(Left(CStr(TxtDezena), 1)) <> 0 Then
                If Var <> 0 Then
                    Text = Text & "e "
                Else
                    Text = Left(Text, Len(Text) - 1)
                End If
            End If
            Text = Text & Unidade(Right(CStr(TxtDezena), 1))
        End If
        Return Text

    End Function

    ''' <summary>
    ''' Spells a group of one to three digits. For three digits the hundreds word comes first ("Cem"
    ''' for exactly 100, "Cento" for any other 1xx), followed by "e " when the last two digits are
    ''' not "00". NumText is then cut to those two digits so the next loop pass hands them to
    ''' Dezena; a single digit goes to Unidade. Example: "115" gives "Cento e Quinze", "050" gives
    ''' "Cinquenta", and zero gives "".
    ''' </summary>
    Public Function Centena(ByVal NumText As Object)
        Dim Text As String = ""
        Dim Cont As Integer

        If Val(NumText) > 0 Then

            ' The loop bound is fixed at the starting length, but the Select uses the current
            ' length. A three-digit group therefore passes through Case 3 and then Case 2, and the
            ' third pass matches nothing once NumText is "".
            For Cont = 1 To Len(NumText)
                Select Case Len(NumText)
                    Case 3
                        If Val(NumText) > 99 Then

                            Select Case Val(Left(CStr(NumText), 1))
                                Case 1 : If Right(CStr(NumText), 2) = "00" Then Text = "Cem " Else Text = "Cento "
                                Case 2 : Text = "Duzentos "
                                Case 3 : Text = "Trezentos "
                                Case 4 : Text = "Quatrocentos "
                                Case 5 : Text = "Quinhentos "
                                Case 6 : Text = "Seiscentos "
                                Case 7 : Text = "Setecentos "
                                Case 8 : Text = "Oitocentos "
                                Case Else : Text = "Novecentos "
                            End Select

                            ' Right(...) > "00" is a string comparison, true for any two digits
                            ' other than "00".
                            Text = IIf(Right(CStr(NumText), 2) > "00", Text & "e ", Left(Text, Len(Text) - 1))
                        End If

                        NumText = Right(CStr(NumText), 2)

                    Case 2
                        Text = Text & Dezena(NumText)
                        NumText = ""

                    Case 1
                        Text = Unidade(NumText)
                End Select
            Next Cont

        End If
        Return Text

    End Function

    ''' <summary>
    ''' Spells one digit from 1 to 9. Zero and anything else give "", which lets Dezena and Centena
    ''' skip zero units.
    ''' </summary>
    Public Function Unidade(ByVal TxtUnidade As Object)

        Select Case Val(TxtUnidade)
            Case 1 : Return "Um"
            Case 2 : Return "Dois"
            Case 3 : Return "Três"
            Case 4 : Return "Quatro"
            Case 5 : Return "Cinco"
            Case 6 : Return "Seis"
            Case 7 : Return "Sete"
            Case 8 : Return "Oito"
            Case 9 : Return "Nove"
        End Select
        Return ""
    End Function

    'Remove caracteres especiais
    Public Function removeSpecialChar(ByVal strString As String) As String
        Dim strComAcentos As String
        Dim strSemAcentos As String
        Dim strTexto As String
        Dim strNovoTexto As String
        Dim intPosicao As Integer

        'Campos com e sem acentos
        strComAcentos = "àáâãäèéêëìíîïòóôõöùúûüÀÁÂÃÄÈÉÊËÌÍÎÒÓÔÕÖÙÚÛÜçÇñÑºª"
        ' The two strings are parallel: the character at position n of strComAcentos maps to
        ' position n here. Both must be edited together and keep the same length, 49. Ï is not in
        ' the list and stays as it is.
        strSemAcentos = "aaaaaeeeeiiiiooooouuuuAAAAAEEEEIIIOOOOOUUUUcCnNoa"

        strNovoTexto = ""
        strTexto = ""
        intPosicao = 0

        If strString <> "" Then
            For r = 1 To Len(strString)
                strTexto = Mid(strString, r, 1)
                intPosicao = InStr(strComAcentos, strTexto)
                If intPosicao > 0 Then
                    strTexto = Mid(strSemAcentos, intPosicao, 1)
                End If
                strNovoTexto = strNovoTexto & strTexto
            Next
            removeSpecialChar = strNovoTexto
        Else
            removeSpecialChar = strString
        End If


    End Function

    ''' <summary>
    ''' Builds the recordset for report headers: every column of every empresa row, plus three
    ''' literal columns carrying the report name, the regional and the optional screen name. Returns
    ''' Nothing when empresa has no rows; the Consultar result itself is not checked.
    ''' </summary>
    Public Function getCabecalhoRelatorio(ByVal strNomeRelatorio As String, ByVal strRegional As String, Optional ByVal tela As String = "") As ADODB.Recordset
        Dim strSql As String
        Dim rsEmpresa As New ADODB.Recordset

        strSql = "SELECT *, '" & strNomeRelatorio & "' AS `nome_relatorio`, '" & strRegional & "' AS `regional`, '" & tela & "' as tela FROM `empresa` "

        Consultar(strSql, rsEmpresa)
        If rsEmpresa.RecordCount > 0 Then
            getCabecalhoRelatorio = rsEmpresa
        Else
            getCabecalhoRelatorio = Nothing
        End If

    End Function

    ''' <summary>
    ''' Sets Checked on every item; the three helpers below do the same, or the reverse, for
    ''' ListView and CheckedListBox.
    ''' </summary>
    Public Sub checkAllListViewItens(ByRef lvListView As ListView)
        For I As Integer = 0 To lvListView.Items.Count - 1
            lvListView.Items(I).Checked = True
        Next
    End Sub

    Public Sub unCheckAllListViewItens(ByRef lvListView As ListView)
        For I As Integer = 0 To lvListView.Items.Count - 1
            lvListView.Items(I).Checked = False
        Next
    End Sub

    Public Sub checkAllListBoxItens(ByRef clbListBox As CheckedListBox)
        For I As Integer = 0 To clbListBox.Items.Count - 1
            clbListBox.SetItemChecked(I, True)
        Next
    End Sub

    Public Sub unCheckAllListBoxItens(ByRef clbListBox As CheckedListBox)
        For I As Integer = 0 To clbListBox.Items.Count - 1
            clbListBox.SetItemChecked(I, False)
        Next
    End Sub

    ''' <summary>
    ''' Expands the historico template of a natureza. [NRDOCTO] is replaced when a document number
    ''' is given, and [VALOR] when valor is not zero, using the Standard format (two decimals with
    ''' group separators). [DATA] is replaced on every call, since a String parameter is never
    ''' DBNull. Returns "" when the natureza is missing or the query fails.
    ''' </summary>
    Public Function getHistorico(id_natureza As Double, Optional ByVal nrdocto As String = "", Optional ByVal valor As Double = 0, Optional ByVal data As String = "") As String

        Dim sSQL As String = ""
        Dim sHistorico As String = ""
        Dim rsNatureza As New ADODB.Recordset

        sSQL = "select historico from natureza where id=" & id_natureza
        If Consultar(sSQL, rsNatureza) Then
            If rsNatureza.RecordCount > 0 Then
                sHistorico = rsNatureza.Fields("historico").Value
                If nrdocto <> "" Then sHistorico = Replace(sHistorico, "[NRDOCTO]", nrdocto)
                If Not IsDBNull(data) Then sHistorico = Replace(sHistorico, "[DATA]", Format(data, "dd/MM/yyyy"))
                If Not valor = 0 Then sHistorico = Replace(sHistorico, "[VALOR]", Format(valor, "Standard"))
                getHistorico = sHistorico
            Else
                getHistorico = ""
            End If
        Else
            getHistorico = ""
        End If

    End Function

    Public Sub CarregaRegional(ByRef cmb As ComboBox, modo As Byte)

        Dim strSql As String = ""
        Dim rsRegional As New ADODB.Recordset

        cmb.Items.Clear()

        strSql = "select * from regional"
        If Consultar(strSql, rsRegional) Then
            If rsRegional.RecordCount > 0 Then
                If modo = 3 Then
                    cmb.Items.Add("XX - Todos")
                End If
                While Not rsRegional.EOF
                    If modo = 1 Or modo = 3 Then
                        cmb.Items.Add(Format(rsRegional.Fields("id").Value, "00") & " - " & rsRegional.Fields("descricao").Value)
                    Else
                        cmb.Items.Add(rsRegional.Fields("descricao").Value)
                    End If
                    rsRegional.MoveNext()
                End While
                cmb.SelectedIndex = 0
            End If
            rsRegional.Close()
        End If

    End Sub

    Public Sub CarregaAlmox(ByRef cmb As ComboBox, modo As Byte, Optional estocado As Boolean = True)

        Dim strSql As String = ""
        Dim rsLocais As New ADODB.Recordset

        cmb.Items.Clear()


        strSql = "select * from almox where estocado=" & estocado & " order by id desc"
        If Consultar(strSql, rsLocais) Then
            If rsLocais.RecordCount > 0 Then
                If modo = 3 Then
                    cmb.Items.Add("XX - Todos")
                End If
                While Not rsLocais.EOF
                    If modo = 1 Or modo = 3 Then
                        cmb.Items.Add(rsLocais.Fields("id").Value & " - " & rsLocais.Fields("descricao").Value)
                    ElseIf modo = 2 Then
                        cmb.Items.Add(rsLocais.Fields("descricao").Value)
                    ElseIf modo = 4 Then
                        cmb.Items.Add(rsLocais.Fields("id").Value)
                    End If
                    rsLocais.MoveNext()
                End While
                cmb.SelectedIndex = -1
            End If
            rsLocais.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns "id. descricao" for a regional, e.g. "3. " followed by its description. Returns ""
    ''' when todas is True, when the id is unknown or when the query fails.
    ''' </summary>
    Public Function getRegional(ByVal id As Integer, ByVal todas As Boolean) As String

        If todas = True Then
            getRegional = ""
            Exit Function
        End If

        ' Declarando as variáveis a serem usadas
        Dim rsRegional As New ADODB.Recordset

        ' Montar o SQL de consulta ao cadastro de regionais
        If Consultar("SELECT `descricao` FROM `regional` WHERE `id` = " & id & " ", rsRegional) Then
            If rsRegional.RecordCount > 0 Then
                getRegional = id & ". " & rsRegional.Fields("descricao").Value
            Else
                getRegional = ""
            End If
        Else
            getRegional = ""
        End If

    End Function

    ''' <summary>
    ''' Three outcomes: the description, a placeholder text when the id is not registered, or ""
    ''' when the query itself fails, so callers can tell a missing record from a database error. The
    ''' two lookups below follow the same pattern.
    ''' </summary>
    Public Function getDescricaoMaterial(ByVal idMaterial As Long) As String

        Dim strSql As String = "SELECT `descricao` FROM `material` WHERE `id` = " & idMaterial
        Dim rsMaterial As New ADODB.Recordset

        If Consultar(strSql, rsMaterial) Then
            If rsMaterial.RecordCount > 0 Then
                getDescricaoMaterial = rsMaterial.Fields("descricao").Value
            Else
                getDescricaoMaterial = "<Material não cadastrado>"
            End If
        Else
            getDescricaoMaterial = ""
        End If

    End Function

    Public Function getDescricaoFamilia(ByVal idFamilia As Integer) As String

        Dim strSql As String = "SELECT `descricao` FROM `familia` WHERE `id` = " & idFamilia & " "
        Dim rsFamilia As New ADODB.Recordset

        If Consultar(strSql, rsFamilia) Then
            If rsFamilia.RecordCount > 0 Then
                getDescricaoFamilia = rsFamilia.Fields("descricao").Value
            Else
                getDescricaoFamilia = "<Família não cadastrada>"
            End If
        Else
            getDescricaoFamilia = ""
        End If

    End Function

    Public Function getNomeCompletoUsuario(ByVal idUsuario As Integer) As String

        Dim strSql As String = "SELECT `nome` FROM `eldarex_nss`.`usuarios` WHERE `id` = " & idUsuario & " "
        Dim rsUsuario As New ADODB.Recordset

        If Consultar(strSql, rsUsuario) Then
            If rsUsuario.RecordCount > 0 Then
                getNomeCompletoUsuario = rsUsuario.Fields("nome").Value
            Else
                getNomeCompletoUsuario = "<Usuário não cadastrado>"
            End If
        Else
            getNomeCompletoUsuario = ""
        End If

    End Function

    ' Público
    Public Sub CompactarArquivos(ByVal nome_arq_origem As String, ByVal nome_arq_destino As String, ByVal apagar_arq_origem As Boolean)

        ' Gzip-compresses one file into another, optionally deleting the source. The streams are
        ' opened before the Try, so a missing source or an unwritable destination throws to the
        ' caller without logging. The gzip stream is created with leaveOpen True, so the file
        ' stream is closed separately; closing zipSaida first writes the gzip trailer before
        ' fsDestino closes. On a copy error the failure is logged and shown, and the delete flag
        ' is cleared so the source survives.
        Dim fsOrigem As New System.IO.FileStream(nome_arq_origem, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim fsDestino As New System.IO.FileStream(nome_arq_destino, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Dim zipSaida As New System.IO.Compression.GZipStream(fsDestino, System.IO.Compression.CompressionMode.Compress, True)

        Try
            ' VB array bounds are inclusive, so this buffer holds 4097 bytes; only the first 4096
            ' are used per read.
            Dim conteudoBuffer(4096) As Byte
            Dim tamDados As Integer

            Do
                tamDados = fsOrigem.Read(conteudoBuffer, 0, 4096)

                ' Read returns 0 only at the end of the stream; a smaller positive count is
                ' written as it is.
                If tamDados = 0 Then
                    ' Fim do arquivo de origem
                    Exit Do
                End If

                zipSaida.Write(conteudoBuffer, 0, tamDados)
            Loop
        Catch erro As Exception
            GravaErro("Erro ao compactar arquivo, mensagem: " & erro.Message, "")
            MsgBox("Erro ao compactar o arquivo! " & erro.Message, vbCritical, "Erro!")
            apagar_arq_origem = False
        Finally
            zipSaida.Close()
            fsOrigem.Close()
            fsDestino.Close()

            If apagar_arq_origem Then
                ' Apagar o arquivo de origem
                FileSystem.Kill(nome_arq_origem)
            End If
        End Try

    End Sub

    ' Público
    Public Sub DescompactarArquivos(ByVal nome_arq_origem As String, ByVal nome_arq_destino As String, ByVal apagar_arq_origem As Boolean)

        ' Reverses CompactarArquivos: reads gzip data from the source through a decompressing
        ' stream and writes plain bytes to the destination, which is created or overwritten. Error
        ' handling and the optional deletion of the source follow the same rules, and a failure
        ' keeps the source file.
        Dim fsOrigem As New System.IO.FileStream(nome_arq_origem, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim fsDestino As New System.IO.FileStream(nome_arq_destino, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Dim zipEntrada As New System.IO.Compression.GZipStream(fsOrigem, System.IO.Compression.CompressionMode.Decompress, True)

        Try
            Dim conteudoBuffer(4096) As Byte
            Dim tamDados As Integer

            Do
                tamDados = zipEntrada.Read(conteudoBuffer, 0, 4096)

                If tamDados = 0 Then
                    ' Fim do arquivo de origem
                    Exit Do
                End If

                fsDestino.Write(conteudoBuffer, 0, tamDados)
            Loop
        Catch erro As Exception
            GravaErro("Erro ao descompactar arquivo, mensagem: " & erro.Message, "")
            MsgBox("Erro ao descompactar o arquivo! " & erro.Message, vbCritical, "Erro!")
            apagar_arq_origem = False
        Finally
            fsOrigem.Close()
            fsDestino.Close()

            If apagar_arq_origem Then
                ' Apagar o arquivo de origem
                FileSystem.Kill(nome_arq_origem)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Writes a journal header row into the accounting database named by the integracao.bd.contab
    ''' setting, so that setting must exist before the call. forma_lcto and program_ident are fixed
    ''' values, centro_custo is empty, and the date is sent as yyyy-MM-dd. The rows written by
    ''' insereCTBDetalhe link to it through the same id_header.
    ''' </summary>
    Public Sub insereCTBCabecalho(ByVal pIdHeader As Long, ByVal pNrLote As String, ByVal pDataLancamento As Date, ByVal pCodIdent As String, ByVal pCodLancamento As String)

        Dim sSQL As String = ""

        sSQL = "INSERT INTO `" & GetConfig("integracao.bd.contab") & "`.`ctb_diario_header` SET "
        sSQL &= "`id_header` = " & pIdHeader & ", "
        sSQL &= "`forma_lcto` = 'S', "
        sSQL &= "`nr_lote` = '" & pNrLote & "', "
        sSQL &= "`data_lcto` = '" & Format(pDataLancamento, "yyyy-MM-dd") & "', "
        sSQL &= "`centro_custo` = '', "
        sSQL &= "`program_ident` = 'AlmoxNET', "
        sSQL &= "`cod_ident` = '" & pCodIdent & "', "
        sSQL &= "`cod_lcto_ident` = '" & pCodLancamento & "' "
        Executar(sSQL)

    End Sub

    ''' <summary>
    ''' Writes one debit or credit line of a journal entry into the same accounting database, tied
    ''' to its header by pIdHeader; conciliado starts as 'Não'.
    ''' </summary>
    Public Sub insereCTBDetalhe(ByVal pIdHeader As Long, ByVal pStrConta As String, ByVal pHistorico As String,
                                ByVal pValorLancamento As Double, ByVal pDebCred As String)

        Dim sSQL As String = ""
        Dim sIdDetail As String = ""
        Dim rsResultado As New ADODB.Recordset

        sSQL = "INSERT INTO `" & GetConfig("integracao.bd.contab") & "`.`ctb_diario_details` SET "
        sSQL &= "`id_header` = " & pIdHeader & ", "
        sSQL &= "`nr_conta` = '" & pStrConta & "', "
        sSQL &= "`desc_hp` = '" & pHistorico & "', "
        ' The Double is turned into text with the current culture; periods are then removed and
        ' the comma becomes the SQL decimal point, so 1234,5 becomes 1234.5. This expects a
        ' culture that writes a comma as the decimal separator.
        sSQL &= "`valor` = " & Replace(Replace(pValorLancamento, ".", ""), ",", ".") & ", "
        sSQL &= "`tipo_lcto` = '" & pDebCred & "', "
        sSQL &= "`conciliado` = 'Não' "
        Executar(sSQL)

    End Sub

    ''' <summary>
    ''' Returns the id generated by the last AUTO_INCREMENT insert. MySQL keeps LAST_INSERT_ID per
    ''' connection, so the call has to follow the insert on the same connection. The FROM clause
    ''' only decides how many rows come back, each with the same value. Returns 0 when the query
    ''' fails.
    ''' </summary>
    Public Function getLastInsertID(pTabela As String) As Integer

        Dim sSQL As String = "SELECT LAST_INSERT_ID() AS `novo_id` FROM `" & pTabela & "` "
        Dim rsNovoId As New ADODB.Recordset

        If Consultar(sSQL, rsNovoId) Then
            getLastInsertID = rsNovoId.Fields("novo_id").Value
        End If

    End Function

    ''' <summary>
    ''' Returns the largest value of a column, used as the latest id. MAX gives NULL on an empty
    ''' table, which does not convert to the Long result, so callers need a table with rows. 0 comes
    ''' back only when the query fails.
    ''' </summary>
    Public Function getLastID(pTabela As String, id_tabela As String) As Long

        Dim sSQL As String = "SELECT MAX(" & id_tabela & ") AS `ultimo_id` FROM `" & pTabela & "` "
        Dim rsNovoId As New ADODB.Recordset

        If Consultar(sSQL, rsNovoId) Then
            getLastID = rsNovoId.Fields("ultimo_id").Value
        End If

    End Function

    ' Retorna se o usuário é administrador ou não
    Public Function isAdministrator(ByVal id As Double) As Boolean
        Dim str_sql As String
        Dim rsUsuario As New ADODB.Recordset

        ' Montando o SQL para verificar se o usuário é administrador
        str_sql = "select `administrador` from nss.usuarios where id=" & id
        If Consultar(str_sql, rsUsuario) Then
            If rsUsuario.RecordCount > 0 Then
                If Not IsDBNull(rsUsuario.Fields("administrador").Value) Then
                    isAdministrator = rsUsuario.Fields("administrador").Value
                Else
                    isAdministrator = False
                End If
            Else
                isAdministrator = False
            End If
            rsUsuario.Close()
        Else
            isAdministrator = False
        End If

    End Function

    ''' <summary>
    ''' Sizes each column to the wider of its header and its contents, measuring both with
    ''' AutoResize and keeping the larger.
    ''' </summary>
    Public Sub ajustarColunas(pListView As ListView)

        Dim maior As Integer
        Dim novoWidth As Integer

        For I As Integer = 0 To pListView.Columns.Count - 1
            maior = 0
            novoWidth = 0
            ' The header is measured first because sizing to content alone would cut a header that
            ' is longer than every cell.
            pListView.Columns(I).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            maior = pListView.Columns(I).Width
            pListView.Columns(I).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
            novoWidth = pListView.Columns(I).Width
            If maior < novoWidth Then
                maior = novoWidth
            End If
            pListView.Columns(I).Width = maior
        Next

    End Sub

    ''' <summary>
    ''' Copies a recordset into a ListView. Columns named after the fields are created when
    ''' criarColunas is True; then each record becomes one item, with the first field as the item
    ''' text and the rest as subitems in field order. Existing items are always cleared. The
    ''' recordset is rewound before and after, so it must support MoveFirst, and the caller can
    ''' reuse it from the start.
    ''' </summary>
    Public Sub RecordSetToListView(pRecordSet As ADODB.Recordset, ByRef pListView As ListView, criarColunas As Boolean)

        If criarColunas Then
            pListView.Columns.Clear()
            For I As Integer = 0 To pRecordSet.Fields.Count - 1
                pListView.Columns.Add(pRecordSet.Fields(I).Name)
            Next
        End If

        pListView.Items.Clear()
        pRecordSet.MoveFirst()
        Do Until pRecordSet.EOF
            pListView.Items.Add(pRecordSet.Fields(0).Value)
            For I As Integer = 1 To pRecordSet.Fields.Count - 1
                pListView.Items(pListView.Items.Count - 1).SubItems.Add(pRecordSet.Fields(I).Value)
            Next
            pRecordSet.MoveNext()
        Loop

        pRecordSet.MoveFirst()

    End Sub

    ' Validar se a natureza é condizente com o tipo, almox e movimento
    Public Function NaturezaCorreta(almox As String, tipo As String, movimento As String, id As Double)
        Dim str_sql As String
        Dim rs_natureza As New ADODB.Recordset
        Dim valida As Object

        valida = False

        str_sql = "select almox,tipo,movimento from natureza where id=" & id
        If Consultar(str_sql, rs_natureza) Then
            Try
                If rs_natureza.Fields("almox").Value = almox And rs_natureza.Fields("tipo").Value = tipo And rs_natureza.Fields("movimento").Value = movimento Then
                    valida = True
                End If
            Catch ex As Exception
            Finally
                rs_natureza.Close()
            End Try
        End If

        NaturezaCorreta = valida
    End Function

    ' Verifica se o almox é um almox de trânsito
    Public Function AlmoxEmTransito(almox As String) As Boolean

        Dim sSQL As String = "select `estocado` from `almox` where `id`='" & almox & "'"
        Dim rsAlmox As New ADODB.Recordset

        AlmoxEmTransito = False

        If Consultar(sSQL, rsAlmox) Then
            If rsAlmox.RecordCount > 0 Then
                If Not IsDBNull(rsAlmox.Fields("estocado").Value) Then
                    AlmoxEmTransito = rsAlmox.Fields("estocado").Value
                End If
            End If
            rsAlmox.Close()
        End If

    End Function

    ''' <summary>
    ''' Applies database scripts from atualizacoes.txt in the application folder. Blocks open with
    ''' "--- BEG #" lines carrying a version and close with "--- END". Only blocks numbered above
    ''' the versao_bd_almox parameter are applied, in file order. Text up to a "/" line runs on the
    ''' current connection; text before "--- END" runs on every product schema, after which the
    ''' parameter is advanced. A failure in any schema stops every later block and leaves the
    ''' version unchanged, so the next start retries from there.
    ''' </summary>
    Public Sub AtualizaBancoDeDados()

        Dim str_sql As String

        Dim versao_bd_almox As String
        Dim str_comando As String
        Dim ultima_versao_bd_almox As Integer

        ' Diretório aonde está o arquivo de atualizações
        Dim diretorio As String = My.Application.Info.DirectoryPath & "\atualizacoes.txt"
        Dim iFileNo As Integer = FreeFile()

        Dim linha As String
        Dim comando_aberto As Boolean = False
        Dim falha_atualizacao As Boolean = False

        ' Pegar a última versão de atualização do banco
        versao_bd_almox = GetConfigPrincipal("versao_bd_almox")

        ' A missing parameter is treated as version 0 and created, so the first run applies every
        ' block numbered above 0.
        If versao_bd_almox = "" Then
            versao_bd_almox = "0"

            ' Atualizar a configuração
            str_sql = "INSERT INTO nss.configuracao SET parametro = 'versao_bd_almox', valor = '0', descricao = 'Última atualização do banco de dados'"
            Executar(str_sql)
        End If

        ' Leitura do arquivo com as atualizações
        str_comando = ""
        ' Dir returns "" when the file does not exist, in which case nothing is done.
        If FileSystem.Dir(diretorio, vbNormal) <> "" Then
            FileOpen(iFileNo, diretorio, OpenMode.Input)
            While Not EOF(iFileNo)
                linha = LineInput(iFileNo)
                linha = Trim(linha)
                If Len(linha) > 0 Then
                    If Left(linha, 9) = "--- BEG #" Then
                        ' The version is read from the four characters at positions 11 to 14, one
                        ' past the character after "#", so a header such as "--- BEG # 0005" gives
                        ' 5.
                        ultima_versao_bd_almox = Mid(linha, 11, 4)
                    ElseIf ultima_versao_bd_almox > versao_bd_almox And Not falha_atualizacao Then
                        If Left(linha, 7) = "--- END" Then
                            If Not Trim(str_comando) = "" Then
                                ' Atualizar todos os bancos do produto
                                str_sql = "SELECT schema_name FROM information_schema.SCHEMATA WHERE LEFT(SCHEMA_NAME, " & Len(strPrefixoTabelas) + 1 & ") = '" & strPrefixoTabelas & "_' ORDER BY SCHEMA_NAME "
                                Dim rsBancos As New ADODB.Recordset

                                If Consultar(str_sql, rsBancos) Then
                                    If rsBancos.RecordCount > 0 Then

                                        While Not rsBancos.EOF

                                            ' Abrir conexão com cada um dos bancos
                                            ConectarBancoUpdate(mySqlHostName, mySqlConnPort, rsBancos.Fields("schema_name").Value, mySqlUserName, mySqlPassWord)
                                            ' Each schema gets its own connection built from the
                                            ' desktop host, port, user and password. An error is
                                            ' recorded rather than raised, so the connection is
                                            ' still closed and the loop moves on to the next
                                            ' schema.
                                            Try
                                                dbConnectionUpdate.Execute(str_comando)
                                            Catch ex As Exception
                                                falha_atualizacao = True
                                            End Try
                                            dbConnectionUpdate.Close()

                                            rsBancos.MoveNext()
                                        End While

                                    End If

                                    rsBancos.Close()
                                End If

                                ' Atualizar a configuração com o id da última atualização
                                If Not falha_atualizacao Then setConfigPrincipal("versao_bd_almox", ultima_versao_bd_almox)
                            End If

                            ' Both the open flag and the accumulated text are reset at every "---
                            ' END", so the next block starts empty. The version has already been
                            ' saved just before this point, and only if no schema failed.
                            comando_aberto = False
                            str_comando = ""
                        ElseIf linha = "/" And Not Trim(str_comando) = "" Then
                            ' Executar o comando do script
                            Try
                                ' Intermediate statements run once on the current connection, not
                                ' per schema, and their errors are ignored.
                                Executar(str_comando)
                            Catch ex As Exception
                            End Try

                            str_comando = ""
                        Else
                            ' Montar o comando do script
                            str_comando &= linha & Chr(10) & Chr(13)

                        End If
                    End If
                End If
            End While

            FileClose(iFileNo)
        End If

    End Sub

    ''' <summary>
    ''' Removes every character that appears in astrCaracteres: ("12.345-6", ".-") gives "123456".
    ''' An empty list returns the input unchanged.
    ''' </summary>
    Public Function RetirarCaracter(ByVal astrString As String, ByVal astrCaracteres As String) As String
        Dim I As Integer
        Dim J As Integer
        Dim Str As String
        Dim Continuar As Boolean

        RetirarCaracter = ""

        For I = 1 To Len(astrString)
            Str = Mid(astrString, I, 1)
            Continuar = False
            For J = 1 To Len(astrCaracteres)
                If Str = Mid(astrCaracteres, J, 1) Then
                    Continuar = True
                End If
            Next J
            If Continuar = False Then
                RetirarCaracter = RetirarCaracter & Str
            End If
        Next I

    End Function

    ''' <summary>
    ''' Applies a mask in which each "#" takes the next input character and every other mask
    ''' character is copied as it is. Separators are stripped from the input, which is then cut, or
    ''' left-padded with zeros, to the number of slots in the mask. Example: ("123456", "##/##/##")
    ''' gives "12/34/56" and ("5", "##") gives "05". Output stops with the last input character, so
    ''' literals at the end of the mask are not written.
    ''' </summary>
    Public Function Formatar(ByVal astrString As String, ByVal astrFormato As String, Optional ByVal ablnPreencherComZero As Boolean = True) As String

        Dim I As Integer
        Dim J As Integer
        Dim StrRet As String
        Dim StrRef As String
        Dim K As Integer
        Dim M As Integer
        Formatar = ""

        M = 1
        astrString = RetirarCaracter(astrString, " <>,./\|?;:[]{}~!@#$%^&*()-_=+")
        ' Space is in this list but "#" is not, so K counts the "#" slots of the mask, plus any
        ' other characters outside the list.
        K = Len(RetirarCaracter(astrFormato, "<>, ./\|?;:[]{}~!@$%^&*()-_=+"))

        If Len(astrString) > K Then
            astrString = Left(astrString, K)
        ElseIf Len(astrString) < K Then
            If ablnPreencherComZero Then
                astrString = astrString.PadLeft(K, "0")
            End If
        End If

        For I = 1 To Len(astrString)
            StrRet = Mid(astrString, I, 1)
            StrRef = Mid(astrFormato, M, 1)
            If StrRef = "#" Then
                Formatar = Formatar & StrRet
            Else
                Formatar = Formatar & StrRef
                I = I - 1
            End If
            M = M + 1
        Next I
    End Function

    ''' <summary>
    ''' Adds a history line for a meter, with today's date (no time), the escaped text and the
    ''' current user's id and name.
    ''' </summary>
    Public Sub GravarHistoricoMedidor(ByVal id_medidor As Double, ByVal texto As String)
        Dim str_sql As String

        str_sql = "insert into medidor_historico set "
        str_sql &= "data='" & Format(Today, "yyyy-MM-dd") & "',"
        str_sql &= "id_medidor=" & id_medidor & ","
        str_sql &= "descricao='" & Replace(Replace(texto, "\", "\\"), "'", "''") & "',"
        str_sql &= "id_usuario=" & usuario.id & ","
        str_sql &= "usuario='" & usuario.nome & "'"

        Executar(str_sql)

    End Sub

    ''' <summary>
    ''' Refills a ComboBox with "NN - descricao" for each meter type, the id padded to two digits,
    ''' and leaves nothing selected. The combo is passed ByVal but is a reference, so the changes
    ''' reach the caller's control.
    ''' </summary>
    Public Sub CarregaTipoMedidor(ByVal cmb As ComboBox)
        Dim str_sql = "select * from medidor_tipo"
        Dim rsTipos As New ADODB.Recordset

        cmb.Items.Clear()

        If Consultar(str_sql, rsTipos) Then
            While Not rsTipos.EOF
                cmb.Items.Add(Format(rsTipos.Fields("id").Value, "00") & " - " & rsTipos.Fields("descricao").Value)
                rsTipos.MoveNext()
            End While
            cmb.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Keeps each character that IsNumeric accepts on its own, so "11.222.333/0001-81" gives
    ''' "11222333000181". IsCnpjValido and IsCpfValido rely on this to accept masked input.
    ''' </summary>
    Public Function GetNumericFromString(pTexto As String) As String

        Dim strRetorno As String = ""

        For I As Integer = 1 To pTexto.Length
            If IsNumeric(Mid(pTexto, I, 1)) Then
                strRetorno &= Mid(pTexto, I, 1)
            End If
        Next

        Return strRetorno

    End Function

    ' Métodos para Controles

    Public Sub Limpar(ByVal controle As Control)

        ' Recursively clears a container. Text boxes are emptied, check boxes unchecked, combo
        ' boxes with items deselected, date pickers set to now and list views emptied. Any other
        ' control is treated as a container and searched, which is how panels and group boxes are
        ' reached. RichTextBox and MaskedTextBox need their own branches because they do not
        ' derive from TextBox.
        For Each campo As Control In controle.Controls

            If TypeOf campo Is TextBox Then
                DirectCast(campo, TextBox).Text = String.Empty
            ElseIf TypeOf campo Is RichTextBox Then
                DirectCast(campo, RichTextBox).Text = String.Empty
            ElseIf TypeOf campo Is MaskedTextBox Then
                DirectCast(campo, MaskedTextBox).Text = String.Empty
            ElseIf TypeOf campo Is CheckBox Then
                DirectCast(campo, CheckBox).Checked = False
            ElseIf TypeOf campo Is ComboBox Then
                ' Combos without items are skipped; -1 clears any selection.
                If DirectCast(campo, ComboBox).Items.Count > 0 Then
                    DirectCast(campo, ComboBox).SelectedIndex = -1

                End If
            ElseIf TypeOf campo Is System.Windows.Forms.DateTimePicker Then
                DirectCast(campo, System.Windows.Forms.DateTimePicker).Value = Now
            ElseIf TypeOf campo Is ListView Then
                DirectCast(campo, ListView).Items.Clear()
            Else
                Limpar(campo)
            End If

        Next

    End Sub

    Public Sub LiberarCampos(ByVal controle As Control, estado As Boolean)
        ' Recursively toggles editing: estado True makes text boxes writable and enables combos
        ' (only those with items), date pickers and list views. Buttons fall into the recursive
        ' branch here and are left as they are, unlike in the array overload below.
        For Each campo As Control In controle.Controls

            If TypeOf campo Is TextBox Then
                DirectCast(campo, TextBox).ReadOnly = Not estado
            ElseIf TypeOf campo Is MaskedTextBox Then
                DirectCast(campo, MaskedTextBox).ReadOnly = Not estado
            ElseIf TypeOf campo Is ComboBox Then
                If DirectCast(campo, ComboBox).Items.Count > 0 Then
                    DirectCast(campo, ComboBox).Enabled = estado
                End If
            ElseIf TypeOf campo Is System.Windows.Forms.DateTimePicker Then
                DirectCast(campo, System.Windows.Forms.DateTimePicker).Enabled = estado
            ElseIf TypeOf campo Is ListView Then
                DirectCast(campo, ListView).Enabled = estado
            Else
                LiberarCampos(campo, estado)
            End If

        Next
    End Sub

    Public Sub LiberarCampos(ByVal controle() As Control, estado As Boolean)
        ' Same as the overload above for an explicit list of controls, but this one also enables
        ' or disables buttons. Containers in the list are searched with the single-control
        ' overload, so buttons inside them are not toggled.
        For Each campo As Control In controle

            If TypeOf campo Is TextBox Then
                DirectCast(campo, TextBox).ReadOnly = Not estado
            ElseIf TypeOf campo Is MaskedTextBox Then
                DirectCast(campo, MaskedTextBox).ReadOnly = Not estado
            ElseIf TypeOf campo Is ComboBox Then
                If DirectCast(campo, ComboBox).Items.Count > 0 Then
                    DirectCast(campo, ComboBox).Enabled = estado
                End If
            ElseIf TypeOf campo Is System.Windows.Forms.DateTimePicker Then
                DirectCast(campo, System.Windows.Forms.DateTimePicker).Enabled = estado
            ElseIf TypeOf campo Is ListView Then
                DirectCast(campo, ListView).Enabled = estado
            ElseIf TypeOf campo Is Button Then
                DirectCast(campo, Button).Enabled = estado
            Else
                LiberarCampos(campo, estado)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Returns one message per empty required field, using each control's AccessibleDescription as
    ''' its label; an empty result means every check passed. Combo boxes without items are not
    ''' checked, and controls of other types are ignored.
    ''' </summary>
    Public Function TestarCampos(ByVal campos() As Control) As String

        Dim msgRetorno As String = ""

        For Each campo As Control In campos
            If TypeOf campo Is TextBox Then
                With DirectCast(campo, TextBox)
                    If .Text = String.Empty Then
                        msgRetorno &= "Campo " & .AccessibleDescription & " não foi preenchido." & vbCrLf
                    End If
                End With
            ElseIf TypeOf campo Is ComboBox Then
                With DirectCast(campo, ComboBox)
                    If .Items.Count > 0 Then
                        If .SelectedIndex < 0 Then
                            msgRetorno &= "Pelo menos uma opção deve ser selecionada no campo " & .AccessibleDescription & "."
                        End If
                    End If
                End With
            ElseIf TypeOf campo Is MaskedTextBox Then
                With DirectCast(campo, MaskedTextBox)
                    If .Text = String.Empty Then
                        msgRetorno &= "Campo " & .AccessibleDescription & " não foi preenchido." & vbCrLf
                    End If
                End With
            End If
        Next

        Return msgRetorno
    End Function

    ' Métodos do Sistema

    Public Function getStatus(tipo As String)

        ' Maps a one-letter status code to its label; unknown codes give "". The result is an
        ' Object holding a String.
        getStatus = ""
        Select Case tipo
            Case "I"
                getStatus = "Incluído"
            Case "A"
                getStatus = "Alterado"
            Case "T"
                getStatus = "Em Testes"
            Case "F"
                getStatus = "Falha no teste"
            Case "Z"
                getStatus = "Atualizado"
            Case "C"
                getStatus = "Cancelado"
            Case "E"
                getStatus = "Encerrado"
        End Select

    End Function

    ' Pegar o id_usuario de um técnico
    Public Function getIdUsuario(id_tecnico As Double)

        Dim str_sql As String
        Dim rs_dados As New ADODB.Recordset

        str_sql = "select id_usuario from tecnico where id=" & id_tecnico
        ' 0 is returned when the technician has no row or the query fails.
        getIdUsuario = 0
        If Consultar(str_sql, rs_dados) Then
            If rs_dados.RecordCount > 0 Then
                getIdUsuario = rs_dados.Fields("id_usuario").Value
            End If
        End If

    End Function

    ' Pegar o id do técnico de um determinado usuário
    Public Function getIdTecnico(id_usuario As Double)

        Dim str_sql As String
        Dim rs_dados As New ADODB.Recordset

        str_sql = "select id from tecnico where id_usuario=" & id_usuario
        ' Returns 0 when the user has no technician record; CancelarSolicitacoesAutomaticamente
        ' then writes that 0 as id_tecnico.
        getIdTecnico = 0
        If Consultar(str_sql, rs_dados) Then
            If rs_dados.RecordCount > 0 Then
                getIdTecnico = rs_dados.Fields("id").Value
            End If
        End If

    End Function

    Public Function getNomeTecnico(id_tecnico As Double)

        Dim str_sql As String
        Dim rs_dados As New ADODB.Recordset

        str_sql = "select nome from tecnico where id=" & id_tecnico
        ' Returns "" when the technician is unknown or the query fails.
        getNomeTecnico = ""
        If Consultar(str_sql, rs_dados) Then
            If rs_dados.RecordCount > 0 Then
                getNomeTecnico = rs_dados.Fields("nome").Value
            End If
        End If
    End Function

    Public Function getEmailTecnico(id_tecnico As Double)

        Dim str_sql As String
        Dim rs_dados As New ADODB.Recordset

        str_sql = "select email from tecnico where id=" & id_tecnico
        getEmailTecnico = ""
        If Consultar(str_sql, rs_dados) Then
            If rs_dados.RecordCount > 0 Then
                ' Appending "" turns a NULL email into an empty string.
                getEmailTecnico = rs_dados.Fields("email").Value & ""
            End If
        End If
    End Function

    ''' <summary>
    ''' Converts a RichTextBox's content to simple HTML by selecting each character in turn and
    ''' reading its formatting. A new span with font family, size in points and known-color name
    ''' opens whenever any of those changes from the previous character, and b/i tags open or close
    ''' when bold or italic flips. A line feed emits &lt;br&gt; before the character itself. The
    ''' selection moves on every character and ends covering the whole text.
    ''' </summary>
    Public Function convertToHTML(Box As RichTextBox) As String
        Dim Result As String
        Dim startPos As Long = 0
        Dim stopPos As Long = Box.TextLength

        Box.Select(0, 1)
        Result = "<html>"
        Dim Color As String = Box.SelectionColor.ToKnownColor.ToString
        Dim Bold As Boolean = Box.SelectionFont.Bold
        Dim Ital As Boolean = Box.SelectionFont.Italic
        Dim SelFm As String = Box.SelectionFont.FontFamily.Name
        ' The size is kept as Int16, so a fractional point size is rounded for the first span.
        Dim SelSz As Int16 = Box.SelectionFont.Size
        Result &= "<span style=""font-family: " & SelFm & "; font-size: " & SelSz & "pt; color: " & Color & """>"
        If Bold Then Result &= "<b>"
        If Ital Then Result &= "<i>"
        For n As Integer = 1 To Box.Text.Length
            Box.Select(n - 1, 1)
            If Box.Text.Substring(n - 1, 1) = Convert.ToChar(10) Then Result &= "<br>"

            If Box.SelectionColor.ToKnownColor.ToString <> Color Or Box.SelectionFont.FontFamily.Name <> SelFm Or Box.SelectionFont.Size <> SelSz Then
                Result &= "</span><span style=""font-family: " & Box.SelectionFont.FontFamily.Name & "; font-size: " & Box.SelectionFont.Size & "pt; color: " & Box.SelectionColor.ToKnownColor.ToString & """>"
            End If
            If Box.SelectionFont.Bold <> Bold Then
                If Not Box.SelectionFont.Bold Then
                    Result &= "</b>"
                Else
                    Result &= "<b>"
                End If
            End If
            If Box.SelectionFont.Italic <> Ital Then
                If Not Box.SelectionFont.Italic Then
                    Result &= "</i>"
                Else
                    Result &= "<i>"
                End If
            End If
            Result &= Mid(Box.Text, n, 1)
            Color = Box.SelectionColor.ToKnownColor.ToString
            Bold = Box.SelectionFont.Bold
            Ital = Box.SelectionFont.Italic
            SelFm = Box.SelectionFont.FontFamily.Name
            SelSz = Box.SelectionFont.Size
        Next
        If Bold Then Result &= "</b>"
        If Ital Then Result &= "</i>"
        Result &= "</span></html>"

        Box.Select(startPos, stopPos)
        Return Result
    End Function

    ''' <summary>
    ''' On mouse enter the flat border turns blue; on leave it takes the system Control color so it
    ''' blends with a default background. The border only shows for buttons whose FlatStyle is Flat.
    ''' </summary>
    Public Sub SetButtonMouseEnterLeaveAppearance(ByVal pButton As System.Windows.Forms.Button, ByVal pEntering As Boolean)

        If pEntering Then
            pButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(255, 51, 153, 255)
        Else
            pButton.FlatAppearance.BorderColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        End If

    End Sub

    ' Carregar o combobox com os sistemas cadastrado no sistema
    Public Sub CarregarCmbSistemas(ByRef cmb As ComboBox)

        Dim strSql As String = "SELECT LPAD(`id`,5,'0') AS `id`,`descricao` FROM `sistema` ORDER BY id"
        Dim rsSistemas As New ADODB.Recordset

        ' Montar o SQL de consulta aos Sistemass
        If Consultar(strSql, rsSistemas) Then
            If rsSistemas.RecordCount > 0 Then
                cmb.Items.Add("XXXXX - Todos")
                While Not rsSistemas.EOF
                    cmb.Items.Add(rsSistemas.Fields("id").Value & " - " & rsSistemas.Fields("descricao").Value)
                    rsSistemas.MoveNext()
                End While
                cmb.SelectedIndex = 0
            End If
        End If

    End Sub
    ' Carregar o combobox com os técnicos cadastrado no sistema
    Public Sub CarregarCmbTecnicos(ByRef cmb As ComboBox)

        ' Same pattern as CarregarCmbSistemas, for technicians by name.
        Dim strSql As String = "SELECT LPAD(`id`,5,'0') AS `id`,`nome` FROM `tecnico` ORDER BY id"
        Dim rsTecnicos As New ADODB.Recordset

        ' Montar o SQL de consulta aos técnicos
        If Consultar(strSql, rsTecnicos) Then
            If rsTecnicos.RecordCount > 0 Then
                cmb.Items.Add("XXXXX - Todos")
                While Not rsTecnicos.EOF
                    cmb.Items.Add(rsTecnicos.Fields("id").Value & " - " & rsTecnicos.Fields("nome").Value)
                    rsTecnicos.MoveNext()
                End While
                cmb.SelectedIndex = 0
            End If
        End If

    End Sub
    ' Inicia o rastreamento do registro
    Public Sub IniciarRastreamento(tabela As String, chave As String)

        ' Snapshots the rows matching chave, a raw WHERE condition such as "id = 5", into
        ' tabela_temp so GravarNovoRastreamento can compare against them after a change. MySQL
        ' temporary tables exist only on the connection that created them, so both calls must go
        ' through the same connection. Dropping first replaces any earlier snapshot.
        Executar("DROP TABLE IF EXISTS " & tabela & "_temp;")
        Executar("CREATE TEMPORARY TABLE " & tabela & "_temp LIKE " & tabela & ";")
        Executar("INSERT INTO " & tabela & "_temp SELECT * FROM " & tabela & " WHERE " & chave)

    End Sub

    Public Sub GravarNovoRastreamento(tabela As String, chave As String, tipo As String)

        Dim str_sql As String = ""
        Dim rs_dados As New ADODB.Recordset
        Dim rs_temp As New ADODB.Recordset
        Dim alteracao As String = ""
        Dim mudou As Boolean = False
        Dim banco As String

        ' Montar o sql conforme a operação
        If tipo = "D" Then
            ' Deletar
            str_sql = "SELECT * FROM " & tabela & "_temp"
            Consultar(str_sql, rs_temp)
            ' An empty snapshot still leads to a log row, with an empty description.
            If rs_temp.RecordCount > 0 Then
                For I As Integer = 0 To rs_temp.Fields.Count - 1
                    alteracao &= "`" & rs_temp.Fields(I).Name & "`=`" & rs_temp.Fields(I).Value.ToString & "`|"
                Next
            End If
        Else
            str_sql = "SELECT * FROM " & tabela & " WHERE " & chave
            Consultar(str_sql, rs_dados)
            If rs_dados.RecordCount > 0 Then
                If tipo = "I" Then
                    For I As Integer = 0 To rs_dados.Fields.Count - 1
                        alteracao &= "`" & rs_dados.Fields(I).Name & "`=`" & rs_dados.Fields(I).Value.ToString & "`|"
                    Next
                ElseIf tipo = "U" Then

                    str_sql = "SELECT * FROM " & tabela & "_temp"
                    Consultar(str_sql, rs_temp)
                    ' Fields are matched by index, which holds because the snapshot table was
                    ' created LIKE the real one. Only the first row of each recordset is compared.
                    ' ToString turns NULL into "", so NULL and an empty string count as equal.
                    For I As Integer = 0 To rs_temp.Fields.Count - 1
                        If rs_temp.Fields(I).Value.ToString <> rs_dados.Fields(I).Value.ToString Then
                            mudou = True
                            alteracao &= "`" & rs_dados.Fields(I).Name & "` de: `" & rs_temp.Fields(I).Value.ToString & "` para: `" & rs_dados.Fields(I).Value.ToString & "`|"
                        End If
                    Next

                    ' Se não mudou, apenas sair do procedimento
                    If Not mudou Then Exit Sub

                End If
            Else
                Exit Sub

            End If

        End If

        ' Separar o banco da tabela, caso a tabela venha com o banco no nome
        If InStr(tabela, ".") Then
            ' The schema is the text before the first period of tabela, so "db1.tabela" gives
            ' "db1"; without a period, strBancoDados is used.
            banco = ""
            For I As Integer = 1 To tabela.Length
                If Mid(tabela, I, 1) = "." Then
                    Exit For
                Else
                    banco &= Mid(tabela, I, 1)
                End If
            Next
        Else
            banco = strBancoDados
        End If

        str_sql = "INSERT INTO `eldarex_nss`.`rastreamento` SET "
        str_sql &= "`cod_usuario` = " & usuario.id & ", "
        str_sql &= "`login_usuario` = '" & usuario.login & "', "
        str_sql &= "`banco` = '" & banco & "', "
        str_sql &= "`tabela` = '" & tabela & "', "
        str_sql &= "`tipo` = '" & tipo & "', "
        ' The description is escaped and then encoded with MySQL's ENCODE under the same fixed key
        ' string as in GravaRastreamento.
        str_sql &= "`descricao` = ENCODE('" & Replace(Replace(alteracao, "'", "''"), "\", "\\") & "','<CHAVE_RASTREAMENTO>'), "
        str_sql &= "`data_hora` = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' "
        Executar(str_sql)

        ' Iniciar o rastreamento do registro novamente
        IniciarRastreamento(tabela, chave)

    End Sub
    ''' <summary>
    ''' Builds HTML table rows for a protocol's timeline from solicitacao_det, oldest first. Date
    ''' and time are cut from the text form of data_hora: the first 10 and the last 8 characters.
    ''' Only some history texts produce a row: inclusion, release for update or client testing,
    ''' conclusion, closing, test failure and, when descricao is given, reopening; several are
    ''' rewritten to friendlier wording. Returns "" when there are no rows or the query fails.
    ''' </summary>
    Public Function MontarTimeLine(protocolo As String, Optional descricao As String = "") As String
        Dim str_sql As String
        Dim rs_dados As New ADODB.Recordset
        Dim data As String = ""
        Dim hora As String = ""
        Dim historico As String = ""
        Dim str_retorno As String = ""

        str_sql = "SELECT LEFT(data_hora,10) AS data, RIGHT(data_hora,8) AS hora, historico "
        str_sql &= "FROM solicitacao_det "
        ' The protocol is wrapped in double quotes, which MySQL accepts as a string literal unless
        ' ANSI_QUOTES mode is on.
        str_sql &= "WHERE id = """ & protocolo & """ "
        str_sql &= "ORDER BY data_hora ASC "
        If Consultar(str_sql, rs_dados) Then
            If rs_dados.RecordCount > 0 Then
                Do While Not rs_dados.EOF
                    data = IIf(String.IsNullOrEmpty(rs_dados.Fields("data").Value.ToString), "", rs_dados.Fields("data").Value.ToString)
                    hora = IIf(String.IsNullOrEmpty(rs_dados.Fields("hora").Value.ToString), "", rs_dados.Fields("hora").Value.ToString)
                    historico = IIf(String.IsNullOrEmpty(rs_dados.Fields("historico").Value.ToString), "", rs_dados.Fields("historico").Value.ToString)

                    ' Matching uses lower-cased text and fixed prefixes, so stored history entries
                    ' must start with exactly these words, accents included.
                    If LCase(historico) = "inclusão da solicitação" Then
                        historico = "Encaminhado para Atendimento"
                        str_retorno &= "<tr>" & "<tr>" & "<td rowspan=1>" & data & "</td>" & "<td>" & hora & "</td>" & "<td><font color='000000'>" & historico & "</font></td>" & "</tr> "
                    ElseIf LCase(Left(historico, 25)) = "liberado para atualização" _
                            Or LCase(Left(historico, 30)) = "liberado para o cliente testar" Then
                        historico = "Liberado para Atualização, aguardando retorno para encerramento do atendimento, ou o prazo de 15 dias para encerramento automático"
                        str_retorno &= "<tr>" & "<tr>" & "<td rowspan=1>" & data & "</td>" & "<td>" & hora & "</td>" & "<td><font color='000000'>" & historico & "</font></td>" & "</tr> "
                    ElseIf LCase(historico) = "concluído" Then
                        historico = "Chamado Encerrado em " & data & " às " & hora
                        str_retorno &= "<tr>" & "<tr>" & "<td rowspan=1>" & data & "</td>" & "<td>" & hora & "</td>" & "<td><font color='000000'>" & historico & "</font></td>" & "</tr> "
                    ElseIf LCase(Left(historico, 17)) = "chamado encerrado" Then
                        str_retorno &= "<tr>" & "<tr>" & "<td rowspan=1>" & data & "</td>" & "<td>" & hora & "</td>" & "<td><font color='000000'>" & historico & "</font></td>" & "</tr> "
                    ElseIf LCase(Left(historico, 14)) = "falha no teste" Then
                        str_retorno &= "<tr>" & "<tr>" & "<td rowspan=1>" & data & "</td>" & "<td>" & hora & "</td>" & "<td><font color='000000'>" & historico & "</font></td>" & "</tr> "
                    ElseIf LCase(historico) = "reabertura" And CStr(descricao) <> "" Then
                        historico = "Chamado Reaberto em " & data & " às " & hora & " - " & descricao
                        str_retorno &= "<tr>" & "<tr>" & "<td rowspan=1>" & data & "</td>" & "<td>" & hora & "</td>" & "<td><font color='000000'>" & historico & "</font></td>" & "</tr> "
                    End If

                    rs_dados.MoveNext()
                Loop
            Else
                Return ""
            End If
        Else
            Return ""
        End If

        If rs_dados.State = 1 Then rs_dados.Close()
        Return str_retorno

    End Function

    ''' <summary>
    ''' Closes requests that stayed in status L for more than 15 days after data_hora_liberacao. For
    ''' each one it shows the wait form, inserts a closing history line attributed to the logged
    ''' user's technician record and sets status E. Then, if the requester has an email, it sends an
    ''' HTML notice built from the encerramento_chamado template. The database changes come before
    ''' the email settings are checked, so when the SMTP server or sender setting is missing, the
    ''' current request is already closed and the run stops there.
    ''' </summary>
    Public Sub CancelarSolicitacoesAutomaticamente()
        Dim str_sql As String
        Dim rs_dados As New ADODB.Recordset
        Dim rs_solicitacoes As New ADODB.Recordset
        Dim idSolicitacao As String
        Dim idTecnico As Integer
        Dim nomeTecnico As String
        Dim idSolicitante As Integer
        Dim nomeCliente As String
        Dim nomeSistema As String
        Dim nomeSolicitante As String
        Dim solicitacao As String

        str_sql = "SELECT s.id, s.id_tecnico, s.nome_tecnico, s.id_solicitante, c.nome, s.nome_sistema, nome_solicitante, descricao "
        str_sql &= "FROM solicitacao AS s, cliente AS c "
        str_sql &= "WHERE status = 'L' "
        str_sql &= "  AND s.id_cliente = c.id "
        ' DATEDIFF counts whole days, so a request released 16 or more days ago qualifies and one
        ' released exactly 15 days ago does not.
        str_sql &= "  AND DATEDIFF(CURRENT_DATE, data_hora_liberacao) > 15 "
        If Consultar(str_sql, rs_solicitacoes) Then
            If rs_solicitacoes.RecordCount > 0 Then
                Do While Not rs_solicitacoes.EOF
                    idSolicitacao = IIf(String.IsNullOrEmpty(rs_solicitacoes.Fields("id").Value.ToString), "", rs_solicitacoes.Fields("id").Value.ToString)
                    ' IIf evaluates both branches, and the chosen text is converted to Integer on
                    ' assignment.
                    idTecnico = IIf(String.IsNullOrEmpty(rs_solicitacoes.Fields("id_tecnico").Value.ToString), 0, rs_solicitacoes.Fields("id_tecnico").Value.ToString)
                    nomeTecnico = IIf(String.IsNullOrEmpty(rs_solicitacoes.Fields("nome_tecnico").Value.ToString), "", rs_solicitacoes.Fields("nome_tecnico").Value.ToString)
                    idSolicitante = IIf(String.IsNullOrEmpty(rs_solicitacoes.Fields("id_solicitante").Value.ToString), 0, rs_solicitacoes.Fields("id_solicitante").Value.ToString)
                    nomeCliente = IIf(String.IsNullOrEmpty(rs_solicitacoes.Fields("nome").Value.ToString), "", rs_solicitacoes.Fields("nome").Value.ToString)
                    nomeSistema = IIf(String.IsNullOrEmpty(rs_solicitacoes.Fields("nome_sistema").Value.ToString), "", rs_solicitacoes.Fields("nome_sistema").Value.ToString)
                    nomeSolicitante = IIf(String.IsNullOrEmpty(rs_solicitacoes.Fields("nome_solicitante").Value.ToString), "", rs_solicitacoes.Fields("nome_solicitante").Value.ToString)
                    solicitacao = IIf(String.IsNullOrEmpty(rs_solicitacoes.Fields("descricao").Value.ToString), "", rs_solicitacoes.Fields("descricao").Value.ToString)


                    ' Informar o que está acontecendo
                    AbrirFormAguarde("Concluindo protocolo o " & idSolicitacao & " (Atualizando banco de dados)")

                    ' Inclusão do detalhe da ocorrência
                    str_sql = "insert into solicitacao_det set "
                    str_sql &= "id=" & idSolicitacao & ","
                    str_sql &= "data_hora='" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "',"
                    str_sql &= "id_tecnico=" & getIdTecnico(usuario.id) & ","
                    str_sql &= "nome_tecnico='" & getNomeTecnico(getIdTecnico(usuario.id)) & "',"
                    str_sql &= "historico='Chamado encerrado em " & Format(Now, "dd/MM/yyyy") & " às " & Format(Now, "HH:mm:ss") & " automaticamente por exceder o prazo de 15 dias sem resposta do cliente.'"
                    Executar(str_sql)

                    ' Atualizar o registro da solicitação  
                    str_sql = "update solicitacao set "
                    ' E is the closed status that getStatus labels "Encerrado".
                    str_sql &= "status='E' "
                    str_sql &= "where id = " & idSolicitacao
                    Executar(str_sql)

                    ' Enviar o e-mail informando ao solicitante que o atendimento concluido
                    Dim idSolicitante_Email As String = ""
                    getEmailFromSolicitante(idSolicitante_Email, idSolicitante)

                    ' Pegando o email do solicitante informado no cadastro de solicitante
                    If idSolicitante_Email.Length > 0 Then

                        ' Pegar as configurações para o envio do e-mail
                        Dim SMTPServerName As String
                        Dim EmailFromAddress As String
                        Dim assunto As String
                        Dim body As String

                        ' Pegar e verificar se o servidor SMTP foi cadastrado.
                        SMTPServerName = GetConfig("email.ServidorSMTP")
                        If Trim(SMTPServerName) = "" Then
                            MsgBox("Endereço SMTP não configurado, deve-se criar a configuração com a propriedade email.endereco.smtp e tentar novamente.", vbCritical)
                            frmAguarde.Dispose()
                            rs_solicitacoes.Close()
                            Exit Sub
                        End If

                        Dim client = New System.Net.Mail.SmtpClient(SMTPServerName)

                        ' Pegar e verificar se o email da empresa foi cadastrado
                        EmailFromAddress = GetConfig("email.Endereco")
                        ' Port 587 is fixed, whatever server is configured.
                        client.Port = 587
                        If Trim(EmailFromAddress) = "" Then
                            MsgBox("Endereço de Email da Empresa não configurado, deve-se criar a configuração com a propriedade email.endereco.email e tentar novamente.", vbCritical)
                            frmAguarde.Dispose()
                            rs_solicitacoes.Close()
                            Exit Sub
                        End If

                        assunto = ""
                        body = ""


                        ' Montar a Mensagem
                        Dim email = New System.Net.Mail.MailMessage

                        ' Definir o assunto da mensagem
                        assunto = "Encerramento de chamado - Protocolo N.º[ " & idSolicitacao & " ]"

                        ' Verificar se vamos fazer a autentificacao
                        If GetConfig("email.autenticacao") = "S" Then
                            ' Define as credenciais/autenticacao
                            client.Credentials = New System.Net.NetworkCredential(CStr(GetConfig("email.Usuario")), CStr(GetConfig("email.Senha")))
                            ' SSL is switched on only together with the credentials.
                            client.EnableSsl = True
                        End If

                        ' Pegando o email a partir de qual será enviado o email
                        email.From = New System.Net.Mail.MailAddress(EmailFromAddress)

                        ' Indicando que o corpo do email é em html
                        email.IsBodyHtml = True

                        ' Definir o assunto da mensagem
                        email.Subject = assunto

                        ' Selecionando o modelo de assinatura do banco de dados ( Aqui pode ser mudado para carregar um modelo do arquivo .xml )
                        str_sql = "SELECT html FROM modelo_assinatura_html WHERE "
                        str_sql &= "modelo = 'encerramento_chamado' "

                        ' If the template query fails, the body stays empty and the message is
                        ' still sent without a body.
                        If Consultar(str_sql, rs_dados) Then

                            ' Pegando a mensagem que está no banco
                            body = rs_dados.Fields("html").Value.ToString

                            ' Fazendo alteracao no modelo aletrnativo ( Aqui esta a logica de personalizacao do protocolo )
                            body = Replace(body, "[PROTOCOLO]", idSolicitacao)
                            body = Replace(body, "[CLIENTE]", nomeCliente)
                            body = Replace(body, "[SISTEMA]", nomeSistema)
                            body = Replace(body, "[SOLICITANTE]", nomeSolicitante)
                            body = Replace(body, "[SOLICITACAO]", solicitacao)
                            body = Replace(body, "[TIMELINE]", MontarTimeLine(idSolicitacao))
                            body = Replace(body, "[OBSERVACAO]", "Chamando encerrado automaticamente por exceder o prazo de 15 dias sem resposta do cliente.")
                            ' The rating-page link receives the protocol, requester and client in
                            ' its query string, with spaces replaced by %20 and no other encoding.
                            body = Replace(body, "[NOTAPROTOCOLO]", "http://www.suporte.example/update/helpdesk/nota_atendimento.php?protocolo=" & idSolicitacao & "&nome=" & Replace(nomeSolicitante, " ", "%20") & "&empresa=" & Replace(nomeCliente, " ", "%20"))
                            email.Body = body

                        End If
                        rs_dados.Close()

                        ' Pegando o email no qual o email vai ser enviado.
                        email.To.Add(New System.Net.Mail.MailAddress(idSolicitante_Email))

                        ' Adicionando email em cópia
                        email.Bcc.Add(New System.Net.Mail.MailAddress("helpdesk@suporte.example"))

                        ' Tentando enviar email.
                        Try
                            ' Send runs synchronously on the calling thread; a failure is shown to
                            ' the user, and the loop then continues with the next request.
                            frmAguarde.AtualizarMensagem("Concluindo protocolo o " & idSolicitacao & " (Enviando e-mail)")
                            client.Send(email)
                            frmAguarde.Dispose()
                        Catch ex As Exception
                            MsgBox("Problemas ao enviar email: " & ex.Message, vbCritical)
                            frmAguarde.Dispose()
                        End Try
                    End If

                    ' Fechar o formulário de progresso
                    frmAguarde.Dispose()

                    rs_solicitacoes.MoveNext()
                Loop
            End If
        End If

        ' The recordset is closed only if it is still open, since the early exits above already
        ' close it.
        If rs_solicitacoes.State = 1 Then rs_solicitacoes.Close()

    End Sub

    Public Sub AbrirFormAguarde(Optional ByVal astrMensagem As String = "")

        ' The message is set before the wait form is shown. DoEvents then processes pending window
        ' messages so the form appears before the caller's long synchronous work resumes.
        frmAguarde.pstrMensagem = astrMensagem
        frmAguarde.Show()
        Application.DoEvents()

    End Sub

    Public Sub getEmailFromSolicitante(ByRef email As String, id_solicitante As Integer)

        ' Writes the requester's email into the ByRef argument. With several rows the last one
        ' wins; with none the argument keeps its previous value, which
        ' CancelarSolicitacoesAutomaticamente initialises to "".
        Dim str_sql As String = "select `email` from `solicitante` where `id`=" & id_solicitante
        Dim rs_dados As New ADODB.Recordset

        ' Executar o SQL para carregar os emails
        If Consultar(str_sql, rs_dados) Then
            If rs_dados.RecordCount > 0 Then

                While Not rs_dados.EOF
                    email = rs_dados.Fields("email").Value
                    rs_dados.MoveNext()
                End While
                rs_dados.Close()
            End If
        End If

    End Sub

    Public Function FormatarData(ByVal t As Object, ByVal formato As Integer) As String
        Dim Dia As Integer
        Dim Mes As Integer
        Dim Ano As Integer
        Dim data As String

        ' Normalises typed date text from a control's Text; the access is late-bound, so t can be
        ' any control with a Text property. formato 1 gives MM/AAAA and formato 2 gives
        ' DD/MM/AAAA; any other value returns the text as it is. The separators / - . and spaces
        ' are removed first, and anything non-numeric clears the control and returns "". Missing
        ' parts come from the current month and year, and out-of-range parts are replaced rather
        ' than rejected.
        If formato <> 1 And formato <> 2 Then
            Return t.Text
        End If

        Dim strConvertido As String
        Dim Cont As Integer

        strConvertido = RetirarCaracter(t.Text, "/-. ")

        'Esta função retorna uma string no formato DD/MM/AAAA

        Ano = CInt(Format(Now, "yyyy"))
        Mes = CInt(Format(Now, "MM"))

        'Retornando uma data invalida
        If IsNumeric(strConvertido) = False Then
            t.Text = ""
            Return (t.Text)
        End If

        Dim Valor As Long

        If (strConvertido = "") Then
            Valor = 0
        Else
            Valor = Val(strConvertido)
        End If

        If formato = 1 Then 'formato MM/AAAA

            ' MM/AAAA: one or two digits are a month in the current year, so "3" gives "03/" plus
            ' the current year. Four digits are MMYY, with YY above 49 read as 19YY and otherwise
            ' 20YY; six digits are MMYYYY. An invalid month or any other length gives "".
            Select Case Len(strConvertido)
                Case 1
                    If (Val(strConvertido) <= 12 And Val(strConvertido) >= 1) Then
                        data = Formatar(strConvertido, "##", True) + "/" + Format(Now, "yyyy")
                    Else
                        data = ""
                    End If
                Case 2
                    If (Val(strConvertido) <= 12 And Val(strConvertido) >= 1) Then
                        data = Formatar(strConvertido, "##", True) + "/" + Format(Now, "yyyy")
                    Else
                        data = ""
                    End If
                Case 4
                    Mes = CInt(Val(Mid(strConvertido, 1, 2)))
                    If Val(Mid(strConvertido, 3, 2)) > 49 Then
                        Ano = CInt(Val("19" + Mid(strConvertido, 3, 2)))
                    Else
                        Ano = CInt(Val("20" + Mid(strConvertido, 3, 2)))
                    End If
                    If (Mes <= 12 And Mes >= 1) Then
                        data = Formatar(Mes, "##", True) + "/" + Formatar(Ano, "####", True)
                    Else
                        data = ""
                    End If
                Case 6
                    Mes = CInt(Val(Mid(strConvertido, 1, 2)))
                    If Mes >= 1 And Mes <= 12 Then
                        data = Formatar(Mes, "##", True) + "/" + Formatar(Mid(strConvertido, 3), "####", True)
                    Else
                        data = ""
                    End If
                Case Else
                    data = ""
            End Select

        Else ' Formato dd/mm/aaaa

            ' DD/MM/AAAA: one digit is a day of the current month. Two digits from 1 to 30 are a
            ' day, while 31 to 99 become the last day of the current month, e.g. 31 in a 30-day
            ' month gives 30.
            Select Case Len(strConvertido)

                Case 1
                    If (Val(strConvertido) <= 12 And Val(strConvertido) >= 1) Then
                        data = Formatar(strConvertido, "##", True) + "/" + Format(Now, "MM/yyyy")
                    Else
                        data = ""
                    End If
                Case 2
                    If (Val(strConvertido) >= 1 And Val(strConvertido) <= 30) Then
                        data = Formatar(strConvertido, "##", True) + "/" + Format(Now, "MM/yyyy")
                    Else
                        If Val(strConvertido) > 0 Then
                            data = Formatar(getUltimoDiaMes(Mes, Ano), "##", True) + "/" + Format(Now, "MM/yyyy")
                        Else
                            data = ""
                        End If
                    End If
                ' Four digits are DDMM in the current year: "1503" gives "15/03/" plus the year.
                ' An invalid month falls back to the current month, day 0 to today's day, and a
                ' day above 30 to that month's last day.
                Case 4
                    Dia = CInt(Val(Mid(strConvertido, 1, 2)))
                    Mes = CInt(Val(Mid(strConvertido, 3, 2)))

                    If (Mes < 1 Or Mes > 12) Then
                        Mes = CInt(Val(Format(Now, "MM")))
                    End If

                    If Dia = 0 Then
                        Dia = CInt(Val(Format(Now, "dd")))
                    Else
                        If Dia > 30 Then
                            Dia = getUltimoDiaMes(Mes, Ano)
                        End If
                    End If

                    data = Formatar(Dia, "##", True) + "/" + Formatar(Mes, "##", True) + "/" + Formatar(Ano, "####", True)
                ' Six digits are DDMMYY; YY below 49 is read as 20YY and otherwise as 19YY, with
                ' the same month and day fallbacks as above.
                Case 6
                    Dia = CInt(Val(Mid(strConvertido, 1, 2)))
                    Mes = CInt(Val(Mid(strConvertido, 3, 2)))
                    Ano = CInt(Val(Mid(strConvertido, 5)))

                    Dim AnoStr As String
                    Dim MesStr As String
                    Dim DiaStr As String

                    If Ano < 49 Then
                        AnoStr = "20" + Mid(strConvertido, 5)
                    Else
                        AnoStr = "19" + Mid(strConvertido, 5)
                    End If

                    If (Mes < 1 Or Mes > 12) Then
                        MesStr = Format(Now, "MM")
                    Else
                        MesStr = Formatar(Mes, "##", True)
                    End If

                    If (Dia < 1 Or Dia > 30) Then
                        If Dia = 0 Then
                            DiaStr = Format(Now, "dd")
                        Else
                            DiaStr = Formatar(getUltimoDiaMes(Mes, Ano), "##", True)
                        End If
                    Else
                        DiaStr = Formatar(Dia, "##", True)
                    End If

                    data = DiaStr & "/" & MesStr & "/" & AnoStr
                ' Eight digits are DDMMYYYY. The year is copied as typed, and the day and month
                ' fallbacks match the six-digit case.
                Case 8
                    Dim AnoStr As String
                    Dim MesStr As String
                    Dim DiaStr As String

                    Dia = CInt(Val(Mid(strConvertido, 1, 2)))
                    Mes = CInt(Val(Mid(strConvertido, 3, 2)))
                    AnoStr = Mid(strConvertido, 5)


                    If (Mes < 1 Or Mes > 12) Then
                        MesStr = Format(Now, "MM")
                    Else
                        MesStr = Formatar(Mes, "##", True)
                    End If

                    If (Dia < 1 Or Dia > 30) Then
                        If Dia = 0 Then
                            DiaStr = Format(Now, "dd")
                        Else
                            DiaStr = Formatar(getUltimoDiaMes(Mes, Ano), "##", True)
                        End If
                    Else
                        DiaStr = Formatar(Dia, "##", True)
                    End If

                    data = DiaStr & "/" & MesStr & "/" & AnoStr
                Case Else
                    data = ""
            End Select
        End If

        Return data

    End Function

    'Função para verificar se existe uma chave de registro
    ' ---------------------------------------------------------------------------------------------------------------------------------
    Public Function RegKeyExists(ByVal i_RegKey As String) As Boolean
        ' Any error from creating WScript.Shell or from RegRead jumps to L0 and yields False.
        ' RegRead reads a key's default value when the path ends with a backslash, and a named
        ' value otherwise, so the form of the path decides what is tested.
        On Error GoTo L0

        ' Tenta ler o valor default de uma chave específica
        Dim oShell As Object
        oShell = CreateObject("WScript.Shell")
        ' The value read is discarded; only whether the read raised an error matters.
        i_RegKey = oShell.RegRead(i_RegKey)


        ' Usar um retorniz garantimos que tudo
        ' funcionou
        RegKeyExists = True
        Exit Function

L0:
        ' Ocorreu um erro, logo a chave não existe.
        RegKeyExists = False

    End Function


End Module
End Namespace
