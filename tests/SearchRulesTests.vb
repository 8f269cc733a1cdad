Imports eldeVia

Public Class SearchRulesTests
    Private ReadOnly mSearch As New DocSearch With {.mConnectionString = ConnectionString}

    Private Function Definitions() As DataTable
        Return mSearch.QueryDefenition(DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab)
    End Function

    Private Function Row(ByVal dt As DataTable, ByVal coluna As String) As DataRow
        Return dt.Select("Tabela = 'DOCGCCAB' AND Coluna = '" & coluna & "'")(0)
    End Function

    Private Function Numbers(ByVal dt As DataTable) As String
        Dim res As DataTable = mSearch.ResultsDocComGet(DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab, 0, dt)
        Return String.Join(",", res.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).OrderBy(Function(n) n))
    End Function

    <Theory>
    <InlineData(0, "NOME", "", "1,2,3,7")>
    <InlineData(1, "NOME", "Mercado Porto", "2")>
    <InlineData(2, "NOME", "Mercado Porto", "1,3,7")>
    <InlineData(3, "NOME", "Mercado Porto , O'Neil Lda", "2,3")>
    <InlineData(4, "NOME", "Mercado Porto , O'Neil Lda", "1,7")>
    <InlineData(5, "NNUMDOC", "3", "1,2")>
    <InlineData(6, "NNUMDOC", "3", "1,2,3")>
    <InlineData(7, "NNUMDOC", "3", "7")>
    <InlineData(8, "NNUMDOC", "3", "3,7")>
    <InlineData(9, "NNUMDOC", "2 e 3", "2,3")>
    <InlineData(10, "NNUMDOC", "2 e 3", "1,7")>
    <InlineData(11, "NOME", "Loja", "1,7")>
    <InlineData(12, "NOME", "Loja", "2,3")>
    <InlineData(13, "NOME", "Porto", "2")>
    <InlineData(14, "NOME", "Porto", "1,3,7")>
    <InlineData(15, "NOME", "Neil", "3")>
    <InlineData(16, "NOME", "Neil", "1,2,7")>
    Public Sub EachCommandFiltersTheDocuments(ByVal comando As Integer, ByVal coluna As String, ByVal filtro As String, ByVal expected As String)
        Dim dt As DataTable = Definitions()
        Row(dt, "NNUMDOC")("Visivel") = True
        Row(dt, coluna)("Comando") = comando
        Row(dt, coluna)("Filtro") = filtro
        Assert.Equal(expected, Numbers(dt))
    End Sub

    <Fact>
    Public Sub QuotesInValuesBracketsInAliasesAndQuotedRangeLimitsAreKept()
        Dim dt As DataTable = Definitions()
        Row(dt, "NNUMDOC")("Visivel") = True
        Row(dt, "NOME")("Visivel") = True
        Row(dt, "NOME")("ColunaAlias") = "Nome [cliente]"
        Row(dt, "NOME")("Comando") = 1
        Row(dt, "NOME")("Filtro") = "O'Neil Lda"
        Row(dt, "NNUMDOC")("Comando") = 9
        Row(dt, "NNUMDOC")("Filtro") = "'1' e '3'"
        Dim res As DataTable = mSearch.ResultsDocComGet(DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab, 0, dt)
        Assert.Equal({"NNUMDOC", "Nome [cliente]"}, res.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal("O'Neil Lda", CStr(res.Rows.Cast(Of DataRow)().Single()(1)))
    End Sub

    <Fact>
    Public Sub ASavedQueryKeepsItsFiltersButNotColumnsThatAreOnlyShown()
        Connector().SysCreateTables()
        Dim user As String = "teste" & Guid.NewGuid().ToString("N")
        Scalar("INSERT INTO [velvovo_SysUser] ([User]) VALUES (@p0)", user)
        Dim dt As DataTable = Definitions()
        Row(dt, "NOME")("Comando") = 3
        Row(dt, "NOME")("Filtro") = "Loja Lisboa Norte , O'Neil Lda"
        Row(dt, "NOME")("ColunaAlias") = "Cliente <nome> & Cª"
        Row(dt, "NOME")("Visivel") = True
        Row(dt, "ANO")("Visivel") = True
        mSearch.QuerysUtilizadorInsereQuery(user, DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab, "Lisboa", True, False, dt)
        Dim id As String = mSearch.QuerysUtilizador(user, DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab).Rows(0)("Id").ToString()

        Dim back As DataTable = mSearch.QueryDefJoinWithUserQry(Definitions(), id)
        Dim nome As DataRow = Row(back, "NOME")
        Assert.Equal({"3", "Loja Lisboa Norte , O'Neil Lda", "Cliente <nome> & Cª", "True"}, {nome("Comando").ToString(), nome("Filtro").ToString(), nome("ColunaAlias").ToString(), nome("Visivel").ToString()})
        Assert.False(CBool(Row(back, "ANO")("Visivel")))
    End Sub

    <Fact>
    Public Sub FiltroSplitsListsAndRangesAtTheWholeSeparator()
        Dim f As New FrmFiltro With {.Comando = "3"}
        f.SetValuesFromString("Lisboa Norte , O'Neil Lda")
        f.Show()
        Pump()
        Assert.Equal({"Lisboa Norte", "O'Neil Lda"}, Find(Of ListBox)(f, "listBox").Items.Cast(Of String)().ToArray())
        Assert.Equal("Lisboa Norte , O'Neil Lda", f.GetValuesToString())
        f.Close()

        f = New FrmFiltro With {.Comando = "9"}
        f.SetValuesFromString("2026-01-01 10:00 e 2026-02-01")
        f.Show()
        Pump()
        Assert.Equal("2026-01-01 10:00", Find(Of TextBox)(f, "TxtInicio").Text)
        Assert.Equal("2026-02-01", Find(Of TextBox)(f, "TxtFim").Text)
        Find(Of TextBox)(f, "TxtInicio").Text = ""
        Assert.Contains("Deve ser introduzido o limite inferior.", Answering("OK", Sub() Find(Of Button)(f, "BtConfirma").PerformClick()))
        Assert.True(f.Visible)
        f.Close()
    End Sub
End Class
