''' <summary>
''' Checks the two Diagnósticos list screens against the database: each shows only rows dated within
''' the last two months, counted in SQL with the same DATEADD condition, and code columns show text
''' in the form code-label. Column finds a grid column by its header text, throwing if none matches,
''' and returns that column's cell values as strings.
''' </summary>
Public Class DiagnosticsTests
    Private Function Column(ByVal dgv As DataGridView, ByVal header As String) As String()
        Dim c As DataGridViewColumn = dgv.Columns.Cast(Of DataGridViewColumn)().First(Function(x) x.HeaderText = header)
        Return dgv.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(c.Index).Value)).ToArray()
    End Function

    <Fact>
    Public Sub OperacoesListsSinceTwoMonthsWithLabelsAndRemovesTheSelectedRow()
        ' 15:30 today lies inside the two-month window and has a time part, so the dd/MM/yyyy
        ' HH:mm:ss checks also cover hours and minutes.
        Dim tarde As Date = Today.AddHours(15.5)
        Scalar("INSERT INTO UX_velvovoRTLOperations ([CallerId],[DataCriacao],[DataOpercao],[ComandoTxt],[ComandoRes],[ComandoStatus],[ComandoId]) VALUES ('PDA03', @p0, @p0, 'Cliente 0003', 'OK', 2, 140)", tarde)
        Dim f As dalleNo.Form1 = StartMainForm()
        Try
            Command(f, "Diagnósticos", "Operações")
            Dim dgv As DataGridView = View(f, "gridGroupingControl1")
            Dim headers As String() = dgv.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText).ToArray()
            Assert.Equal({"Nº", "Data Criação", "Comando", "Estado", "Resposta", "Data Operação", "Questão"}, headers)
            Assert.Contains(tarde.ToString("dd/MM/yyyy HH:mm:ss"), Column(dgv, "Data Criação"))
            Assert.Contains(tarde.ToString("dd/MM/yyyy HH:mm:ss"), Column(dgv, "Data Operação"))
            ' Counted after the insert, so the expected total includes the new row.
            Dim before As Integer = CInt(Scalar("SELECT COUNT(*) FROM UX_velvovoRTLOperations WHERE DataCriacao >= DATEADD(month, -2, GETDATE())"))
            Assert.Equal(before, dgv.Rows.Count)
            Assert.Contains("143-Documento-Inserção", Column(dgv, "Comando"))
            Assert.Contains("2-Processada", Column(dgv, "Estado"))

            ' The first row's id is kept so the database check can prove that exact row was
            ' deleted.
            Dim id As String = CStr(dgv.Rows(0).Cells(0).Value)
            dgv.Rows(0).Selected = True
            ' Answering No must leave the row count as it was; only the Yes answer removes the
            ' row.
            Dim asked As String = Answering("No", Sub() Click(f, "Remover"))
            Assert.Contains("Confirma a remoção da Operação ?", asked)
            Assert.Equal(before, dgv.Rows.Count)
            dgv.Rows(0).Selected = True
            Answering("Yes", Sub() Click(f, "Remover"))
            Pump(20)
            ' The grid is looked up again after the removal instead of reusing the old reference.
            dgv = View(f, "gridGroupingControl1")
            Assert.Equal(before - 1, dgv.Rows.Count)
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM UX_velvovoRTLOperations WHERE Id = " & id)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LeiturasShowsCodeLabelsIncludingLetterCodes()
        Dim f As dalleNo.Form1 = StartMainForm()
        Try
            Command(f, "Diagnósticos", "Leituras")
            Dim dgv As DataGridView = View(f, "gridGroupingControl1")
            Assert.Equal(CInt(Scalar("SELECT COUNT(*) FROM Pick5DocCab WHERE DataHora >= DATEADD(month, -2, GETDATE())")), dgv.Rows.Count)
            Assert.Contains("1-Fornecedor", Column(dgv, "Tipo Terceiro"))
            Assert.Contains("1000-Em Integração", Column(dgv, "Estado"))
            Assert.Contains("E-Entrada", Column(dgv, "T.Movimento"))
            ' Desconto cells hold text, so each is turned into a Decimal before looking for 2.5.
            Assert.Contains(2.5D, Column(dgv, "Desconto").Select(Function(v) CDec(v)))
        Finally
            f.Close()
        End Try
    End Sub
End Class
