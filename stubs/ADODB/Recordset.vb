' Stand-in for ADODB.Recordset, Fields and Field: a client-side cursor that reads all rows of a
' query and writes changed field values back to their base table on Update.
Imports MySqlConnector

Namespace ADODB

    Public Class Field
        Private ReadOnly rs As Recordset
        Friend ReadOnly Indice As Integer
        Public ReadOnly Property Name As String
        Friend BaseSchema As String = ""
        Friend BaseTable As String = ""
        Friend BaseColumn As String = ""
        Friend IsKey As Boolean

        Friend Sub New(ByVal dono As Recordset, ByVal i As Integer, ByVal nome As String)
            rs = dono
            Indice = i
            Name = nome
        End Sub

        Public Property Value As Object
            Get
                Return rs.LinhaAtual()(Indice)
            End Get
            Set(ByVal novo As Object)
                rs.LinhaAtual()(Indice) = If(novo Is Nothing, DBNull.Value, novo)
                rs.Alterados.Add(Indice)
            End Set
        End Property
    End Class

    Public Class Fields
        Implements IEnumerable
        Friend ReadOnly Lista As New List(Of Field)

        Public ReadOnly Property Count As Integer
            Get
                Return Lista.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Object) As Field
            Get
                If TypeOf index Is String Then
                    Dim nome As String = CStr(index)
                    For Each f As Field In Lista
                        If String.Equals(f.Name, nome, StringComparison.OrdinalIgnoreCase) Then Return f
                    Next
                    Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & nome)
                End If
                Return Lista(CInt(index))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Lista.GetEnumerator()
        End Function
    End Class

    Public Class Recordset

        ''' <summary>
        ''' LockType, CursorType and CursorLocation are only stored in this stub and change nothing.
        ''' Rows are always read in full into memory, and fields can always be set and written back
        ''' by Update. ADO instead refuses changes under adLockReadOnly, which is the default.
        ''' </summary>
        Public Property LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly
        Public Property CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer

        Private ReadOnly campos As New Fields
        Private linhas As New List(Of Object())
        Private posicao As Integer
        Private aberto As Boolean
        Private conexao As Connection
        Friend ReadOnly Alterados As New HashSet(Of Integer)

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(aberto, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                ExigirAberto()
                Return campos
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Object) As Field
            Get
                Return Fields(index)
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                ExigirAberto()
                ' This gives the real row count under every cursor type, whereas ADO gives -1 for
                ' the default forward-only server cursor.
                Return linhas.Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                ExigirAberto()
                Return posicao >= linhas.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                ExigirAberto()
                Return posicao < 0 OrElse linhas.Count = 0
            End Get
        End Property

        Public Sub Open(ByVal source As Object, Optional ByVal activeConnection As Object = Nothing)
            If aberto Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            Dim sql As String
            If TypeOf source Is Command Then
                sql = DirectCast(source, Command).CommandText
                conexao = DirectCast(source, Command).ActiveConnection
            Else
                sql = CStr(source)
                conexao = DirectCast(activeConnection, Connection)
            End If
            If conexao Is Nothing OrElse conexao.State = ObjectStateEnum.adStateClosed Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")

            campos.Lista.Clear()
            linhas = New List(Of Object())
            Try
                Ler(sql)
            Catch ex As MySqlException When conexao.State = ObjectStateEnum.adStateClosed
                Throw Connection.Queda(ex)
            End Try
            posicao = 0
            Alterados.Clear()
            aberto = True
        End Sub

        Private Sub Ler(ByVal sql As String)
            Using cmd As New MySqlCommand(sql, conexao.Link)
                Using leitor As MySqlDataReader = cmd.ExecuteReader(CommandBehavior.KeyInfo)
                    Dim esquema As DataTable = leitor.GetSchemaTable()
                    For i As Integer = 0 To leitor.FieldCount - 1
                        Dim f As New Field(Me, i, leitor.GetName(i))
                        If esquema IsNot Nothing AndAlso i < esquema.Rows.Count Then
                            Dim r As DataRow = esquema.Rows(i)
                            f.BaseSchema = Texto(r, "BaseSchemaName")
                            f.BaseTable = Texto(r, "BaseTableName")
                            f.BaseColumn = Texto(r, "BaseColumnName")
                            If esquema.Columns.Contains("IsKey") AndAlso Not IsDBNull(r("IsKey")) Then f.IsKey = CBool(r("IsKey"))
                        End If
                        campos.Lista.Add(f)
                    Next
                    While leitor.Read()
                        Dim valores(leitor.FieldCount - 1) As Object
                        For i As Integer = 0 To leitor.FieldCount - 1
                            Try
                                valores(i) = leitor.GetValue(i)
                            Catch ex As MySqlConversionException
                                valores(i) = DBNull.Value
                            End Try
                        Next
                        linhas.Add(valores)
                    End While
                    ' A statement may end in more results (several statements in one text): the
                    ' first one with columns is the recordset, as with ADO.
                    While leitor.NextResult()
                    End While
                End Using
            End Using
        End Sub

        Private Shared Function Texto(ByVal r As DataRow, ByVal coluna As String) As String
            If Not r.Table.Columns.Contains(coluna) OrElse IsDBNull(r(coluna)) Then Return ""
            Return CStr(r(coluna))
        End Function

        Public Sub Close()
            ExigirAberto()
            aberto = False
            linhas = New List(Of Object())
            campos.Lista.Clear()
            Alterados.Clear()
        End Sub

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            posicao += 1
        End Sub

        Public Sub MoveFirst()
            ExigirAberto()
            posicao = 0
        End Sub

        Public Sub MoveLast()
            ExigirAberto()
            posicao = Math.Max(linhas.Count - 1, 0)
        End Sub

        Public Sub MovePrevious()
            ExigirAberto()
            ' There is no check here, unlike ADO, which raises an error when BOF is already True
            ' or the cursor is forward-only. Here a step before the first row only shows up as BOF
            ' being True, or as an error on the next field access.
            posicao -= 1
        End Sub

        ''' <summary>Writes the changed fields of the current row back to their base table, keyed by the key columns read with it.</summary>
        Public Sub Update()
            ExigirAberto()
            If Alterados.Count = 0 Then Exit Sub
            Dim linha As Object() = LinhaAtual()
            Dim porTabela As New Dictionary(Of String, List(Of Field))
            For Each i As Integer In Alterados
                Dim f As Field = campos.Lista(i)
                If f.BaseTable = "" Then Throw New InvalidOperationException("Field " & f.Name & " is not updatable.")
                Dim chave As String = f.BaseSchema & "." & f.BaseTable
                If Not porTabela.ContainsKey(chave) Then porTabela(chave) = New List(Of Field)
                porTabela(chave).Add(f)
            Next
            For Each par In porTabela
                Dim primeiro As Field = par.Value(0)
                Dim chaves As New List(Of Field)
                For Each f As Field In campos.Lista
                    If f.IsKey AndAlso f.BaseTable = primeiro.BaseTable AndAlso f.BaseSchema = primeiro.BaseSchema Then chaves.Add(f)
                Next
                If chaves.Count = 0 Then Throw New InvalidOperationException("Insufficient key column information for updating.")
                Dim tabela As String = If(primeiro.BaseSchema <> "", "`" & primeiro.BaseSchema & "`.", "") & "`" & primeiro.BaseTable & "`"
                Using cmd As New MySqlCommand()
                    cmd.Connection = conexao.Link
                    Dim sets As New List(Of String)
                    Dim n As Integer = 0
                    For Each f As Field In par.Value
                        sets.Add("`" & f.BaseColumn & "` = @v" & n)
                        cmd.Parameters.AddWithValue("@v" & n, linha(f.Indice))
                        n += 1
                    Next
                    Dim onde As New List(Of String)
                    For Each f As Field In chaves
                        onde.Add("`" & f.BaseColumn & "` = @k" & n)
                        cmd.Parameters.AddWithValue("@k" & n, linha(f.Indice))
                        n += 1
                    Next
                    cmd.CommandText = "UPDATE " & tabela & " SET " & String.Join(", ", sets) & " WHERE " & String.Join(" AND ", onde)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            Alterados.Clear()
        End Sub

        Friend Function LinhaAtual() As Object()
            ExigirAberto()
            If posicao < 0 OrElse posicao >= linhas.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            Return linhas(posicao)
        End Function

        Private Sub ExigirAberto()
            If Not aberto Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        End Sub

    End Class

    ''' <summary>Stand-in for ADODB.Stream: binary content loaded from a file.</summary>
    Public Class Stream
        ''' <summary>
        ''' Type is only stored in this stub, and Read returns the loaded bytes even under the
        ''' default adTypeText. ADO raises an error there and expects ReadText.
        ''' </summary>
        Public Property Type As StreamTypeEnum = StreamTypeEnum.adTypeText
        Private conteudo As Byte()
        Private aberto As Boolean

        Public Sub Open()
            aberto = True
            conteudo = New Byte() {}
        End Sub

        Public Sub LoadFromFile(ByVal arquivo As String)
            If Not aberto Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            If System.IO.File.Exists(arquivo) OrElse arquivo.IndexOf("\"c) < 0 Then
                conteudo = System.IO.File.ReadAllBytes(arquivo)
            Else
                conteudo = LerPeloSistema(arquivo)
            End If
        End Sub

        <System.Runtime.InteropServices.DllImport("libc", EntryPoint:="open", SetLastError:=True)>
        Private Shared Function AbrirArquivo(ByVal caminho As String, ByVal modo As Integer) As Integer
        End Function

        <System.Runtime.InteropServices.DllImport("libc", EntryPoint:="read", SetLastError:=True)>
        Private Shared Function LerBytes(ByVal fd As Integer, ByVal destino As Byte(), ByVal tamanho As IntPtr) As IntPtr
        End Function

        <System.Runtime.InteropServices.DllImport("libc", EntryPoint:="close")>
        Private Shared Function FecharArquivo(ByVal fd As Integer) As Integer
        End Function

        ' Under Mono's MONO_IOMAP a backslash in a managed path turns into a separator, while native
        ' writers (such as System.Drawing's Image.Save) keep it in the file name: the file is then
        ' read by its name as the system has it.
        Private Shared Function LerPeloSistema(ByVal arquivo As String) As Byte()
            Dim fd As Integer = AbrirArquivo(arquivo, 0)
            If fd < 0 Then Throw New System.IO.FileNotFoundException("File could not be opened.", arquivo)
            Try
                Using ms As New System.IO.MemoryStream()
                    Dim bloco(65535) As Byte
                    Do
                        Dim lidos As Long = LerBytes(fd, bloco, New IntPtr(bloco.Length)).ToInt64()
                        If lidos < 0 Then Throw New System.IO.IOException("Read failed: " & arquivo)
                        If lidos = 0 Then Exit Do
                        ms.Write(bloco, 0, CInt(lidos))
                    Loop
                    Return ms.ToArray()
                End Using
            Finally
                FecharArquivo(fd)
            End Try
        End Function

        ''' <summary>
        ''' This Read takes no byte count and returns the whole content on every call. ADO's Read
        ''' reads from the current position and advances it, so a second full read there gives
        ''' nothing.
        ''' </summary>
        Public Function Read() As Object
            If Not aberto Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Return conteudo
        End Function

        Public Sub Close()
            aberto = False
        End Sub
    End Class

End Namespace
