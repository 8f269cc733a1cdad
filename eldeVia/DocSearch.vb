' Builds ad hoc searches over commercial document headers and keeps each user's saved searches.
' QueryDefenition produces a table listing the columns of the tables a search type may use. The
' caller marks columns visible and sets a command from QueryCommands and a filter on rows of that
' table. ResultsDocComGet turns the table into a SELECT from DOCGCCAB, with LEFT OUTER JOINs for
' the aliases in use and an AND-joined WHERE clause. Saved searches hold only the changed rows as
' XML, and QueryDefJoinWithUserQry merges them back onto a fresh definition. Every database call
' uses mConnectionString, which must be set first, and the include list that the builders read
' also depends on the app settings and the extension field.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient 'Using sql client
Imports System.Configuration
Imports System.Windows.Forms

''' <summary>
''' Lists the searchable tables and columns, turns a column definition table into a SELECT over
''' DOCGCCAB, and stores each user's searches as XML in velvovo_SysQuestoes, linked through
''' velvovo_SysQuestoesUser.
''' </summary>
Public Class DocSearch

    'Main Connection String
    Private Const Connstr As String = _
        "data source={0};initial catalog={1};persist security info=True;user id={2};password={3};"

    ''' <summary>
    ''' Name of a table holding extra header fields. When it is not empty, QueryDefTablesToInclude
    ''' lists it under alias CPL, and ResultsBuildJoins joins it to CAB on year, document type,
    ''' series and number.
    ''' </summary>
    Public mExtensaoDocComVendasCab As String = String.Empty
    Public mExtensaoDocComComprasCab As String = String.Empty
    Public mExtensaoDocComVendasLin As String = String.Empty
    Public mExtensaoDocComComprasLin As String = String.Empty

    ''' <summary>
    ''' The integer values are stored in velvovo_SysQuestoes.Tipo and used to filter saved searches.
    ''' Renumbering detaches the existing ones.
    ''' </summary>
    Public Enum QuerysDefenition As Integer
        'Doc. Comerciais
        DocumentosComerciaisVenda = 0

        'Doc. Comerciais - Cabeçalho
        DocumentosComerciaisVendaCab = 1

    End Enum


    ''' <summary>
    ''' Used by every SqlConnection in the class, so it must be set before QueryDefenition,
    ''' ResultsDocComGet or any saved-search method runs. With an empty value each Open fails.
    ''' </summary>
    Public mConnectionString As String = String.Empty


    ''' <summary>
    ''' Builds the full column list for a search type. For each table from QueryDefTablesToInclude
    ''' it reads one row to learn the columns, then adds one definition row per column: hidden, with
    ''' command 0 and an empty filter.
    ''' </summary>
    Public Function QueryDefenition(ByVal tipo As QuerysDefenition) As DataTable

        Dim dt As DataTable = Nothing
        Dim dtTablestoI As DataTable = Nothing
        Dim dtAux As DataTable = Nothing

        ' Ids run from 1 across all tables in include-list order. For example, 20 columns in
        ' DOCGCCAB and 5 in SECTORES give 1 to 20, then 21 to 25.
        Dim idcont As Integer

        Try

            dt = QueryDefTableCreate()
            ' For DocumentosComerciaisVenda the include list has no rows, so the result is an
            ' empty definition with only the columns.
            dtTablestoI = QueryDefTablesToInclude(tipo)

            For Each dr As DataRow In dtTablestoI.Rows

                ' A table listed under several aliases, such as MORADAS for MEV, MCO and MET, is
                ' read again for each alias, and its columns repeat under each one.
                dtAux = QueryDefTableFieldsGet(dr("Tabela").ToString())

                ' Only a table that returns at least one row contributes columns, since the column
                ' list is taken from that row's table.
                If dtAux.Rows.Count > 0 Then
                    Dim drList As DataRow = dtAux.Rows(0)

                    For Each column As DataColumn In drList.Table.Columns

                        Dim drNovo As DataRow = dt.NewRow()

                        idcont = idcont + 1

                        drNovo("Id") = idcont
                        drNovo("Tabela") = dr("Tabela").ToString()
                        ' TabelaAlias is the name that ResultsBuildColumns, ResultsBuildJoins and
                        ' ResultsBuildWhere put into the SQL, so it has to match the alias cases
                        ' in ResultsBuildJoins.
                        drNovo("TabelaAlias") = dr("TabelaAlias").ToString()
                        drNovo("TabelaDescr") = dr("TabelaDescr").ToString()
                        drNovo("Coluna") = column.ColumnName
                        ' The alias starts equal to the column name. QueryUtilizadorToXmlString
                        ' saves the row once the alias differs from it.
                        drNovo("ColunaAlias") = column.ColumnName
                        ' Stores the column's .NET type in a text column.
                        drNovo("TipoDados") = column.DataType
                        drNovo("Visivel") = False
                        drNovo("Comando") = 0
                        drNovo("Filtro") = ""
                        dt.Rows.Add(drNovo)

                    Next
                End If


            Next

        Catch ex As Exception


        Finally


        End Try

        ' A read error from QueryDefTableFieldsGet ends the loop in the empty Catch. The table
        ' then holds the rows of the tables read before the failing one, and none after it.
        Return dt

    End Function


    ''' <summary>
    ''' Loads a saved search onto a definition table from QueryDefenition. The result is always
    ''' dtBase itself. It is updated in place when the search has rows, and left as is for id 0, an
    ''' empty id, an empty search or any error.
    ''' </summary>
    Public Function QueryDefJoinWithUserQry(ByVal dtBase As DataTable, ByVal userqryId As String) As DataTable

        Dim dt As DataTable = Nothing
        Dim dtQry As DataTable

        Dim qrycontent As String

        Try

            If userqryId = "0" Or userqryId = "" Then
                dt = dtBase
            Else
                ' Its Comando column holds the XML written by QueryUtilizadorToXmlString.
                dtQry = QueryUtilizadorByIdGet(userqryId)

                ' An unknown id leaves dtQry empty, so Rows(0) throws and the Catch returns
                ' dtBase as it is.
                Dim drQry As DataRow = dtQry.Rows(0)
                qrycontent = drQry("Comando").ToString()

                dt = QueryDefTableCreate()

                ' ReadXml picks up only elements named after the table, and UQ is the name
                ' QueryUtilizadorToXmlString writes under.
                dt.TableName = "UQ"
                dt.ReadXml(New System.IO.StringReader(qrycontent))

                If dt.Rows.Count > 0 Then

                    ' Matching uses Tabela and Coluna only. For a table under several aliases, the
                    ' saved row lands on the first base row in list order; for MORADAS that is the
                    ' MEV row.
                    For Each drUserqry As DataRow In dt.Rows

                        For Each dr As DataRow In dtBase.Rows

                            If dr("Tabela").ToString() = drUserqry("Tabela").ToString() And dr("Coluna").ToString() = drUserqry("Coluna").ToString() Then

                                ' Only the four fields the user edits are copied; Id, TabelaAlias
                                ' and TipoDados stay as the current definition has them. Base rows
                                ' with no saved match keep their values, so dtBase should be a
                                ' fresh definition.
                                dr("Comando") = drUserqry("Comando")
                                dr("Filtro") = drUserqry("Filtro")
                                dr("Visivel") = drUserqry("Visivel")
                                dr("ColunaAlias") = drUserqry("ColunaAlias")

                                Exit For

                            End If

                        Next

                    Next

                    ' Marks the merged values as unchanged, so the caller sees no pending edits
                    ' right after loading.
                    dtBase.AcceptChanges()

                Else
                    dt = Nothing
                End If


                dt = dtBase

            End If

        Catch ex As Exception
            dt = dtBase
        End Try

        Return dt

    End Function


    ''' <summary>
    ''' The CommandId values are the ones stored in the definition's Comando column and handled by
    ''' the Case values in ResultsBuildWhere, where 0 adds no condition. The texts are the labels
    ''' the user picks from.
    ''' </summary>
    Public Function QueryCommands() As DataTable

        Dim dtComandos As DataTable = New DataTable()

        dtComandos.Columns.Add("CommandId", GetType(Integer))
        dtComandos.Columns.Add("CommandText", GetType(String))

        dtComandos.Rows.Add(0, "qualquer valor")
        dtComandos.Rows.Add(1, "é igual a")
        dtComandos.Rows.Add(2, "é diferente de")
        dtComandos.Rows.Add(3, "pertence ao conjunto")
        dtComandos.Rows.Add(4, "não pertence ao conjunto")
        dtComandos.Rows.Add(5, "é menor que")
        dtComandos.Rows.Add(6, "é menor ou igual que")
        dtComandos.Rows.Add(7, "é maior que")
        dtComandos.Rows.Add(8, "é maior ou igual que")
        dtComandos.Rows.Add(9, "está entre")
        dtComandos.Rows.Add(10, "não está entre")
        dtComandos.Rows.Add(11, "começa com")
        dtComandos.Rows.Add(12, "não começa com")
        dtComandos.Rows.Add(13, "termina com")
        dtComandos.Rows.Add(14, "não termina com")
        dtComandos.Rows.Add(15, "contem")
        dtComandos.Rows.Add(16, "não contem")


        Return dtComandos

    End Function

    ''' <summary>
    ''' Shared schema of the column definition, the search table passed to ResultsDocComGet and the
    ''' rows saved as XML. ReadXml in QueryDefJoinWithUserQry relies on these column names and
    ''' types.
    ''' </summary>
    Private Function QueryDefTableCreate() As DataTable

        Dim dt As DataTable = New DataTable()

        dt.Columns.Add("Id", GetType(Integer))
        dt.Columns.Add("Tabela", GetType(String))
        dt.Columns.Add("TabelaAlias", GetType(String))
        dt.Columns.Add("TabelaDescr", GetType(String))
        dt.Columns.Add("Coluna", GetType(String))
        dt.Columns.Add("ColunaAlias", GetType(String))
        dt.Columns.Add("TipoDados", GetType(String))
        dt.Columns.Add("Visivel", GetType(Boolean))
        dt.Columns.Add("Comando", GetType(Integer))
        dt.Columns.Add("Filtro", GetType(String))

        Return dt

    End Function

    ''' <summary>
    ''' Returns the tables a search type may use, one row per alias. Only
    ''' DocumentosComerciaisVendaCab has entries, and these include DOCGCCAB itself as CAB, the FROM
    ''' table of ResultsDocComGet.
    ''' </summary>
    Private Function QueryDefTablesToInclude(ByVal tipo As QuerysDefenition) As DataTable

        Dim dt As DataTable = New DataTable()

        Try

            dt.Columns.Add("Tabela", GetType(String))
            dt.Columns.Add("TabelaAlias", GetType(String))
            dt.Columns.Add("TabelaDescr", GetType(String))

            Select Case tipo

                Case QuerysDefenition.DocumentosComerciaisVendaCab

                    dt.Rows.Add("DOCGCCAB", "CAB", "Cabeçalho")
                    dt.Rows.Add("SECTORES", "SET", "Sectores")
                    dt.Rows.Add("TPDOC", "TPD", "Tipos de Documentos")
                    dt.Rows.Add("NOMSERIE", "SER", "Séries")

                    dt.Rows.Add("CLIENTES", "CLI", "Clientes")
                    dt.Rows.Add("FORNEC", "FRN", "Fornecedores")

                    ' SECTORES appears again under STR so that sectors can be read through
                    ' CAB.TERCEIRO rather than CAB.SECTOR.
                    dt.Rows.Add("SECTORES", "STR", "Sectores como Terceiros")

                    dt.Rows.Add("MOEDAS", "MOE", "Moedas")
                    dt.Rows.Add("EXPEDIR", "MEX", "Modos de Expedição")

                    ' The three MORADAS aliases differ only in which address type from CAB they
                    ' join on.
                    dt.Rows.Add("MORADAS", "MEV", "Moradas Onde Enviar")
                    dt.Rows.Add("MORADAS", "MCO", "Moradas Onde Cobrar")
                    dt.Rows.Add("MORADAS", "MET", "Moradas Onde Entregar")

                    dt.Rows.Add("CODPOST", "CPT", "Códigos Postais")

                    dt.Rows.Add("PAISES", "PAI", "Países")

                    dt.Rows.Add("RGIVA", "TIV", "Tipos IVA")

                    dt.Rows.Add("REGRVCT", "RVT", "Regras de Vencimento")
                    dt.Rows.Add("MODOPGT", "MPG", "Meios de Pagamento")
                    dt.Rows.Add("DESCPGT", "DPG", "Desconto Pagamento")
                    dt.Rows.Add("VENDEDOR", "GCT", "Gestores de Conta")

                    dt.Rows.Add("VENDEDOR", "VND", "Vendedores")

                    Dim campolivre As String = String.Empty

                    ' AppSettings gives Nothing for a missing key, and ToUpper then throws into
                    ' the empty Catch. Without this key none of the four optional tables and not
                    ' the extension table are listed, while the fixed ones above remain.
                    campolivre = ConfigurationManager.AppSettings("Camposlivres.Clientes")
                    ' S in either case enables the table; any other value leaves it out.
                    If campolivre.ToUpper() = "S" Then
                        dt.Rows.Add("CLCLIE", "CPLCL", "Campos Livres Clientes")
                    End If

                    campolivre = ConfigurationManager.AppSettings("Camposlivres.Fornecedores")
                    If campolivre.ToUpper() = "S" Then
                        dt.Rows.Add("CLFORN", "CPLFO", "Campos Livres Fornecedores")
                    End If

                    campolivre = ConfigurationManager.AppSettings("Camposlivres.Artigos")
                    If campolivre.ToUpper() = "S" Then
                        dt.Rows.Add("CLART", "CPLART", "Campos Livres Artigos")
                    End If

                    campolivre = ConfigurationManager.AppSettings("Camposlivres.Docgccab")
                    If campolivre.ToUpper() = "S" Then
                        dt.Rows.Add("CLDOCGC", "CPLCB", "Campos Livres Cabeçalhos Documentos")
                    End If

                    If mExtensaoDocComVendasCab <> String.Empty Then
                        dt.Rows.Add(mExtensaoDocComVendasCab, "CPL", "Extensão")
                    End If

            End Select

        Catch ex As Exception

        Finally

        End Try

        Return dt

    End Function


    ''' <summary>
    ''' Reads a single row so the adapter fills in the table's columns. The tablename comes from the
    ''' include list and is placed in the SQL as is. Errors are passed on to the caller.
    ''' </summary>
    Private Function QueryDefTableFieldsGet(ByVal tablename As String) As DataTable

        Dim dt As DataTable = New DataTable()
        Dim mCommand As String = String.Empty

        mCommand = "SELECT TOP (1) * FROM " + tablename + " "


        Try

            Using cnn As New SqlConnection(mConnectionString)
                cnn.Open()
                Using da As New SqlDataAdapter(mCommand, cnn)
                    da.Fill(dt)
                End Using
                cnn.Close()
            End Using

        Catch ex As Exception
            Throw ex

        Finally

        End Try

        Return dt

    End Function


    ''' <summary>
    ''' Builds the SELECT list from visible rows, each as [alias].[column] AS [label] plus a comma.
    ''' For example, CAB.DATA labelled Data and CLI.NOME labelled Cliente give '[CAB].[DATA] AS
    ''' [Data] ,[CLI].[NOME] AS [Cliente] '. An empty result makes ResultsDocComGet fall back to its
    ''' header columns.
    ''' </summary>
    Private Function ResultsBuildColumns(ByVal tipo As QuerysDefenition, ByVal dtQuery As DataTable) As String

        Dim cmdColumns As String = String.Empty

        Try

            For Each dr As DataRow In dtQuery.Rows

                Dim visivel As Boolean = Convert.ToBoolean(dr("Visivel"))

                If visivel = True Then
                    cmdColumns = cmdColumns + String.Format("{0}.{1} AS {2} ,", SqlNome(dr("TabelaAlias").ToString()), SqlNome(dr("Coluna").ToString()), SqlNome(dr("ColunaAlias").ToString()))
                End If

            Next

            ' Removes only the final comma and leaves its space, which the SQL ignores.
            If cmdColumns.Length > 0 Then
                cmdColumns = cmdColumns.Substring(0, cmdColumns.Length - 1)
            End If

        Catch ex As Exception


        Finally


        End Try

        Return cmdColumns

    End Function


    ''' <summary>
    ''' Builds the joins for the aliases the search uses, so each related table is joined only when
    ''' needed. LEFT OUTER keeps documents with no match, with nulls in that table's columns.
    ''' </summary>
    Private Function ResultsBuildJoins(ByVal tipo As QuerysDefenition, ByVal dtQuery As DataTable) As String

        Dim cmdJoins As String = String.Empty

        Dim lista As List(Of String) = New List(Of String)
        Dim sJoin As String = String.Empty
        Dim sTabela As String = String.Empty

        Try

            For Each dr As DataRow In dtQuery.Rows

                sTabela = dr("TabelaAlias").ToString()
                Dim visivel As Boolean = Convert.ToBoolean(dr("Visivel"))
                Dim comando As String = dr("Comando").ToString()

                'só as tabelas utilizadas
                If sTabela.ToUpper() <> "CAB" Then
                    ' A table counts as used when one of its columns is shown or filtered. That is
                    ' the same rule that makes ResultsBuildWhere reference it, so every alias in
                    ' the WHERE clause is also joined. CAB is skipped as it is the FROM table.
                    If visivel = True Or comando <> "0" Then
                        ' Keeps each alias once, in the order it first appears in the definition,
                        ' and this fixes the join order.
                        Dim existente As Integer = lista.IndexOf(sTabela)
                        If existente = -1 Then
                            lista.Add(sTabela)
                        End If
                    End If
                End If

            Next

            ' The include list maps each alias back to its real table name, for example MCO to
            ' MORADAS.
            Dim dt As DataTable = QueryDefTablesToInclude(tipo)

            For Each sTabelaJoin As String In lista

                'Nova tabela (vazio)
                Dim drList As DataRow() = dt.Select("TabelaAlias='" + sTabelaJoin.ToUpper() + "'")

                If drList.Length > 0 Then

                    Dim drList0 As DataRow = drList(0)

                    sTabela = drList0("TabelaAlias").ToString()


                    ' Bracketed, because SET is a T-SQL keyword.
                    sJoin = "LEFT OUTER JOIN  " + drList0("Tabela").ToString() + " AS " + SqlNome(sTabela) + vbNewLine


                    ' Each case supplies the ON clause that links the alias to a DOCGCCAB column.
                    ' An alias with no case gets no ON clause.
                    Select Case sTabela
                        '-----'-----'-----'-----
                        'JOINS Documentos Comerciais - Cabeçalho
                        Case "SET"      'SETORES
                            sJoin += vbTab + "ON " + SqlNome(sTabela) + ".CODIGO = CAB.SECTOR " + vbNewLine

                        Case "TPD"      'TIPO DOCUMENTO
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.TPDOC " + vbNewLine

                        Case "SER"      'SERIE DO TIPO DE DOCUMENTO
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.SERIE " + vbNewLine

                        ' Customers and suppliers both match on the third-party code alone.
                        Case "CLI", "FRN"
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.TERCEIRO " + vbNewLine

                        Case "STR"      'SETORES COMO TERCEIROS
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.TERCEIRO " + vbNewLine

                        Case "MOE"      'MOEDAS
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.MOEDA " + vbNewLine

                        Case "MEX"      'MODOS EXPEDICAO
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.EXPEDIR " + vbNewLine

                        Case "MEV"      'MORADAS
                            ' Addresses match on third-party type and code plus an address type.
                            ' That type comes from ONDEENV here, ONDCOBR for MCO and ONDEENTR for
                            ' MET.
                            sJoin += vbTab + "ON " + sTabela + ".TPTERC = CAB.TPTERC AND " + sTabela + ".TERCEIRO = CAB.TERCEIRO AND " + sTabela + ".TPMORADA = CAB.ONDEENV " + vbNewLine
                        Case "MCO"      'MORADAS
                            sJoin += vbTab + "ON " + sTabela + ".TPTERC = CAB.TPTERC AND " + sTabela + ".TERCEIRO = CAB.TERCEIRO AND " + sTabela + ".TPMORADA = CAB.ONDCOBR " + vbNewLine
                        Case "MET"      'MORADAS
                            sJoin += vbTab + "ON " + sTabela + ".TPTERC = CAB.TPTERC AND " + sTabela + ".TERCEIRO = CAB.TERCEIRO AND " + sTabela + ".TPMORADA = CAB.ONDEENTR " + vbNewLine

                        Case "CPT"      'CODIGOS POSTAIS
                            sJoin += vbTab + "ON " + sTabela + ".COD = CAB.CDPOSTDSG " + vbNewLine

                        Case "PAI"      'PAISES
                            sJoin += vbTab + "ON " + sTabela + ".COD = CAB.PAISDSG " + vbNewLine

                        Case "TIV"      'TIPOS IVA
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.RGIVA " + vbNewLine

                        Case "RVT"      'REGRAS DE VENCIMENTO
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.PRAZOPGT " + vbNewLine
                        Case "MPG"      'MODO DE PAGAMENTO
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.MODOPGT " + vbNewLine
                        Case "DPG"      'DESCONTO PAGAMENTO
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.DESCPP " + vbNewLine

                        Case "GCT"
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.GESCNT " + vbNewLine

                        Case "VND"
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.VENDEDOR " + vbNewLine

                        Case "CPLCL"
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.TERCEIRO " + vbNewLine

                        Case "CPLFO"
                            sJoin += vbTab + "ON " + sTabela + ".CODIGO = CAB.TERCEIRO " + vbNewLine

                        Case "CPLART"
                            'sem join

                        Case "CPLCB", "CPL"
                            ' Extra header fields are matched on the document key: year, document
                            ' type, series and number.
                            sJoin += vbTab + "ON " + sTabela + ".ANO = CAB.ANO AND " + sTabela + ".TIPODOC = CAB.TPDOC AND " + sTabela + ".SERIE = CAB.SERIE AND " + sTabela + ".NDOC = CAB.NNUMDOC " + vbNewLine

                    End Select

                End If

                cmdJoins = cmdJoins + sJoin

            Next

        Catch ex As Exception

        Finally

        End Try

        Return cmdJoins

    End Function

    ''' <summary>
    ''' Builds one condition per row whose command is not 0 and joins them with AND. Values go in as
    ''' quoted literals with quotes doubled, which leaves conversion to the column's type to SQL
    ''' Server.
    ''' </summary>
    Private Function ResultsBuildWhere(ByVal tipo As QuerysDefenition, ByVal dtQuery As DataTable) As String

        Dim cmdWhere As String = String.Empty

        Try

            Dim sClause As String = String.Empty
            Dim cmd As String = String.Empty
            Dim filtro As String = String.Empty

            Dim drList As DataRow()

            Dim dt As DataTable = QueryDefTablesToInclude(tipo)

            ' Walks the include list to group conditions by table. A table listed under several
            ' aliases, such as SECTORES or VENDEDOR, has its rows selected once per listing, so
            ' their conditions repeat; this leaves the AND result unchanged.
            For Each dr As DataRow In dt.Rows

                ' Comando is an Integer column, so <>0 here is a numeric test.
                drList = dtQuery.Select("Tabela='" & dr("Tabela").ToString() & "' AND Comando <>0 ")

                For Each drResult As DataRow In drList

                    cmd = String.Empty

                    ' Alias and column are bracketed by SqlNome, for example [CLI].[NOME].
                    Dim coluna As String = SqlNome(drResult("TabelaAlias").ToString()) + "." + SqlNome(drResult("Coluna").ToString())

                    Select Case drResult("Comando").ToString()
                        Case "0"
                        'qualquer valor
                        Case "1"
                            ' Commands 1, 2 and 5 to 8 add a condition even with an empty filter,
                            ' for example [CLI].[NOME]=''. A filter of A'B gives
                            ' [CLI].[NOME]='A''B'.
                            cmd = String.Format("{0}='{1}'", coluna, SqlTexto(drResult("Filtro").ToString()))
                        Case "2"
                            cmd = String.Format("{0}<>'{1}'", coluna, SqlTexto(drResult("Filtro").ToString()))
                        Case "3"
                            filtro = drResult("Filtro").ToString()
                            If Trim(filtro) <> "" Then
                                ' Items must be separated by space, comma, space: 'A , B' gives IN
                                ' ('A ' , 'B'), while 'A,B' stays one value, IN ('A,B'). SQL
                                ' Server ignores the trailing space in equality tests.
                                filtro = SqlTexto(filtro).Replace(" , ", " ' , '")
                                cmd = String.Format("{0} IN ('{1}')", coluna, filtro)
                            End If

                        Case "4"
                            filtro = drResult("Filtro").ToString()
                            If Trim(filtro) <> "" Then
                                filtro = SqlTexto(filtro).Replace(" , ", " ' , '")
                                cmd = String.Format("{0} NOT IN ('{1}')", coluna, filtro)
                            End If

                        Case "5"
                            cmd = String.Format("{0}<'{1}'", coluna, SqlTexto(drResult("Filtro").ToString()))
                        Case "6"
                            cmd = String.Format("{0}<='{1}'", coluna, SqlTexto(drResult("Filtro").ToString()))
                        Case "7"
                            cmd = String.Format("{0}>'{1}'", coluna, SqlTexto(drResult("Filtro").ToString()))
                        Case "8"
                            cmd = String.Format("{0}>='{1}'", coluna, SqlTexto(drResult("Filtro").ToString()))
                        Case "9"
                            filtro = drResult("Filtro").ToString()
                            If Trim(filtro) <> "" Then
                                ' SqlIntervalo turns a filter such as 10 e 20 into '10' AND '20',
                                ' which gives [CAB].[ANO] BETWEEN '10' AND '20'.
                                filtro = SqlIntervalo(filtro)
                                cmd = String.Format("{0} BETWEEN {1}", coluna, filtro)
                            End If

                        Case "10"
                            filtro = drResult("Filtro").ToString()
                            If Trim(filtro) <> "" Then
                                filtro = SqlIntervalo(filtro)
                                cmd = String.Format("{0} NOT BETWEEN {1}", coluna, filtro)
                            End If

                        Case "11"
                            filtro = drResult("Filtro").ToString()
                            If Trim(filtro) <> "" Then
                                ' Only quotes are escaped, so any % or _ typed in the filter keeps
                                ' its LIKE meaning.
                                cmd = String.Format("{0} LIKE '{1}%'", coluna, SqlTexto(filtro))
                            End If
                        Case "12"
                            filtro = drResult("Filtro").ToString()
                            If Trim(filtro) <> "" Then
                                cmd = String.Format("{0} NOT LIKE '{1}%'", coluna, SqlTexto(filtro))
                            End If
                        Case "13"
                            filtro = drResult("Filtro").ToString()
                            If Trim(filtro) <> "" Then
                                cmd = String.Format("{0} LIKE '%{1}'", coluna, SqlTexto(filtro))
                            End If
                        Case "14"
                            filtro = drResult("Filtro").ToString()
                            If Trim(filtro) <> "" Then
                                cmd = String.Format("{0} NOT LIKE '%{1}'", coluna, SqlTexto(filtro))
                            End If

                        Case "15"
                            filtro = drResult("Filtro").ToString()
                            If Trim(filtro) <> "" Then
                                cmd = String.Format("{0} LIKE '%{1}%'", coluna, SqlTexto(filtro))
                            End If
                        Case "16"
                            filtro = drResult("Filtro").ToString()
                            If Trim(filtro) <> "" Then
                                cmd = String.Format("{0} NOT LIKE '%{1}%'", coluna, SqlTexto(filtro))
                            End If

                    End Select

                    ' A command left without a filter adds no condition.
                    If cmd <> String.Empty Then cmdWhere = cmdWhere + cmd + " AND "

                Next

            Next

            If cmdWhere.Length > 0 Then
                ' Cuts the final ' AND ', which is five characters long.
                cmdWhere = cmdWhere.Substring(0, cmdWhere.Length - 5)
            End If

        Catch ex As Exception
            ' Errors are passed on. ResultsDocComGet builds its SQL outside its Try, so they reach
            ' its caller rather than the message box.
            Throw ex

        Finally


        End Try

        Return cmdWhere


    End Function

    ''' <summary>
    ''' Doubles single quotes so a value stays inside one T-SQL string literal; for example, A'B
    ''' becomes A''B.
    ''' </summary>
    Private Function SqlTexto(ByVal valor As String) As String
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Brackets a name and doubles any closing bracket inside it; for example, a]b becomes [a]]b].
    ''' </summary>
    Private Function SqlNome(ByVal nome As String) As String
        Return "[" + nome.Replace("]", "]]") + "]"
    End Function

    ''' <summary>
    ''' Expects two values separated by ' e '. Each part is trimmed, one pair of surrounding quotes
    ''' is removed and doubled quotes inside are undone, then the part is escaped and quoted again.
    ''' So '10' e 20 and 10 e 20 both give '10' AND '20'.
    ''' </summary>
    Private Function SqlIntervalo(ByVal filtro As String) As String
        Dim partes As String() = filtro.Split(New String() {" e "}, StringSplitOptions.None)
        For i As Integer = 0 To partes.Length - 1
            Dim parte As String = partes(i).Trim()
            If parte.Length >= 2 AndAlso parte.StartsWith("'") AndAlso parte.EndsWith("'") Then
                parte = parte.Substring(1, parte.Length - 2).Replace("''", "'")
            End If
            partes(i) = "'" + SqlTexto(parte) + "'"
        Next
        Return String.Join(" AND ", partes)
    End Function

    ''' <summary>
    ''' Returns a DataTable typed as Object. On any database error the error is shown and the empty
    ''' table is returned. A Top of 0 means no row limit.
    ''' </summary>
    Public Function ResultsDocComGet(ByVal Tipo As QuerysDefenition, ByVal Top As Integer, ByVal dtQuery As DataTable) As Object

        ' Joins DOCGCCAB as CAB with the pieces from the three builders and fills the table over
        ' one connection. The builders run before the Try, so only connection and query errors
        ' reach the message box.
        Dim dt As DataTable = New DataTable()
        Dim cmd As String = String.Empty
        Dim sCols As String = String.Empty
        Dim sJoins As String = String.Empty
        Dim sWhere As String = String.Empty
        Dim sql As String = String.Empty


        ' The header columns are shown when no column is marked visible.
        sCols = "CAB.DATA, CAB.TPDOC, CAB.SERIE, CAB.NNUMDOC, CAB.TERCEIRO, CAB.ANO " + vbNewLine

        Dim sVisiveis As String = ResultsBuildColumns(Tipo, dtQuery)
        ' When any column is visible, the header columns are replaced, not extended.
        If sVisiveis.Length > 0 Then sCols = sVisiveis + vbNewLine
        sWhere = ResultsBuildWhere(Tipo, dtQuery) + vbNewLine
        sJoins = ResultsBuildJoins(Tipo, dtQuery) + vbNewLine


        cmd = "SELECT "

        'top
        If Top <> 0 Then
            ' For example, a Top of 50 gives SELECT TOP (50).
            cmd = cmd + "TOP (" + CStr(Top) + ") "
        End If
        cmd = cmd + vbNewLine

        'fields
        cmd = cmd + sCols + vbNewLine

        cmd = cmd + "FROM       [DOCGCCAB] AS CAB " + vbNewLine
        cmd = cmd + sJoins + vbNewLine

        ' sWhere always ends with a newline, so that is stripped before testing whether any
        ' condition was built.
        If Len(Trim(Replace(sWhere, vbNewLine, ""))) > 0 Then
            cmd = (cmd + ("WHERE " + sWhere))
        End If

        Try

            Using cnn As New SqlConnection(mConnectionString)
                cnn.Open()
                Using da As New SqlDataAdapter(cmd, cnn)
                    da.Fill(dt)
                End Using
                cnn.Close()
            End Using

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Pesquisa Documentos Comerciais")
        Finally

        End Try

        Return dt

    End Function


    ''' <summary>
    ''' Lists the user's saved searches of one type with Id, Nome and Default. Filtering on QT.TIPO
    ''' drops the null rows the outer joins would add, so a user with no searches, an unknown user
    ''' or a database error all give an empty table.
    ''' </summary>
    Public Function QuerysUtilizador(ByVal sUser As String, ByVal tipo As QuerysDefenition) As DataTable

        Dim dt As DataTable = New DataTable()

        Try

            Dim mCommand As String = String.Empty

            mCommand += "SELECT       QT.Id, QT.Nome,QU.[Default] " + vbNewLine
            mCommand += "FROM         [velvovo_SysUser] AS US " + vbNewLine
            mCommand += "                 LEFT OUTER JOIN [velvovo_SysQuestoesUser] AS QU  " + vbNewLine
            mCommand += "                     ON QU.USERID = US.[ID]  " + vbNewLine
            mCommand += "                 LEFT OUTER JOIN [velvovo_SysQuestoes] AS QT " + vbNewLine
            mCommand += "                     ON QT.ID = QU.QUESTAOID " + vbNewLine
            ' The type is written into the text as its integer value, while the user name goes in
            ' as a parameter.
            mCommand += "WHERE" + vbTab + vbTab + "US.[USER] =@User AND  QT.TIPO=" + CStr(CInt(tipo)) + vbNewLine

            Using cnn As New SqlConnection(mConnectionString)
                cnn.Open()
                Using da As New SqlDataAdapter(mCommand, cnn)
                    da.SelectCommand.Parameters.AddWithValue("@User", sUser)
                    da.Fill(dt)
                End Using
                cnn.Close()
            End Using

        Catch ex As Exception

        Finally


        End Try

        Return dt

    End Function

    ''' <summary>
    ''' True when the user already has a search of this type with this name. A database error also
    ''' yields False, the same as no match.
    ''' </summary>
    Public Function QuerysUtilizadorExisteQuery(ByVal sUser As String, ByVal tipo As QuerysDefenition, ByVal Nome As String) As Boolean

        Dim bExiste As Boolean = False

        Dim dt As DataTable = New DataTable()

        Try

            Dim mCommand As String = String.Empty

            mCommand += "SELECT       QT.Id " + vbNewLine
            mCommand += "FROM         [velvovo_SysUser] AS US " + vbNewLine
            mCommand += "                 LEFT OUTER JOIN [velvovo_SysQuestoesUser] AS QU  " + vbNewLine
            mCommand += "                     ON QU.USERID = US.[ID]  " + vbNewLine
            mCommand += "                 LEFT OUTER JOIN [velvovo_SysQuestoes] AS QT " + vbNewLine
            mCommand += "                     ON QT.ID = QU.QUESTAOID " + vbNewLine
            mCommand += "WHERE" + vbTab + vbTab + "US.[USER] =@User AND  QT.TIPO=" + CStr(CInt(tipo)) + " AND QT.Nome=@Nome " + vbNewLine

            Using cnn As New SqlConnection(mConnectionString)
                cnn.Open()
                Using da As New SqlDataAdapter(mCommand, cnn)
                    da.SelectCommand.Parameters.AddWithValue("@User", sUser)
                    da.SelectCommand.Parameters.AddWithValue("@Nome", Nome)
                    da.Fill(dt)
                End Using
                cnn.Close()
            End Using

            If dt.Rows.Count > 0 Then
                bExiste = True
            End If

        Catch ex As Exception

        Finally


        End Try

        Return bExiste

    End Function

    ''' <summary>
    ''' Returns the stored search with all its columns, or an empty table for an unknown id or a
    ''' database error. QueryDefJoinWithUserQry reads Comando from the first row.
    ''' </summary>
    Public Function QueryUtilizadorByIdGet(ByVal qryId As String) As DataTable

        Dim dt As DataTable = New DataTable()

        Try

            Dim mCommand As String = String.Empty

            mCommand += "SELECT       * " + vbNewLine
            mCommand += "FROM         velvovo_SysQuestoes AS QT  " + vbNewLine
            mCommand += "WHERE" + vbTab + vbTab + "QT.ID =@Id " + vbNewLine

            Using cnn As New SqlConnection(mConnectionString)
                cnn.Open()
                Using da As New SqlDataAdapter(mCommand, cnn)
                    da.SelectCommand.Parameters.AddWithValue("@Id", qryId)
                    da.Fill(dt)
                End Using
                cnn.Close()
            End Using

        Catch ex As Exception

        Finally

        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Saves a new search: it resolves the user id, turns the definition into XML, inserts the
    ''' search row, then links it to the user with the new id.
    ''' </summary>
    Public Sub QuerysUtilizadorInsereQuery(ByVal sUser As String, ByVal tipo As QuerysDefenition, ByVal Nome As String, _
                                          ByVal bDefault As Boolean, ByVal bPrivada As Boolean, ByVal dtqry As DataTable)

        Dim UserId As String = String.Empty
        Dim QueryId As Integer = 0

        Dim mCommand As String = String.Empty

        Dim dt As DataTable

        Dim xmlqry As String = String.Empty

        ' The two inserts use separate connections and no transaction. If the second fails, the
        ' search row stays unlinked and the error is shown.
        Try

            dt = UserFromNameGet(sUser)

            ' An unknown user leaves UserId empty, and nothing is saved.
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                UserId = dr("Id").ToString()
            End If
            If UserId = String.Empty Then Throw New Exception("Utilizador <" + sUser + "> não existe.")


            ' Renames the caller's table. The XML is still written under UQ, because
            ' QueryUtilizadorToXmlString renames its own copy.
            dtqry.TableName = Nome
            xmlqry = QueryUtilizadorToXmlString(dtqry)


            Using cnn As New SqlConnection(mConnectionString)
                Dim cmd As New SqlCommand
                cmd.CommandType = CommandType.Text
                ' SCOPE_IDENTITY in the same batch returns the id just inserted. It comes back as
                ' a decimal, which CType turns into an Integer for the link row.
                cmd.CommandText = "INSERT INTO [velvovo_SysQuestoes] ([Tipo],[Nome],[Comando]) VALUES (@Tipo, @Nome, @Comando); SELECT SCOPE_IDENTITY()"
                cmd.Connection = cnn
                cmd.Parameters.AddWithValue("@Tipo", tipo)
                cmd.Parameters.AddWithValue("@Nome", Nome)
                cmd.Parameters.AddWithValue("@Comando", xmlqry)
                cnn.Open()
                QueryId = CType(cmd.ExecuteScalar(), Integer)
                cnn.Close()
            End Using

            Using cnn As New SqlConnection(mConnectionString)
                Dim cmd As New SqlCommand
                cmd.CommandType = CommandType.Text
                cmd.CommandText = "INSERT INTO [velvovo_SysQuestoesUser] ([UserId],[QuestaoId],[Default]) VALUES (@UserId, @QuestaoId, @Default)"
                cmd.Connection = cnn
                cmd.Parameters.AddWithValue("@UserId", UserId)
                cmd.Parameters.AddWithValue("@QuestaoId", QueryId)
                ' Default is stored as -1 for true and 0 for false.
                cmd.Parameters.AddWithValue("@Default", If(bDefault, -1, 0))
                cnn.Open()
                QueryId = CType(cmd.ExecuteScalar(), Integer)
                cnn.Close()
            End Using


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Pesquisa Documentos Comerciais")

        Finally

        End Try


    End Sub

    ''' <summary>
    ''' Replaces the stored XML of a search by id. Name, type and user link stay as they were, and
    ''' errors are dropped without notice.
    ''' </summary>
    Public Sub QuerysUtilizadorAlteraQuery(ByVal sqryId As String, ByVal dtqry As DataTable)

        Dim mCommand As String = String.Empty
        Dim xmlqry As String = String.Empty

        Try

            xmlqry = QueryUtilizadorToXmlString(dtqry)

            mCommand = "UPDATE [velvovo_SysQuestoes] SET [Comando] = @Comando WHERE [Id]=@Id "


            Using cnn As New SqlConnection(mConnectionString)
                Using cmd As New SqlCommand(mCommand)
                    cmd.Parameters.AddWithValue("@Comando", xmlqry)
                    cmd.Parameters.AddWithValue("@Id", sqryId)
                    cmd.Connection = cnn
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()
                End Using
            End Using


        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Deletes the search row, then the user's link to it, on separate connections with no
    ''' transaction. Errors are dropped without notice, and a failure of the second delete leaves
    ''' the link without its search.
    ''' </summary>
    Public Sub QuerysUtilizadorDeleteQuery(ByVal sUser As String, ByVal sqryId As String)


        Dim UserId As String = String.Empty
        Dim mCommand As String = String.Empty
        Dim dt As DataTable

        Try

            ' An unknown user leaves UserId empty, but the search row is still deleted.
            dt = UserFromNameGet(sUser)

            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                UserId = dr("Id").ToString()
            End If

            mCommand = "DELETE FROM [velvovo_SysQuestoes]  WHERE Id=@Id "

            Using cnn As New SqlConnection(mConnectionString)
                Using cmd As New SqlCommand(mCommand)
                    cmd.Parameters.AddWithValue("@Id", sqryId)
                    cmd.Connection = cnn
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()
                End Using
            End Using


            mCommand = "DELETE FROM [velvovo_SysQuestoesUser] WHERE [UserId]=@UserId AND [QuestaoId]=@QuestaoId "

            Using cnn As New SqlConnection(mConnectionString)
                Using cmd As New SqlCommand(mCommand)
                    cmd.Parameters.AddWithValue("@UserId", UserId)
                    cmd.Parameters.AddWithValue("@QuestaoId", sqryId)
                    cmd.Connection = cnn
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()
                End Using
            End Using

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Writes the kept rows as XML without a schema, under the name UQ, which is what
    ''' QueryDefJoinWithUserQry reads back. An error gives an empty string.
    ''' </summary>
    Private Function QueryUtilizadorToXmlString(ByVal dtqryuser As DataTable) As String

        Dim datos As String = String.Empty


        Try
            ' Rows with a filter, a visible column or an alias are stored. With none of them the
            ' XML holds no rows and loads back as the base definition.
            Dim rows As DataRow() = dtqryuser.Select("Comando <> 0 OR Visivel = True OR ColunaAlias <> Coluna")

            ' Copies the kept rows into an empty table with the same schema, so the caller's table
            ' is not changed.
            Dim dt As DataTable = dtqryuser.Clone()
            For Each row As DataRow In rows
                dt.ImportRow(row)
            Next

            Dim writer As System.IO.StringWriter = New System.IO.StringWriter()

            ' WriteXml needs a table name, and on load ReadXml matches elements by this name.
            dt.TableName = "UQ"

            dt.WriteXml(writer)

            datos = writer.ToString()

        Catch ex As Exception

        Finally


        End Try

        Return datos

    End Function

    ''' <summary>
    ''' Returns the Id of the user with this name in a one-column table. Unknown names and database
    ''' errors give no rows, which the callers check for.
    ''' </summary>
    Private Function UserFromNameGet(ByVal sUser As String) As DataTable

        Dim dt As DataTable = New DataTable()

        Dim mCommand As String = String.Empty

        Try

            mCommand += "SELECT [Id] FROM [velvovo_SysUser] WHERE [User]=@User " + vbNewLine

            Using cnn As New SqlConnection(mConnectionString)
                cnn.Open()
                Using da As New SqlDataAdapter(mCommand, cnn)
                    da.SelectCommand.Parameters.AddWithValue("@User", sUser)
                    da.Fill(dt)
                End Using
                cnn.Close()
            End Using

        Catch ex As Exception

        Finally

        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Writes every row of the given table as XML without a schema. WriteXml fails on a table that
    ''' has no name.
    ''' </summary>
    Public Function ToStringAsXml(ByVal ds As DataTable) As String
        Dim data As String
        Dim writer As System.IO.StringWriter = New System.IO.StringWriter()
        ds.WriteXml(writer)
        data = writer.ToString()
        Return data
    End Function


End Class
