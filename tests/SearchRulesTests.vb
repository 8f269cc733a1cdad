Imports eldeVia

Public Class SearchRulesTests
    ''' <summary>
    ''' Built once per test instance, so each test searches with its own DocSearch on the test
    ''' database.
    ''' </summary>
    Private ReadOnly mSearch As New DocSearch With {.mConnectionString = ConnectionString}

    ''' <summary>
    ''' Each call returns new definitions, so edits made in one check do not carry over to the next.
    ''' </summary>
    Private Function Definitions() As DataTable
        Return mSearch.QueryDefenition(DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab)
    End Function

    Private Function Row(ByVal dt As DataTable, ByVal coluna As String) As DataRow
        ' Takes the first DOCGCCAB definition for the column and throws if there is none.
        Return dt.Select("Tabela = 'DOCGCCAB' AND Coluna = '" & coluna & "'")(0)
    End Function

    ''' <summary>
    ''' The search's result; a message box for a failed search is answered, and leaves it empty.
    ''' </summary>
    Private Function Search(ByVal dt As DataTable) As DataTable
        Dim res As DataTable = Nothing
        Answering("OK", Sub() res = mSearch.ResultsDocComGet(DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab, 0, dt))
        Return res
    End Function

    Private Function Numbers(ByVal dt As DataTable) As String
        ' The first result column is read as integers and joined in ascending order, so rows 7, 1,
        ' 3 give "1,3,7" whatever order the search returns. Callers make NNUMDOC visible so that
        ' first column is the document number.
        Return String.Join(",", Search(dt).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).OrderBy(Function(n) n))
    End Function

    ''' <summary>
    ''' Commands come in pairs on the same filter whose results split the four documents 1,2,3,7
    ''' that command 0 returns: 1 and 2 on "Mercado Porto" give 2 and 1,3,7. On NNUMDOC 3, commands
    ''' 5 to 8 give 1,2 / 1,2,3 / 7 / 3,7, and the same-filter pairs 11–12, 13–14 and 15–16 likewise
    ''' split the four documents.
    ''' </summary>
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
    Public Sub WithNothingShownOrFilteredTheHeaderColumnsOfEveryDocumentShow()
        ' With no column shown and no filter set, the result falls back to the six header columns
        ' and lists all four documents.
        Dim res As DataTable = Search(Definitions())
        Assert.Equal({"DATA", "TPDOC", "SERIE", "NNUMDOC", "TERCEIRO", "ANO"}, res.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal(4, res.Rows.Count)

        Dim dt As DataTable = Definitions()
        Row(dt, "NNUMDOC")("Visivel") = True
        ' NOME command 3 with an empty filter does not narrow the result, so only SERIE = A acts
        ' and leaves documents 1, 2 and 3; document 7 is in Série B.
        Row(dt, "NOME")("Comando") = 3
        Row(dt, "SERIE")("Comando") = 1
        Row(dt, "SERIE")("Filtro") = "A"
        Assert.Equal("1,2,3", Numbers(dt))
    End Sub

    <Fact>
    Public Sub JoinedTablesMatchEachDocument()
        Dim dt As DataTable = Definitions()
        Row(dt, "NNUMDOC")("Visivel") = True
        For Each tabela As String In {"SET", "TPD", "SER", "STR"}
            ' Each joined table's DESCRICAO is made visible under its table alias as column name,
            ' so a wrong join shows up as a wrong description on a row.
            Dim dr As DataRow = dt.Select("TabelaAlias = '" & tabela & "' AND Coluna = 'DESCRICAO'")(0)
            dr("Visivel") = True
            dr("ColunaAlias") = tabela
        Next
        Dim shown = Search(dt).Rows.Cast(Of DataRow)().OrderBy(Function(r) CInt(r(0))).Select(Function(r) String.Join("|", r.ItemArray))
        Assert.Equal({"1|Sede|Fatura|Série A|", "2|Sede|Fatura|Série A|", "3|Sede|Nota de Crédito|Série A|", "7|Armazém|Guia de Remessa|Série B|"}, shown)
    End Sub

    <Fact>
    Public Sub QuotesInValuesBracketsInAliasesAndQuotedRangeLimitsAreKept()
        Dim dt As DataTable = Definitions()
        Row(dt, "NNUMDOC")("Visivel") = True
        Row(dt, "NOME")("Visivel") = True
        ' Brackets in the alias, the apostrophe in the value and a range written with quoted
        ' limits must all pass through unchanged; the range 1 to 3 narrowed by that name leaves
        ' one row.
        Row(dt, "NOME")("ColunaAlias") = "Nome [cliente]"
        Row(dt, "NOME")("Comando") = 1
        Row(dt, "NOME")("Filtro") = "O'Neil Lda"
        Row(dt, "NNUMDOC")("Comando") = 9
        Row(dt, "NNUMDOC")("Filtro") = "'1' e '3'"
        Dim res As DataTable = Search(dt)
        Assert.Equal({"NNUMDOC", "Nome [cliente]"}, res.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal("O'Neil Lda", CStr(res.Rows.Cast(Of DataRow)().Single()(1)))
    End Sub

    <Fact>
    Public Sub ASavedQueryKeepsItsFiltersShownColumnsAndAliases()
        ' The system tables are created before use, and a GUID user name means saved queries from
        ' other runs never appear under this user.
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
        ' The new user has only this query, so Rows(0) is it.
        Dim id As String = mSearch.QuerysUtilizador(user, DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab).Rows(0)("Id").ToString()

        ' QueryDefJoinWithUserQry lays the saved settings over fresh definitions; values are
        ' compared as text, so Comando 3 reads back as "3" and True as "True".
        Dim back As DataTable = mSearch.QueryDefJoinWithUserQry(Definitions(), id)
        Dim nome As DataRow = Row(back, "NOME")
        Assert.Equal({"3", "Loja Lisboa Norte , O'Neil Lda", "Cliente <nome> & Cª", "True"}, {nome("Comando").ToString(), nome("Filtro").ToString(), nome("ColunaAlias").ToString(), nome("Visivel").ToString()})
        Assert.True(CBool(Row(back, "ANO")("Visivel")))

        dt = Definitions()
        ' A second query that only renames and shows a column checks that aliases are kept without
        ' any filter.
        Row(dt, "ANO")("ColunaAlias") = "Ano fiscal"
        Row(dt, "ANO")("Visivel") = True
        mSearch.QuerysUtilizadorInsereQuery(user, DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab, "Colunas", False, False, dt)
        ' Two queries now exist for the user, so this one is picked by name.
        id = mSearch.QuerysUtilizador(user, DocSearch.QuerysDefenition.DocumentosComerciaisVendaCab).Select("Nome = 'Colunas'")(0)("Id").ToString()
        back = mSearch.QueryDefJoinWithUserQry(Definitions(), id)
        Assert.Equal({"Ano fiscal", "True"}, {Row(back, "ANO")("ColunaAlias").ToString(), Row(back, "ANO")("Visivel").ToString()})
    End Sub

    <Fact>
    Public Sub FiltroSplitsListsAndRangesAtTheWholeSeparator()
        ' Comando is given as text; with "3" the value splits at the whole " , " separator, so
        ' "Lisboa Norte" keeps its inner space and the round trip rebuilds the same string.
        Dim f As New FrmFiltro With {.Comando = "3"}
        f.SetValuesFromString("Lisboa Norte , O'Neil Lda")
        f.Show()
        Pump()
        Assert.Equal({"Lisboa Norte", "O'Neil Lda"}, Find(Of ListBox)(f, "listBox").Items.Cast(Of String)().ToArray())
        Assert.Equal("Lisboa Norte , O'Neil Lda", f.GetValuesToString())
        f.Close()

        f = New FrmFiltro With {.Comando = "9"}
        ' With "9" the value splits at " e ", so the time part of the lower limit stays whole.
        f.SetValuesFromString("2026-01-01 10:00 e 2026-02-01")
        f.Show()
        Pump()
        Assert.Equal("2026-01-01 10:00", Find(Of TextBox)(f, "TxtInicio").Text)
        Assert.Equal("2026-02-01", Find(Of TextBox)(f, "TxtFim").Text)
        Find(Of TextBox)(f, "TxtInicio").Text = ""
        ' Confirming with an empty lower limit shows the message and the form stays open.
        Assert.Contains("Deve ser introduzido o limite inferior.", Answering("OK", Sub() Find(Of Button)(f, "BtConfirma").PerformClick()))
        Assert.True(f.Visible)
        f.Close()
    End Sub
End Class
