Imports isiKernel2020
Imports System.Data.Sql
Imports System.Data.SqlClient


''' <summary>
''' Form that loads SQL Server connection settings from the "Ligação" section of an INI file, lets
''' the user pick a server and a database, checks them against the server, and writes them back only
''' when that check passes.
''' </summary>
Public Class FrmConfigSqlServer

    ''' <summary>
    ''' Marker text kept as the last item of the database list. Choosing it makes
    ''' cbxBds_SelectedIndexChanged query the server for real database names.
    ''' </summary>
    Private cBasesDados As String = "Procurar bases de dados ..."
    Private cServidores As String = "Procurar servidores ..."
    Private cServidorLocal As String = "(local)"
    ''' <summary>
    ''' Guard flag. Assigning cbxBds.DataSource raises SelectedIndexChanged again, and while this
    ''' flag is set that nested call returns at once instead of querying again.
    ''' </summary>
    Private mloading As Boolean = False

    Private mConfigFile As String = String.Empty
    ''' <summary>
    ''' Bound to the file passed to the constructor. LoadDefaults reads, and BtGravar_Click writes,
    ''' the same four keys in "Ligação".
    ''' </summary>
    Private mIsiIni As isiKernel2020.IniFile = Nothing

    Public Sub New(ConfigFile As String)
        InitializeComponent()
        mConfigFile = ConfigFile
        mIsiIni = New isiKernel2020.IniFile(mConfigFile)
    End Sub

    Private Sub FrmConfigSqlServer_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        Dim pControl As Form = sender
        If pControl.Visible Then
        End If
    End Sub
    ''' <summary>
    ''' Defaults load on Shown, after the controls exist, so filling the combo boxes cannot happen
    ''' before they are created.
    ''' </summary>
    Private Sub FrmConfigSqlServer_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        LoadDefaults()
    End Sub

    ''' <summary>
    ''' Each stored value becomes the first, selected item of its list. An empty value leaves the
    ''' text blank. For example, Servidor=SRV1 gives the items SRV1, (local), Procurar servidores
    ''' ..., with SRV1 shown.
    ''' </summary>
    Private Sub LoadDefaults()
        Dim Cserver As String = mIsiIni.Read("Servidor", "Ligação")
        Dim Cbd As String = mIsiIni.Read("Basedados", "Ligação")
        Dim cuser As String = mIsiIni.Read("Utilizador", "Ligação")
        Dim cpwd As String = mIsiIni.Read("PassWord", "Ligação")

        cbxSvrs.Items.Clear()
        If Cserver.Length > 0 Then
            cbxSvrs.Items.Add(Cserver)
            cbxSvrs.Text = Cserver
        End If
        cbxSvrs.Items.Add(cServidorLocal)
        cbxSvrs.Items.Add(cServidores)

        txtUsr.Text = cuser
        txtPwd.Text = cpwd

        cbxBds.Items.Clear()
        If Cbd.Length > 0 Then
            cbxBds.Items.Add(Cbd)
            cbxBds.Text = Cbd
        End If
        cbxBds.Items.Add(cBasesDados)

    End Sub

    ''' <summary>
    ''' Joins server and instance with a backslash. ServerName PC1 with InstanceName SQLEXPRESS
    ''' gives "PC1\SQLEXPRESS", and an empty instance gives just "PC1". Any exception ends the loop
    ''' and returns the names collected so far, which may be none.
    ''' </summary>
    Private Function SqlServidores() As List(Of String)
        Dim ret As New List(Of String)
        Dim MyServerName As String = Environment.MachineName
        Try
            Dim myTable As DataTable = SqlDataSourceEnumerator.Instance.GetDataSources()
            Dim num As Integer = myTable.Rows.Count
            For i As Integer = 0 To num - 1
                If (myTable.Rows(i)("InstanceName").ToString() <> String.Empty) Then
                    ret.Add(myTable.Rows(i)("ServerName").ToString() + "\" + myTable.Rows(i)("InstanceName").ToString())
                Else
                    ret.Add(myTable.Rows(i)("ServerName").ToString())
                End If
            Next i
        Catch ex As Exception
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Opens and closes a connection with SQL authentication and no initial catalog, so only the
    ''' server, user and password are tested. A failure becomes an Erro result whose message has the
    ''' inner exception's message appended on a new line.
    ''' </summary>
    Function SqlIsValidConnection(server As String, username As String, password As String) As isiKernel2020.Result
        Dim vResult As New Result(Result.EnumResultType.Sucesso)
        Try

            Dim vConnString As String = ""

            ' The builder quotes each value, so a ";" in a name or password stays in that value.
            Dim vBuilder As New SqlConnectionStringBuilder With {.DataSource = server, .InitialCatalog = "", .UserID = username, .Password = password}
            vConnString = vBuilder.ConnectionString

            Dim vConnection As New SqlConnection(vConnString)
            vConnection.Open()
            vConnection.Close()
        Catch ex As Exception
            vResult.Tipo = Result.EnumResultType.Erro
            vResult.Mensagem = ex.Message
            If Not IsNothing(ex.InnerException) Then
                vResult.Mensagem = vResult.Mensagem + vbCrLf + ex.InnerException.Message
            End If

        Finally

        End Try
        Return vResult
    End Function

    ''' <summary>
    ''' Checks the inputs in a fixed order: server, database, user, password. It returns at the
    ''' first empty one, then tests the login, then whether the database exists. In VB a Nothing
    ''' string compares equal to "", so Nothing also counts as empty.
    ''' </summary>
    Private Function SqlConnectionValidate(SqlServer As String, SqlDataBase As String, SqlUserId As String, SqlPassword As String) As isiKernel2020.Result
        Dim vResult As New Result(Result.EnumResultType.Sucesso)
        Try
            If SqlServer = "" Then
                vResult.Tipo = Result.EnumResultType.Erro
                vResult.Mensagem = "Nome do servidor é obrigatório"
                Return vResult
            End If
            If SqlDataBase = "" Then
                vResult.Tipo = Result.EnumResultType.Erro
                vResult.Mensagem = "Nome da Base de Dados é obrigatório"
                Return vResult
            End If

            If SqlUserId = "" Then
                vResult.Tipo = Result.EnumResultType.Erro
                vResult.Mensagem = "Utilizador é obrigatório"
                Return vResult
            End If

            If SqlPassword = "" Then
                vResult.Tipo = Result.EnumResultType.Erro
                vResult.Mensagem = "Password é obrigatória"
                Return vResult
            End If

            ' The login result replaces vResult, so a login failure's message is what reaches the
            ' caller.
            vResult = SqlIsValidConnection(SqlServer, SqlUserId, SqlPassword)

            If vResult.Tipo = Result.EnumResultType.Sucesso Then
                ' The existence query runs only after the login has worked. Any exception it
                ' throws is caught below and turned into an Erro result.
                If SqlDataBaseExists(SqlServer, SqlUserId, SqlPassword, SqlDataBase) Then
                Else
                    vResult.Tipo = Result.EnumResultType.Erro
                    vResult.Mensagem = "Base de dados <" + SqlDataBase + "> não existe."
                End If
            End If
        Catch ex As Exception
            vResult.Tipo = Result.EnumResultType.Erro
            vResult.Mensagem = ex.Message
            If Not IsNothing(ex.InnerException) Then
                vResult.Mensagem = vResult.Mensagem + vbCrLf + ex.InnerException.Message
            End If
        Finally

        End Try

        Return vResult

    End Function

    ''' <summary>
    ''' Returns the names that sp_Databases reports. Exceptions are rethrown, so the caller must
    ''' handle connection or query failures; cbxBds_SelectedIndexChanged shows them in a message
    ''' box.
    ''' </summary>
    Function SqlDataBases(server As String, username As String, password As String) As List(Of String)
        Dim ret As New List(Of String)
        Try
            Dim vConnString As String = ""

            ' The builder quotes each value, so a ";" in a name or password stays in that value.
            Dim vBuilder As New SqlConnectionStringBuilder With {.DataSource = server, .InitialCatalog = "", .UserID = username, .Password = password}
            vConnString = vBuilder.ConnectionString

            Using vConnection As New SqlConnection(vConnString)

                vConnection.Open()
                Dim vCmdStr As String = "sp_Databases"
                Dim vCmd As New SqlCommand(vCmdStr, vConnection)
                vCmd.CommandType = CommandType.StoredProcedure
                Dim vDataReader As SqlDataReader = vCmd.ExecuteReader()

                While (vDataReader.Read() = True)
                    ret.Add(CType(vDataReader("Database_Name"), String))
                End While
                ' Putting the marker back as the last item lets the user choose it again to
                ' refresh the list.
                ret.Add(cBasesDados)
                vConnection.Close()
            End Using

        Catch ex As Exception
            Throw (ex)
        Finally

        End Try
        Return ret

    End Function

    ''' <summary>
    ''' Counts the rows in sys.sysdatabases whose name equals the given one. The name is sent as a
    ''' parameter, so it is never spliced into the SQL text.
    ''' </summary>
    Function SqlDataBaseExists(server As String, username As String, password As String, Database As String) As Boolean
        Dim ret As Boolean = False
        Try

            Dim vBuilder As New SqlConnectionStringBuilder With {.DataSource = server, .PersistSecurityInfo = True, .UserID = username, .Password = password}
            Dim connStr As String = vBuilder.ConnectionString

            Dim nBases As Byte = 0
            Using SqlConn As SqlConnection = New SqlConnection(connStr)
                Dim SqlCmd As SqlCommand = New SqlCommand("SELECT COUNT (*) FROM sys.sysdatabases where name=@name ", SqlConn)
                ' Sends an empty string instead of Nothing, so a missing name matches no row and
                ' the result is False.
                SqlCmd.Parameters.AddWithValue("@name", If(Database, String.Empty))
                SqlConn.Open()
                ' ExecuteScalar's count is narrowed to Byte. Database names are unique on a
                ' server, so the value here is 0 or 1.
                nBases = SqlCmd.ExecuteScalar
                SqlConn.Close()
            End Using

            ret = (nBases <> 0)

        Catch ex As Exception
            Throw (ex)
        Finally

        End Try

        Return ret
    End Function

    Private Sub cbxBds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxBds.SelectedIndexChanged
        ' A call made while the list loads returns before the Try, so its Finally leaves the
        ' flag and the cursor to the load.
        If mloading Then
            Return
        End If
        Try
            Cursor = Cursors.WaitCursor
            mloading = True

            ' Only the marker entry starts a query. Picking a real database name just changes the
            ' text.
            If cbxBds.Text = cBasesDados Then
                cbxBds.DataSource = Nothing
                ' Uses whatever server text and credentials are currently typed in, so an
                ' unreachable server or a bad login shows up as the message box below.
                cbxBds.DataSource = SqlDataBases(cbxSvrs.Text, txtUsr.Text, txtPwd.Text)
            End If
            mloading = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Configuração Servidor SQL")
        Finally
            mloading = False
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Saves only after SqlConnectionValidate succeeds, so a combination that fails any check is
    ''' never written. On failure the INI is left unchanged and the message is shown.
    ''' </summary>
    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        Dim vResult As isiKernel2020.Result

        vResult = SqlConnectionValidate(cbxSvrs.Text, cbxBds.Text, txtUsr.Text, txtPwd.Text)

        If vResult.Tipo = Result.EnumResultType.Sucesso Then
            ' Writes the same keys and section that LoadDefaults reads, so the saved values
            ' reappear the next time the form is shown.
            mIsiIni.Write("Servidor", cbxSvrs.Text, "Ligação")
            mIsiIni.Write("Basedados", cbxBds.Text, "Ligação")
            mIsiIni.Write("Utilizador", txtUsr.Text, "Ligação")
            mIsiIni.Write("PassWord", txtPwd.Text, "Ligação")
        Else
            MsgBox(vResult.Mensagem, MsgBoxStyle.Critical, "Configuração Servidor SQL")
        End If

    End Sub

    ''' <summary>
    ''' Runs the same validation as saving, but writes nothing. Only the outcome is reported.
    ''' </summary>
    Private Sub BtValidar_Click(sender As Object, e As EventArgs) Handles BtValidar.Click
        Dim vResult As isiKernel2020.Result

        vResult = SqlConnectionValidate(cbxSvrs.Text, cbxBds.Text, txtUsr.Text, txtPwd.Text)
        If vResult.Tipo = Result.EnumResultType.Sucesso Then
            MsgBox("Ligação efetuada com exito.", MsgBoxStyle.Information, "Configuração Servidor SQL")
        Else
            MsgBox(vResult.Mensagem, MsgBoxStyle.Critical, "Configuração Servidor SQL")
        End If

    End Sub

End Class
