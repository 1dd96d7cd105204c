Imports MySqlConnector
Imports HelpDesk

' The program keeps its connection and the logged-in user in modules: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the login (through frmLogin, as the program does it), a separate MariaDB
''' connection to read back what the program wrote, and an answerer for the program's message boxes.
''' </summary>
Public Module Ambiente

    Public Const Empresa As String = "SUPORTE"
    Public Const BancoEmpresa As String = "eldarex_helpdesk_suporte"
    Private conectado As Boolean
    Private vigia As System.Threading.Timer

    ''' <summary>Logs in as the first user (admin/admin) into the company SUPORTE, once per run.</summary>
    Public Sub Entrar()
        If conectado Then Exit Sub
        ' A message box nobody answers would hold the run: after ten minutes it ends with an error.
        vigia = New System.Threading.Timer(Sub(s) Environment.FailFast("Desktop.Tests: run took over 10 minutes"), Nothing, 600000, System.Threading.Timeout.Infinite)
        ' Files the program writes by a relative name (frmBugReport's capture) land in a scratch folder.
        Dim pasta As String = IO.Path.Combine(IO.Path.GetTempPath(), "desktop-tests")
        IO.Directory.CreateDirectory(pasta)
        Environment.CurrentDirectory = pasta
        Dim login As New frmLogin
        Assert.True(login.ConectarServidor(), "MariaDB is not reachable on 127.0.0.1:3306 (tests/Desktop.Tests/setup.sh starts it)")
        Assert.Equal("", login.EfetuarLogin(Empresa, "admin", "admin"))
        conectado = True
    End Sub

    Private Function Abrir() As MySqlConnection
        Dim c As New MySqlConnection("Server=127.0.0.1;Port=3306;User ID=helpdesk;Password=helpdesk;Database=" & BancoEmpresa & ";TreatTinyAsBoolean=false;ConvertZeroDateTime=true;CharacterSet=utf8mb4")
        c.Open()
        Return c
    End Function

    Private Function Comando(ByVal c As MySqlConnection, ByVal sql As String, ByVal valores As Object()) As MySqlCommand
        Dim cmd As New MySqlCommand(sql, c)
        For i As Integer = 0 To valores.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, valores(i))
        Next
        Return cmd
    End Function

    ''' <summary>First column of the first row (Nothing when there is no row); values go in as @p0, @p1...</summary>
    Public Function Valor(ByVal sql As String, ParamArray valores As Object()) As Object
        Using c As MySqlConnection = Abrir()
            Using cmd As MySqlCommand = Comando(c, sql, valores)
                Dim v As Object = cmd.ExecuteScalar()
                Return If(IsDBNull(v), Nothing, v)
            End Using
        End Using
    End Function

    ''' <summary>Runs a statement for test data; returns the last insert id.</summary>
    Public Function Gravar(ByVal sql As String, ParamArray valores As Object()) As Long
        Using c As MySqlConnection = Abrir()
            Using cmd As MySqlCommand = Comando(c, sql, valores)
                cmd.ExecuteNonQuery()
                Return cmd.LastInsertedId
            End Using
        End Using
    End Function

    ''' <summary>A JPEG image read from a file, as the forms' image buttons load one.</summary>
    Public Function ImagemJpeg() As Drawing.Image
        Dim arquivo As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".jpg")
        Using bmp As New Drawing.Bitmap(64, 48)
            Using g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
                g.Clear(Drawing.Color.SteelBlue)
            End Using
            bmp.Save(arquivo, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Return Drawing.Image.FromFile(arquivo)
    End Function

    ''' <summary>A text no other run has used, to find this test's rows again.</summary>
    Public Function Unico(ByVal prefixo As String) As String
        Return prefixo & " " & Guid.NewGuid().ToString("N").Substring(0, 10)
    End Function

    ''' <summary>
    ''' Runs acao and answers what it shows, in order, with respostas: a message box with a button
    ''' text ("OK", "Yes", "No"), a file dialog with a file name, any other window opened meanwhile
    ''' with an Action(Of Form) that works it. Returns the texts of the message boxes and dialogs.
    ''' </summary>
    Public Function ComDialogos(ByVal acao As Action, ParamArray respostas As Object()) As List(Of String)
        Dim textos As New List(Of String)
        Dim proximo As Integer = 0
        Dim antes As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim tratadas As New HashSet(Of Form)
        Dim relogio As New Timer With {.Interval = 150}
        AddHandler relogio.Tick,
            Sub(s, e)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not f.Visible OrElse antes.Contains(f) OrElse tratadas.Contains(f) Then Continue For
                    Dim resposta As Object = If(proximo < respostas.Length, respostas(proximo), Nothing)
                    If f.GetType().FullName = "System.Windows.Forms.CommonDialog+DialogForm" AndAlso Not TypeOf resposta Is Action(Of Form) Then
                        If resposta Is Nothing Then Continue For
                        ' A file dialog: the answer is the file name, typed in and confirmed.
                        tratadas.Add(f)
                        proximo += 1
                        textos.Add(f.Text)
                        Dim nome As ComboBox = Todos(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                        nome.Text = CStr(resposta)
                        Todos(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save" OrElse b.Text.Replace("&", "") = "Open").PerformClick()
                    ElseIf f.GetType().Name.Contains("MessageBox") Then
                        tratadas.Add(f)
                        proximo += 1
                        Dim campo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        textos.Add(If(campo IsNot Nothing, CStr(campo.GetValue(f)), f.Text))
                        Dim desejado As String = If(TypeOf resposta Is String, CStr(resposta), "OK")
                        Dim botao As Button = Todos(f).OfType(Of Button)().FirstOrDefault(Function(b) String.Equals(b.Text.Replace("&", ""), desejado, StringComparison.OrdinalIgnoreCase))
                        If botao Is Nothing Then botao = Todos(f).OfType(Of Button)().FirstOrDefault()
                        If botao IsNot Nothing Then botao.PerformClick() Else f.Close()
                    ElseIf TypeOf resposta Is Action(Of Form) Then
                        tratadas.Add(f)
                        proximo += 1
                        textos.Add(f.Text)
                        DirectCast(resposta, Action(Of Form))(f)
                    End If
                Next
            End Sub
        relogio.Start()
        Try
            acao()
            Application.DoEvents()
        Finally
            relogio.Stop()
            relogio.Dispose()
        End Try
        Return textos
    End Function

    ''' <summary>Raises a control's LostFocus, as leaving the field does.</summary>
    Public Sub SairDoCampo(ByVal campo As Control)
        GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(campo, New Object() {EventArgs.Empty})
    End Sub

    Public Function Todos(ByVal c As Control) As List(Of Control)
        Dim lista As New List(Of Control)
        For Each filho As Control In c.Controls
            lista.Add(filho)
            lista.AddRange(Todos(filho))
        Next
        Return lista
    End Function

End Module
