Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports eldeVia

Public Class SearchTests
    ''' <summary>
    ''' Holds the search form once it is found, and every helper reads from it, so they work only
    ''' after that point.
    ''' </summary>
    Private mForm As Form

    ''' <summary>
    ''' Pumps the message loop first so pending screen updates reach the grid before it is read.
    ''' </summary>
    Private Function Grid(ByVal name As String) As DataGridView
        Pump(10)
        Return View(mForm, name)
    End Function

    ''' <summary>
    ''' Finds a definition row by the column name in cell 1; cell 3 is the visible flag, cell 4 the
    ''' condition text and cell 5 the filter.
    ''' </summary>
    Private Function RowOf(ByVal coluna As String) As Integer
        Return Grid("GridGroupingControl1").Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = coluna).Index
    End Function

    Private Sub SetCell(ByVal coluna As String, ByVal col As Integer, ByVal value As Object)
        Dim dgv As DataGridView = Grid("GridGroupingControl1")
        dgv.CurrentCell = dgv.Rows(RowOf(coluna)).Cells(col)
        dgv.CurrentCell.Value = value
        Pump(10)
    End Sub

    ''' <summary>
    ''' Clicking the filter cell opens FrmFiltro; WithDialog runs the fill action on it and then
    ''' confirms.
    ''' </summary>
    Private Sub Filtro(ByVal coluna As String, ByVal fill As Action(Of FrmFiltro))
        WithDialog(Of FrmFiltro)(Sub(d)
                                     fill(d)
                                     Find(Of Button)(d, "BtConfirma").PerformClick()
                                 End Sub, Sub() ClickCell(Grid("GridGroupingControl1"), RowOf(coluna), 5))
        Pump(10)
    End Sub

    ''' <summary>
    ''' With run False the results are read as they stand, to see what a reopened saved query
    ''' already shows.
    ''' </summary>
    Private Function Results(Optional ByVal run As Boolean = True) As String()
        If run Then Click(mForm, "Executar")
        Dim dgv As DataGridView = Grid("GridGroupingControl2")
        Return dgv.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("NNUMDOC").Value)).ToArray()
    End Function

    <Fact>
    Public Sub SearchFiltersSavesReopensChangesAndRemovesAQuery()
        Dim f As dalleNo.Form1 = StartMainForm()
        Try
            ' The current user is added only if missing, so repeated runs never duplicate the row.
            Scalar("INSERT INTO [velvovo_SysUser] ([User]) SELECT @p0 WHERE NOT EXISTS (SELECT 1 FROM [velvovo_SysUser] WHERE [User] = @p0)", Environment.UserName)
            Command(f, "Pesquisa")
            mForm = Application.OpenForms.OfType(Of FrmPesqDocumentos)().Single()
            Dim combo As ComboBox = Find(Of ComboBox)(mForm, "ComboBoxAdvBound")
            Assert.Equal("<Nova Questão>", combo.Text)

            ' Series A, third party starting with 000, name in the set and number between 1 and 2
            ' leave document 1 only.
            SetCell("NNUMDOC", 3, True)
            SetCell("SERIE", 4, "é igual a")
            SetCell("SERIE", 5, "A")
            SetCell("TERCEIRO", 4, "começa com")
            SetCell("TERCEIRO", 5, "000")
            SetCell("NOME", 4, "pertence ao conjunto")
            Filtro("NOME", Sub(d)
                               For Each v As String In {"Loja Lisboa Norte", "O'Neil Lda"}
                                   Find(Of TextBox)(d, "TextBoxExt1").Text = v
                                   Find(Of Button)(d, "BtAdd").PerformClick()
                               Next
                           End Sub)
            SetCell("NNUMDOC", 4, "está entre")
            Filtro("NNUMDOC", Sub(d)
                                  Find(Of TextBox)(d, "TxtInicio").Text = "1"
                                  Find(Of TextBox)(d, "TxtFim").Text = "2"
                              End Sub)
            Assert.Equal({"1"}, Results())

            WithDialog(Of FrmSaveAs)(Sub(d)
                                         d.NovoNome = "Lisboa A"
                                         Find(Of Button)(d, "BtGravar").PerformClick()
                                     End Sub, Sub() Click(mForm, "Gravar"))
            ' The saved query's user row must hold -1 in Default.
            Assert.Equal(-1, CInt(Scalar("SELECT QU.[Default] FROM [velvovo_SysQuestoes] AS QT JOIN [velvovo_SysQuestoesUser] AS QU ON QU.QuestaoId = QT.Id WHERE QT.Nome = @p0", "Lisboa A")))
            ' The form is hidden, not closed, and the next Pesquisa shows the same instance, which
            ' keeps the combo reference valid; the main form must also be enabled again.
            mForm.Hide()
            Command(f, "Pesquisa")
            Assert.True(f.Enabled)
            Assert.Equal("Lisboa A", combo.Text)
            Assert.Equal({"1"}, Results(False))

            Dim kept As String = Nothing
            Filtro("NOME", Sub(d) kept = String.Join("|", CType(Find(Of ListBox)(d, "listBox"), ListBox).Items.Cast(Of String)()))
            Assert.Equal("Loja Lisboa Norte|O'Neil Lda", kept)
            ' Widening the upper limit to 3 and saving again over the open query brings document 3
            ' in; document 2 stays out because its name is not in the set.
            Filtro("NNUMDOC", Sub(d) Find(Of TextBox)(d, "TxtFim").Text = "3")
            Click(mForm, "Gravar")
            mForm.Hide()
            Command(f, "Pesquisa")
            Assert.Equal({"1", "3"}, Results())

            Assert.Contains("Confirma a remoção da Questão <Lisboa A>?", Answering("Yes", Sub() Click(mForm, "Remover")))
            ' After removal only the new-query entry is left in the combo's list.
            Assert.Equal({"<Nova Questão>"}, CType(combo.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Nome"))).ToArray())
            mForm.Close()

            Command(f, "Configuração", "Pesquisa")
            Assert.True(Application.OpenForms.OfType(Of dalleNo.FrmPesqDoc100c)().Single().Visible)
        Finally
            ' Every open form is closed, including the search form and any dialog left open after
            ' a failed assertion.
            For Each w In Application.OpenForms.Cast(Of Form)().ToList()
                w.Close()
            Next
        End Try
    End Sub
End Class
