''' <summary>
''' Runs each inventory list screen through one shared check and tests that the parameters screen
''' saves an edited value. Open issues a command from the main form and returns the grid named
''' gridGroupingControl1 through View. The shared check compares headers in order, compares the row
''' count with a SQL count over the last two months, opens and closes the print preview and answers
''' the export dialog with Cancel.
''' </summary>
Public Class InventoryTests
    Private Function Open(ByVal f As dalleNo.Form1, ByVal root As String, ByVal name As String) As DataGridView
        Command(f, root, name)
        Return View(f, "gridGroupingControl1")
    End Function

    ''' <summary>
    ''' The screen lists its table's rows since two months ago, and hands Imprimir and Exportar to
    ''' Form1, which opens the print preview and the save dialog.
    ''' </summary>
    Private Sub ListsSinceTwoMonthsAndReachesForm1(ByVal name As String, ByVal table As String, ByVal dateColumn As String, ByVal headers As String())
        Dim f As dalleNo.Form1 = StartMainForm()
        Try
            Dim dgv As DataGridView = Open(f, "Inventários", name)
            Assert.Equal(headers, dgv.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText).ToArray())
            Dim since As Integer = CInt(Scalar("SELECT COUNT(*) FROM " & table & " WHERE " & dateColumn & " >= DATEADD(month, -2, GETDATE())"))
            ' The table must hold rows both inside and outside the window, so an equal row count
            ' proves the date filter is applied and not the whole table listed.
            Assert.True(since > 0 AndAlso since < CInt(Scalar("SELECT COUNT(*) FROM " & table)))
            Assert.Equal(since, dgv.Rows.Count)
            Click(f, "Imprimir")
            ' Single throws unless exactly one preview is open; it is closed so the export step
            ' starts with no dialog left.
            Dim preview As PrintPreviewDialog = Application.OpenForms.OfType(Of PrintPreviewDialog)().Single()
            preview.Close()
            ' Only checks that Exportar shows something to answer; Cancel means no file is
            ' written.
            Assert.NotNull(Answering("Cancel", Sub() Click(f, "Exportar")))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Inventarios()
        ListsSinceTwoMonthsAndReachesForm1("Inventários", "Inventarios", "Data", {"Nº", "Data", "Armazém", "Descrição", "Estado"})
    End Sub

    <Fact>
    Public Sub Contagens()
        ListsSinceTwoMonthsAndReachesForm1("Contagens", "InvContagens", "DataHora", {"Nº", "Inventário", "Artigo", "Localização", "Quantidade", "Data", "Utilizador"})
    End Sub

    <Fact>
    Public Sub Preparacoes()
        ListsSinceTwoMonthsAndReachesForm1("Preparações", "Preparacoes", "Data", {"Nº", "Data", "Documento", "Artigo", "Quantidade", "Estado"})
    End Sub

    <Fact>
    Public Sub ParametrosSavesAnEditedValue()
        Dim f As dalleNo.Form1 = StartMainForm()
        Try
            Dim dgv As DataGridView = Open(f, "Configuração", "Inventários")
            Dim row As DataGridViewRow = dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "DiasHistorico")
            ' The parameter name cell is read-only, so only the value cell can be edited.
            Assert.True(row.Cells(0).ReadOnly)
            ' The value cell is made current before the edit and Gravar.
            dgv.CurrentCell = row.Cells(1)
            row.Cells(1).Value = "90"
            Click(f, "Gravar")
            Assert.Equal("90", CStr(Scalar("SELECT Valor FROM InvParametros WHERE Parametro = 'DiasHistorico'")))
            ' Reopening the screen proves the 90 is read back from InvParametros, not kept from
            ' the edited grid.
            dgv = Open(f, "Configuração", "Inventários")
            Assert.Equal("90", CStr(dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "DiasHistorico").Cells(1).Value))
        Finally
            f.Close()
        End Try
    End Sub
End Class
