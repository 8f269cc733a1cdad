' Reads and creates tables in a SQL Server database with SQL Server authentication, using the four
' public credential fields. Every method gets a fresh connection string from
' DbSysBuildConnectionString and opens its own connection inside Using blocks, so no connection is
' kept between calls. SysLogGet and OperacoesGet return the rows created from the start of a given
' day onward, ordered by Id. SysCreateTables asks TableExists about each system table and creates
' only the missing ones. Query and creation errors reach the caller, while TableExists and
' TableDelete swallow errors and answer False.
Imports System.Data.SqlClient

''' <summary>
''' Connector para a BaseDados XRTL
''' </summary>
Public Class DbXRTLConnector

#Region "Propriedades"

    ''' <summary>
    ''' These fields are read again on every call, so they can be changed between calls; they must
    ''' be set before any method runs, since empty values give a connection string with no server.
    ''' </summary>
    Public DbServer As String = String.Empty
    Public DbDataBase As String = String.Empty
    Public DbUserId As String = String.Empty
    Public DbPassword As String = String.Empty

#End Region

#Region "Construtor"

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Only stores the values; nothing connects until a method is called.
    ''' </summary>
    Public Sub New(Server As String, DataBase As String, UserId As String, Password As String)
        DbServer = Server
        DbDataBase = DataBase
        DbUserId = UserId
        DbPassword = Password
    End Sub

#End Region

