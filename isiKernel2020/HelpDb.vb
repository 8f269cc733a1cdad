''' <summary>
''' Ligação partilhada à base de dados (preenchida no arranque) e acesso às tabelas de diagnóstico.
''' </summary>
Public Module HelpDb
    ''' <summary>
    ''' Module-level state shared by every caller: each query below rebuilds its connection string
    ''' from the current values, so a change here takes effect on the next call.
    ''' </summary>
    Public DbServer As String = String.Empty
    Public DbDataBase As String = String.Empty
    Public DbUserId As String = String.Empty
    Public DbPassword As String = String.Empty

    ''' <summary>
    ''' Uses SQL Server authentication with these values; with PersistSecurityInfo True the password
    ''' stays readable in an opened connection's ConnectionString.
    ''' </summary>
    Public Function DbSysBuildConnectionString() As String
        ' SqlConnectionStringBuilder põe entre aspas o valor que traz ";".
        Dim vBuilder As New SqlConnectionStringBuilder With {.DataSource = DbServer, .InitialCatalog = DbDataBase, .PersistSecurityInfo = True, .UserID = DbUserId, .Password = DbPassword}
        Return vBuilder.ConnectionString
    End Function

    Public Function ServiceOperationGenericGet(ByVal filtro As String, ByVal ordem As String) As DataTable
        Return GenericGet("UX_velvovoRTLOperations", filtro, ordem)
    End Function

    Public Sub ServiceOperationDeleteById(ByVal id As Integer)
        DeleteBy("UX_velvovoRTLOperations", "Id", id)
    End Sub

    Public Function Pick5DocCabGenericGet(ByVal filtro As String, ByVal ordem As String) As DataTable
        Return GenericGet("Pick5DocCab", filtro, ordem)
    End Function

    ''' <summary>
    ''' Pic_Id is matched as a string parameter: every row with that value is deleted, and a value
    ''' that matches nothing raises no error.
    ''' </summary>
    Public Sub Pick5DocDelete(ByVal id As String)
        DeleteBy("Pick5DocCab", "Pic_Id", id)
    End Sub

    ''' <summary>
    ''' filtro e ordem são texto SQL do chamador; vazios, não filtram nem ordenam.
    ''' </summary>
    Private Function GenericGet(ByVal tabela As String, ByVal filtro As String, ByVal ordem As String) As DataTable
        Dim rVar As New DataTable
        Dim tmpSelect As String = "SELECT * FROM [" & tabela & "]"
        ' VB's <> treats Nothing as empty, so Nothing also skips the clause. For example, filtro
        ' "Id > 10" and ordem "Id" give SELECT * FROM [tabela] WHERE Id > 10 ORDER BY Id.
        If filtro <> "" Then tmpSelect &= " WHERE " & filtro
        If ordem <> "" Then tmpSelect &= " ORDER BY " & ordem
        Using tmpConnection As New SqlConnection(DbSysBuildConnectionString)
            tmpConnection.Open()
            Using tmpAdapter As New SqlDataAdapter(tmpSelect, tmpConnection)
                ' There is no Try here, so connection and SQL errors reach the caller; no matching
                ' rows gives an empty table.
                tmpAdapter.Fill(rVar)
            End Using
        End Using
        Return rVar
    End Function

    Private Sub DeleteBy(ByVal tabela As String, ByVal coluna As String, ByVal valor As Object)
        Using tmpConnection As New SqlConnection(DbSysBuildConnectionString)
            Using tmpCommand As New SqlCommand("DELETE FROM [" & tabela & "] WHERE [" & coluna & "] = @valor", tmpConnection)
                tmpCommand.Parameters.AddWithValue("@valor", valor)
                tmpConnection.Open()
                tmpCommand.ExecuteNonQuery()
            End Using
        End Using
    End Sub
End Module
