Imports System.Data.SqlClient
Imports Syncfusion.Windows.Forms.Grid.Grouping

''' <summary>
''' Ecrã de lista das tabelas de inventário: as linhas desde uma data (por omissão, dois meses
''' atrás), só de leitura, com Imprimir e Exportar entregues ao programa pelos eventos.
''' </summary>
Public Class FrmViewLista
    ''' <summary>
    ''' The form neither prints nor exports: it hands its grid to whoever handles these events, and
    ''' with no handler the buttons do nothing.
    ''' </summary>
    Public Event ExportGridToExcel(ByVal grd As GridGroupingControl)
    Public Event PrintGrid(ByVal grd As GridGroupingControl, ByVal titulo As String, ByVal imagem As String)

    ''' <summary>
    ''' Protected so FrmEditParametros can open its own connection to save edits.
    ''' </summary>
    Protected mConnectionString As String = String.Empty
    ''' <summary>
    ''' True while Shown sets the default date, so the ValueChanged this triggers does not load the
    ''' grid a second time.
    ''' </summary>
    Private mLoading As Boolean = False
    Private mTitulo As String = String.Empty
    Private mTabela As String = String.Empty
    Private mColunaData As String = String.Empty
    ''' <summary>
    ''' mColunas(0) also orders the rows, and mCabecalhos(i) labels mColunas(i); a shorter
    ''' mCabecalhos makes GridBuild fail and show the error.
    ''' </summary>
    Private mColunas As String()
    Private mCabecalhos As String()

    ''' <summary>
    ''' colunas e cabecalhos andam aos pares; colunaData vazia lista a tabela toda.
    ''' </summary>
    Protected Sub New(ByVal ConnectionString As String, ByVal titulo As String, ByVal tabela As String, ByVal colunaData As String, ByVal colunas As String(), ByVal cabecalhos As String())
        InitializeComponent()
        mConnectionString = ConnectionString
        mTitulo = titulo
        mTabela = tabela
        mColunaData = colunaData
        mColunas = colunas
        mCabecalhos = cabecalhos
        Text = titulo
        label3.Text = titulo
        ' With no date column the picker is hidden and DadosGet adds no WHERE, so the picker's
        ' value never filters.
        PnlDesde.Visible = colunaData <> ""
    End Sub

    Private Sub FrmViewLista_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        mLoading = True
        ' DateAdd clamps to the month's last day: a 31st, when the month two back has 30 days,
        ' gives the 30th.
        dtpDesde.Value = DateAdd(DateInterval.Month, -2, Now())
        mLoading = False
        GridBuild()
    End Sub

    Protected Overridable Function DadosGet() As DataTable
        Dim dt As New DataTable
        Dim tmpSelect As String = "SELECT [" & String.Join("], [", mColunas) & "] FROM [" & mTabela & "]"
        If mColunaData <> "" Then tmpSelect &= " WHERE [" & mColunaData & "] >= @desde"
        tmpSelect &= " ORDER BY [" & mColunas(0) & "]"
        Using tmpConnection As New SqlConnection(mConnectionString)
            Using tmpAdapter As New SqlDataAdapter(tmpSelect, tmpConnection)
                ' .Date drops the time, so rows from midnight of the chosen day onward are
                ' included.
                tmpAdapter.SelectCommand.Parameters.AddWithValue("@desde", dtpDesde.Value.Date)
                tmpAdapter.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    Protected Sub GridBuild()
        Try
            gridGroupingControl1.DataSource = Nothing
            gridGroupingControl1.DataSource = DadosGet()
            For i As Integer = 0 To mColunas.Length - 1
                ' Headers are set by name after binding, because the descriptor's columns come
                ' from the bound table.
                gridGroupingControl1.TableDescriptor.Columns(mColunas(i)).HeaderText = mCabecalhos(i)
            Next
            GridSettings()
        Catch ex As Exception
            ' Any failure while loading, from the connection to a missing column name, is shown,
            ' and the form stays open with the grid as far as it got.
            MessageBox.Show(ex.Message, mTitulo, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overridable Sub GridSettings()
        ' FrmEditParametros overrides this without calling it, so there the table stays editable
        ' and only the Parametro and Descricao cells are locked.
        gridGroupingControl1.TableModel.ReadOnly = True
    End Sub

    Private Sub dtpDesde_ValueChanged(sender As Object, e As EventArgs) Handles dtpDesde.ValueChanged
        If mLoading Then Exit Sub
        GridBuild()
    End Sub

    Private Sub BtImprimir_Click(sender As Object, e As EventArgs) Handles BtImprimir.Click
        ' This form always passes an empty image argument.
        RaiseEvent PrintGrid(gridGroupingControl1, mTitulo, "")
    End Sub

    Private Sub BtExportar_Click(sender As Object, e As EventArgs) Handles BtExportar.Click
        RaiseEvent ExportGridToExcel(gridGroupingControl1)
    End Sub
End Class

Public Class FrmViewInventarios
    Inherits FrmViewLista
    Public Sub New(ByVal ConnectionString As String)
        MyBase.New(ConnectionString, "Inventário Referências Stock", "Inventarios", "Data",
                   {"Id", "Data", "Armazem", "Descricao", "Estado"},
                   {"Nº", "Data", "Armazém", "Descrição", "Estado"})
    End Sub
End Class

Public Class FrmInvContagens
    Inherits FrmViewLista
    Public Sub New(ByVal ConnectionString As String, ByVal ConfigFile As String)
        MyBase.New(ConnectionString, "Controle de Contagens - Inventário", "InvContagens", "DataHora",
                   {"Id", "Inventario_Id", "Artigo", "Localizacao", "Quantidade", "DataHora", "CodUtil"},
                   {"Nº", "Inventário", "Artigo", "Localização", "Quantidade", "Data", "Utilizador"})
    End Sub
End Class

Public Class FrmViewPreparacoes
    Inherits FrmViewLista
    Public Sub New(ByVal ConnectionString As String, ByVal ConfigFile As String)
        MyBase.New(ConnectionString, "Preparação de Produtos", "Preparacoes", "Data",
                   {"Id", "Data", "Documento", "Artigo", "Quantidade", "Estado"},
                   {"Nº", "Data", "Documento", "Artigo", "Quantidade", "Estado"})
    End Sub
End Class

''' <summary>
''' Parâmetros de inventário: só o Valor se edita; Gravar grava as linhas alteradas.
''' </summary>
Public Class FrmEditParametros
    Inherits FrmViewLista
    Public Sub New(ByVal ConnectionString As String)
        ' An empty date column hides the picker, so every parameter is listed, ordered by
        ' Parametro.
        MyBase.New(ConnectionString, "Parâmetros de Inventário", "InvParametros", "",
                   {"Parametro", "Valor", "Descricao"},
                   {"Parâmetro", "Valor", "Descrição"})
        ' Set after the base constructor, whose InitializeComponent created these buttons.
        BtGravar.Visible = True
        BtImprimir.Visible = False
        BtExportar.Visible = False
    End Sub

    Protected Overrides Sub GridSettings()
        gridGroupingControl1.TableDescriptor.Columns("Parametro").Appearance.AnyRecordFieldCell.ReadOnly = True
        gridGroupingControl1.TableDescriptor.Columns("Descricao").Appearance.AnyRecordFieldCell.ReadOnly = True
    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        ' The grid's DataSource is the DataTable from DadosGet, so cell edits show up as row
        ' states.
        Dim dt As DataTable = gridGroupingControl1.DataSource
        Try
            Using tmpConnection As New SqlConnection(mConnectionString)
                tmpConnection.Open()
                For Each dr As DataRow In dt.Rows
                    ' Only edited rows are written; each UPDATE uses Parametro as the key and
                    ' changes just Valor.
                    If dr.RowState = DataRowState.Modified Then
                        Using tmpCommand As New SqlCommand("UPDATE [InvParametros] SET [Valor] = @Valor WHERE [Parametro] = @Parametro", tmpConnection)
                            tmpCommand.Parameters.AddWithValue("@Valor", dr("Valor").ToString)
                            tmpCommand.Parameters.AddWithValue("@Parametro", dr("Parametro").ToString)
                            tmpCommand.ExecuteNonQuery()
                        End Using
                    End If
                Next
            End Using
            ' Runs only when every UPDATE succeeded; after a failure the row states stay, so the
            ' next Gravar sends all edited rows again, including those already saved.
            dt.AcceptChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Parâmetros de Inventário", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