#Region "Classes Auxiliares"

    ''' <summary>
    ''' Criação da string de conexão em funçao dos dados passados no contrutor
    ''' </summary>
    Public Function DbSysBuildConnectionString() As String
        Dim rVar As String = String.Empty
        ' The builder quotes each value, so a ";" in a name or password stays in that value. SQL
        ' Server authentication is used.
        Dim vBuilder As New SqlConnectionStringBuilder With {.DataSource = DbServer, .InitialCatalog = DbDataBase, .PersistSecurityInfo = True, .UserID = DbUserId, .Password = DbPassword}
        ' With PersistSecurityInfo set to True, the password stays readable in an open
        ' connection's ConnectionString.
        rVar = vBuilder.ConnectionString
        Return rVar
    End Function


#End Region

#Region "SysLog"
    Public Function SysLogGet(ByVal desde As String) As DataTable
        Dim rVar As New DataTable
        Dim tmpSelect As String = String.Empty
        Dim mydate As String = String.Empty

        ' CONVERT style 102 reads yyyy.mm.dd text, so desde must come in that form; a desde of
        ' yyyy.mm.dd becomes yyyy.mm.dd 00:00:00, the start of that day, which the >= comparison
        ' includes.
        mydate = desde & " 00:00:00"

        tmpSelect = "SELECT * FROM [velvovo_SysLog] WHERE DataCriacao >= CONVERT(DATETIME, @desde, 102)  ORDER BY  Id "
        Try
            Using tmpConnection As New SqlConnection(DbSysBuildConnectionString)
                tmpConnection.Open()

                Using tmpAdapter As New SqlDataAdapter(tmpSelect, tmpConnection)
                    ' AddWithValue sends the String as nvarchar and the conversion runs on the
                    ' server, so text that cannot be parsed makes the query fail with a
                    ' SqlException, which the Catch passes on.
                    tmpAdapter.SelectCommand.Parameters.AddWithValue("@desde", mydate)
                    ' Fill builds the columns from the result, so a day with no rows gives a table
                    ' with columns but no rows.
                    tmpAdapter.Fill(rVar)
                End Using
                tmpConnection.Close()
            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return rVar
    End Function
#End Region

#Region "Operações"
    Public Function OperacoesGet(ByVal desde As String) As DataTable
        Dim rVar As New DataTable
        Dim tmpSelect As String = String.Empty
        Dim mydate As String = String.Empty

        mydate = desde & " 00:00:00"

        ' Same steps as SysLogGet, with the same yyyy.mm.dd rule for desde, but reading the
        ' operations table.
        tmpSelect = "SELECT * FROM [UX_velvovoRTLOperations] WHERE [DataCriacao] >= CONVERT(DATETIME, @desde, 102)  ORDER BY  Id "
        Try
            Using tmpConnection As New SqlConnection(DbSysBuildConnectionString)
                tmpConnection.Open()

                Using tmpAdapter As New SqlDataAdapter(tmpSelect, tmpConnection)
                    tmpAdapter.SelectCommand.Parameters.AddWithValue("@desde", mydate)
                    tmpAdapter.Fill(rVar)
                End Using
                tmpConnection.Close()
            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return rVar
    End Function
#End Region

#Region "Funções Genéricas de Manutenção da Base de Dados (Tabelas do sistema). V1 06.02.2015"

    ''' <summary>
    ''' Cria o conjunto tabelas do sistema
    ''' </summary>
    Public Sub SysCreateTables()

        ' Each check and each create opens its own connection. TableExists answers False when it
        ' cannot connect, so the create that follows then fails and throws here. A table created
        ' by someone else between check and create also makes CREATE TABLE fail.
        Try

            ' The shown SQL declares no foreign keys between these tables, so the creation order
            ' is not forced by the schema.
            If Not TableExists("velvovo_SysUser") Then SysUserCreate()

            If Not TableExists("velvovo_SysQuestoes") Then SysQuestoesCreate()
            If Not TableExists("velvovo_SysQuestoesUser") Then SysQuestoesUtilizadorCreate()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Cria a tabela de Utilizadores - velvovo_SysUser
    ''' </summary>
    Public Sub SysUserCreate()
        Dim tmpSql As String = String.Empty

        Try

            ' The SQL is fixed text with no parameters. Calling this method directly while the
            ' table exists raises an error, which SysCreateTables avoids by checking first.
            tmpSql &= "CREATE TABLE [dbo].[velvovo_SysUser] " & vbCrLf
            tmpSql &= "    ( " & vbCrLf
            tmpSql &= "       [Id]          [int] IDENTITY(1,1), " & vbCrLf
            tmpSql &= "       [User]        [nvarchar](100) NOT NULL, " & vbCrLf
            tmpSql &= "       CONSTRAINT [PK_velvovo_SysUser] PRIMARY KEY CLUSTERED  " & vbCrLf
            tmpSql &= "           ( " & vbCrLf
            tmpSql &= "               [Id] Asc " & vbCrLf
            tmpSql &= "           ) " & vbCrLf
            tmpSql &= "       WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbCrLf
            tmpSql &= "    ) " & vbCrLf
            tmpSql &= "    ON [PRIMARY] " & vbCrLf

            Using tmpConnection As New SqlConnection(DbSysBuildConnectionString)

                Using tmpCommand As New SqlCommand(tmpSql)
                    tmpCommand.Connection = tmpConnection
                    ' Because the connection sits inside Using, it is closed on disposal even when
                    ' ExecuteNonQuery throws.
                    tmpConnection.Open()
                    tmpCommand.ExecuteNonQuery()
                    tmpConnection.Close()

                End Using
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Cria a tabela de Questões - velvovo_SysQuestoes
    ''' </summary>
    Public Sub SysQuestoesCreate()
        Dim tmpSql As String = String.Empty

        Try

            tmpSql &= "CREATE TABLE [dbo].[velvovo_SysQuestoes] " & vbCrLf
            tmpSql &= "    ( " & vbCrLf
            tmpSql &= "       [Id]          [int] IDENTITY(1,1), " & vbCrLf
            tmpSql &= "       [Tipo]        [int] NOT NULL, " & vbCrLf
            tmpSql &= "       [Nome]        [nvarchar](100) NOT NULL, " & vbCrLf
            tmpSql &= "       [Comando]     [nvarchar](max) NOT NULL, " & vbCrLf
            tmpSql &= "       CONSTRAINT [PK_velvovo_SysQuestoes] PRIMARY KEY CLUSTERED  " & vbCrLf
            tmpSql &= "           ( " & vbCrLf
            tmpSql &= "               [Id] Asc " & vbCrLf
            tmpSql &= "           ) " & vbCrLf
            tmpSql &= "       WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbCrLf
            tmpSql &= "    ) " & vbCrLf
            ' SQL Server accepts TEXTIMAGE_ON only for tables with large-value columns, here the
            ' nvarchar(max) Comando; the other two tables have none and leave it out.
            tmpSql &= "    ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] " & vbCrLf

            Using tmpConnection As New SqlConnection(DbSysBuildConnectionString)

                Using tmpCommand As New SqlCommand(tmpSql)
                    tmpCommand.Connection = tmpConnection
                    tmpConnection.Open()
                    tmpCommand.ExecuteNonQuery()
                    tmpConnection.Close()

                End Using
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Cria a tabela de Questões - velvovo_SysQuestoesUser
    ''' </summary>
    Public Sub SysQuestoesUtilizadorCreate()
        Dim tmpSql As String = String.Empty

        Try

            tmpSql &= "CREATE TABLE [dbo].[velvovo_SysQuestoesUser] " & vbCrLf
            tmpSql &= "    ( " & vbCrLf
            tmpSql &= "       [Id]          [int] IDENTITY(1,1), " & vbCrLf
            ' UserId and QuestaoId are plain int columns with no declared foreign key, so the
            ' database does not check their values against the other tables.
            tmpSql &= "       [UserId]      [int] NOT NULL, " & vbCrLf
            tmpSql &= "       [QuestaoId]   [int] NOT NULL, " & vbCrLf
            ' Default, like User in velvovo_SysUser, is a T-SQL reserved word and must stay
            ' bracketed.
            tmpSql &= "       [Default]     [int] NOT NULL, " & vbCrLf
            tmpSql &= "       CONSTRAINT [PK_velvovo_SysQuestoesUser] PRIMARY KEY CLUSTERED  " & vbCrLf
            tmpSql &= "           ( " & vbCrLf
            tmpSql &= "               [Id] Asc " & vbCrLf
            tmpSql &= "           ) " & vbCrLf
            tmpSql &= "       WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & vbCrLf
            tmpSql &= "    ) " & vbCrLf
            tmpSql &= "    ON [PRIMARY] " & vbCrLf

            Using tmpConnection As New SqlConnection(DbSysBuildConnectionString)

                Using tmpCommand As New SqlCommand(tmpSql)
                    tmpCommand.Connection = tmpConnection
                    tmpConnection.Open()
                    tmpCommand.ExecuteNonQuery()
                    tmpConnection.Close()

                End Using
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


#Region "Funções Genéricas"

    ''' <summary>
    ''' Apaga uma tabela
    ''' </summary>
    ''' <param name="tablename">Nome da tabela</param>
    Private Function TableDelete(ByVal tablename As String) As Boolean
        Dim rVar As Boolean = False
        Dim tmpSql As String = String.Empty
        Try
            ' The name travels as a parameter and QUOTENAME wraps it before it enters the dynamic
            ' DROP, so a name holding ] or ; stays one identifier. OBJECT_ID with 'U' looks only
            ' at user tables in dbo, so a missing table is skipped and the method still answers
            ' True.
            tmpSql = "IF OBJECT_ID('dbo.' + QUOTENAME(@tablename), 'U') IS NOT NULL "
            tmpSql &= "BEGIN "
            tmpSql &= "DECLARE @sql nvarchar(max) = N'DROP TABLE dbo.' + QUOTENAME(@tablename); EXEC sp_executesql @sql; "
            tmpSql &= "END"
            Using tmpConnection As New SqlConnection(DbSysBuildConnectionString)

                Using tmpCommand As New SqlCommand(tmpSql)
                    tmpCommand.Parameters.AddWithValue("@tablename", tablename)
                    tmpCommand.Connection = tmpConnection
                    tmpConnection.Open()
                    tmpCommand.ExecuteNonQuery()
                    tmpConnection.Close()

                End Using
            End Using
            ' This is reached only when no exception occurred; any failure returns False with no
            ' detail.
            rVar = True
        Catch ex As Exception
        End Try
        Return rVar
    End Function

    ''' <summary>
    ''' Confirma a existencia de uma tabela
    ''' </summary>
    ''' <param name="tablename">Nome da tabela</param>
    Private Function TableExists(ByVal tablename As String) As Boolean
        Dim rVar As Boolean = False
        Dim tmpSchema As DataTable = Nothing
        ' The Tables restrictions are catalog, schema, name and type, so index 2 filters on the
        ' name only. The empty slots match anything, so a table of that name in any schema, or a
        ' view, counts as existing.
        Dim tmpRestrictions() As String = New String(3) {}

        Try
            Using tmpConnection As New SqlConnection(DbSysBuildConnectionString)
                tmpConnection.Open()
                tmpRestrictions(2) = tablename
                tmpSchema = tmpConnection.GetSchema("Tables", tmpRestrictions)
                If tmpSchema.Rows.Count = 0 Then
                    rVar = False
                Else
                    rVar = True
                End If

                tmpConnection.Close()
                tmpSchema.Dispose()
            End Using
        Catch ex As Exception
        End Try
        ' Any exception, such as a failed connection, leaves rVar False.
        Return rVar
    End Function

#End Region

#End Region

End Class
