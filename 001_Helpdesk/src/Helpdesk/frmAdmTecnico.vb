' Lists technicians by how many open requests each holds, and shows the requests of the technician
' picked from that list. The second toolbar button runs a grouped count into lvTecnico. Selecting
' a row there passes its zero-padded id text to a second query, which fills lvChamado with that
' technician's requests and how many days each has been open. Both queries go through
' modMySQL.Consultar into an ADODB recordset, which is closed afterwards if it is still open.
Imports ADODB
Namespace HelpDesk
Public Class frmAdmTecnico
#Region "Controles"
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub
#End Region
#Region "fuções"
    Private Sub PesquisarChamadosAberto()

        ' Rows with status 'E' are left out, and the descending order puts the technician with the
        ' most requests at the top.
        Dim sql As String = "SELECT COUNT(*) AS quantidade,id_tecnico,nome_tecnico FROM solicitacao WHERE STATUS<>'E' AND id_tecnico>0 GROUP BY id_tecnico ORDER BY quantidade desc "
        Dim rstAux As New ADODB.Recordset
        Dim itmAux As New ListViewItem
        Me.lvTecnico.Items.Clear()

        If modMySQL.Consultar(sql, rstAux) Then
            If rstAux.RecordCount > 0 Then
                Do While Not rstAux.EOF

                    ' The id is shown padded to five digits, so 42 becomes "00042". The selection
                    ' handler passes this text back, and converting it to Double gives 42 again.
                    itmAux = Me.lvTecnico.Items.Add(Format(rstAux.Fields("id_tecnico").Value, "00000"))
                    itmAux.SubItems.Add(rstAux.Fields("nome_tecnico").Value)
                    itmAux.SubItems.Add(rstAux.Fields("quantidade").Value)

                    rstAux.MoveNext()
                Loop

            End If
        End If
        ' Close is called only when the recordset is open, because ADO raises an error when
        ' closing a recordset that is not open.
        If rstAux.State = ADODB.ObjectStateEnum.adStateOpen Then rstAux.Close()

    End Sub
    Private Sub PesquisarListaAtendimentoPorTecnico(ByVal id_tecnico As Double)
        Dim sql As String = "SELECT id,nome_sistema,(SELECT sigla FROM cliente WHERE id=id_cliente) AS cliente,nome_solicitante,data_hora FROM solicitacao where id_tecnico=" & id_tecnico & " and status<>'E'"
        Dim rstAux As New ADODB.Recordset
        Dim itmAux As New ListViewItem
        Dim data As Date
        Dim atrasado As TimeSpan
        Dim hoje As Date = Now
        Me.lvChamado.Items.Clear()
        If modMySQL.Consultar(sql, rstAux) Then
            If rstAux.RecordCount > 0 Then
                Do While Not rstAux.EOF
                    data = rstAux.Fields("data_hora").Value
                    atrasado = hoje.Subtract(data)
                    itmAux = Me.lvChamado.Items.Add(rstAux.Fields("id").Value)

                    itmAux.SubItems.Add(rstAux.Fields("nome_sistema").Value)
                    itmAux.SubItems.Add(rstAux.Fields("cliente").Value)
                    itmAux.SubItems.Add(rstAux.Fields("nome_solicitante").Value)
                    itmAux.SubItems.Add(Format(rstAux.Fields("data_hora").Value, "dd/MM/yyyy"))

                    ' Convert.ToInt16 rounds half-days to the nearest even number, so 2.5 days
                    ' shows 2 and 3.5 days shows 4.
                    itmAux.SubItems.Add(Convert.ToInt16(atrasado.TotalDays))
                    rstAux.MoveNext()
                Loop
            End If
        End If
        If rstAux.State = ADODB.ObjectStateEnum.adStateOpen Then rstAux.Close()
    End Sub
#End Region

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        PesquisarChamadosAberto()
    End Sub

    Private Sub lvTecnico_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvTecnico.SelectedIndexChanged
        ' Each selected row reloads lvChamado, which is cleared first, so with several rows
        ' selected only the last one's requests stay.
        For Each item As ListViewItem In Me.lvTecnico.SelectedItems
            PesquisarListaAtendimentoPorTecnico(item.SubItems(0).Text)
        Next

    End Sub
End Class
End Namespace
