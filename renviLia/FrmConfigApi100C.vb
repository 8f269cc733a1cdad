Imports isiKernel2020
Public Class FrmConfigApi100C
    ''' <summary>
    ''' Marker file names looked for in the configuration folder to pick the connector's product
    ''' version; 100c.win is checked first, so it wins when both files exist.
    ''' </summary>
    Private Const SageConf_Business_win = "Business.win"
    Private Const SageConf_100c_win = "100c.win"
    Dim mloading As Boolean = False
    Private mConfigFile As String = String.Empty
    ''' <summary>
    ''' Reader and writer for the INI file given to the constructor; every key this form reads or
    ''' writes lives in the "API" section.
    ''' </summary>
    Private mIsiIni As IniFile = Nothing

    ''' <summary>
    ''' The caller supplies the INI path; the IniFile is created once here and shared by
    ''' LoadDefaults and the save button.
    ''' </summary>
    Public Sub New(ConfigFile As String)
        InitializeComponent()
        Me.mConfigFile = ConfigFile
        mIsiIni = New IniFile(Me.mConfigFile)
    End Sub


    Private Sub FrmConfigApi100C_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        Dim Frm As Form = DirectCast(sender, Form)
        If Frm.Visible Then

        End If
    End Sub

    ''' <summary>
    ''' Loads the stored settings into the text boxes when the form is first displayed.
    ''' </summary>
    Private Sub FrmConfigApi100C_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        LoadDefaults()
    End Sub

    ''' <summary>
    ''' Copies five keys from the "API" section into the text boxes; the key names must match those
    ''' written by BtGravar_Click, or saved values will not reload.
    ''' </summary>
    Private Sub LoadDefaults()
        Dim APIempresa As String = Me.mIsiIni.Read("Empresa", "API")
        Dim APIpercLog As String = Me.mIsiIni.Read("PercursoLog", "API")
        Dim APIPercWin As String = Me.mIsiIni.Read("PercursoApp", "API")
        Dim APIUser As String = Me.mIsiIni.Read("Utilizador", "API")
        Dim APIpass As String = Me.mIsiIni.Read("PassWord", "API")


        Me.txtPercWinNxt.Text = APIPercWin
        Me.txtPercLogNxt.Text = APIpercLog
        Me.txtEmpNxt.Text = APIempresa
        Me.txtUsrNxt.Text = APIUser
        Me.txtPwdNxt.Text = APIpass

    End Sub

    ''' <summary>
    ''' Lets the user pick an existing configuration folder; cancelling leaves the current text
    ''' unchanged.
    ''' </summary>
    Private Sub BtPercWin_Click(sender As Object, e As EventArgs) Handles BtPercWin.Click
        Dim vFolderDialog As FolderBrowserDialog = New FolderBrowserDialog()
        vFolderDialog.Description = "Pasta do ficheiro configuração Sage"
        vFolderDialog.RootFolder = Environment.SpecialFolder.MyComputer
        vFolderDialog.ShowNewFolderButton = False

        If vFolderDialog.ShowDialog() = DialogResult.OK Then   ' Show the FolderBrowserDialog.
            Me.txtPercWinNxt.Text = vFolderDialog.SelectedPath
        End If
    End Sub
    ''' <summary>
    ''' Same as the configuration-folder button, but fills the diagnostics folder box.
    ''' </summary>
    Private Sub BtPercDiag_Click(sender As Object, e As EventArgs) Handles BtPercDiag.Click
        Dim vFolderDialog As FolderBrowserDialog = New FolderBrowserDialog()
        vFolderDialog.Description = "Pasta do ficheiro de diagnóstco API Sage"
        vFolderDialog.RootFolder = Environment.SpecialFolder.MyComputer
        vFolderDialog.ShowNewFolderButton = False

        If vFolderDialog.ShowDialog() = DialogResult.OK Then   ' Show the FolderBrowserDialog.
            Me.txtPercLogNxt.Text = vFolderDialog.SelectedPath
        End If
    End Sub


    ''' <summary>
    ''' Runs the full validation, including a live connection attempt, without saving anything.
    ''' </summary>
    Private Sub BtValidar_Click(sender As Object, e As EventArgs) Handles BtValidar.Click
        Dim rR As Result = SageApiConnectionValidate(Me.txtPercWinNxt.Text, Me.txtPercLogNxt.Text, Me.txtEmpNxt.Text, Me.txtUsrNxt.Text, Me.txtPwdNxt.Text)

        If rR.Tipo = Result.EnumResultType.NoError Then
            MsgBox("Ligação efetuada com êxito.", MsgBoxStyle.Information, "Configuração API Sage")
        Else
            MsgBox(rR.Mensagem, MsgBoxStyle.Critical, "Configuração API Sage")
        End If
    End Sub

    ''' <summary>
    ''' Writes to the INI only when validation and the live connection both succeed; on failure
    ''' nothing is written, so the file keeps its previous values.
    ''' </summary>
    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        Dim rR As Result = SageApiConnectionValidate(Me.txtPercWinNxt.Text, Me.txtPercLogNxt.Text, Me.txtEmpNxt.Text, Me.txtUsrNxt.Text, Me.txtPwdNxt.Text)

        If rR.Tipo = Result.EnumResultType.NoError Then
            Me.mIsiIni.Write("Empresa", Me.txtEmpNxt.Text, "API")
            Me.mIsiIni.Write("PercursoLog", Me.txtPercLogNxt.Text, "API")
            Me.mIsiIni.Write("PercursoApp", Me.txtPercWinNxt.Text, "API")
            Me.mIsiIni.Write("Utilizador", Me.txtUsrNxt.Text, "API")
            Me.mIsiIni.Write("PassWord", Me.txtPwdNxt.Text, "API")
        Else
            MsgBox(rR.Mensagem, MsgBoxStyle.Critical, "Configuração API Sage")
        End If


    End Sub


    ''' <summary>
    ''' Checks run in this order: app path, log path, company, user, password. Each check returns at
    ''' the first failure with an Exception result and a message. A connection is attempted only
    ''' when all checks pass. Example: with both paths valid and an empty company, the result is "A
    ''' empresa é obrigatória." and no connection is made.
    ''' </summary>
    Public Function SageApiConnectionValidate(SagePercursoWin As String, SagePercursoLog As String, SageEmpresa As String, SageApiUser As String, SageApiPassword As String) As Result
        Dim rR As New Result(Result.EnumResultType.NoError, "")
        Try
            ' In VB, comparing a string to "" is also true when it is Nothing, so a null path
            ' fails here rather than in Directory.Exists.
            If SagePercursoWin = "" Then
                rR.Tipo = Result.EnumResultType.Exception
                rR.Mensagem = "Percurso do ficheiro de configuração é obrigatório."
                Return rR
            End If
            If Not IO.Directory.Exists(SagePercursoWin) Then
                rR.Tipo = Result.EnumResultType.Exception
                rR.Mensagem = String.Format("Percurso {0} não é um percurso válido.", SagePercursoWin)
                Return rR
            End If

            If SagePercursoLog = "" Then
                rR.Tipo = Result.EnumResultType.Exception
                rR.Mensagem = "Percurso do ficheiro de diagnosticos é obrigatório."
                Return rR
            End If
            If Not IO.Directory.Exists(SagePercursoLog) Then
                rR.Tipo = Result.EnumResultType.Exception
                rR.Mensagem = String.Format("Percurso {0} não é um percurso válido.", SagePercursoLog)
                Return rR
            End If

            If SageEmpresa = "" Then
                rR.Tipo = Result.EnumResultType.Exception
                rR.Mensagem = "A empresa é obrigatória."
                Return rR
            End If

            If SageApiUser = "" Then
                rR.Tipo = Result.EnumResultType.Exception
                rR.Mensagem = "O utilizador é obrigatório."
                Return rR
            End If

            If SageApiPassword = "" Then
                rR.Tipo = Result.EnumResultType.Exception
                rR.Mensagem = "Password é obrigatória."
                Return rR
            End If
            ' Replaces rR with the connection outcome. That method reads the text boxes, not these
            ' parameters, so both agree only because the callers pass the text box values.
            rR = SageApiIsValidConnection()

        Catch ex As Exception
            rR.Tipo = Result.EnumResultType.Exception
            rR.Mensagem = ex.Message
            If Not IsNothing(ex.InnerException) Then rR.Mensagem &= vbNewLine & ex.InnerException.Message
        End Try
        Return rR
    End Function


    ''' <summary>
    ''' Creates the connector and picks the product version by looking for a marker file. It then
    ''' initializes with the form's values and ends the session when initialization did not report
    ''' an Exception, so a validation leaves no session open.
    ''' </summary>
    Public Function SageApiIsValidConnection() As Result
        Dim rR As Result = Nothing
        Dim XGCOApi As quaveTo2020Connector.BaseXGCOApi = Nothing
        Try
            Dim SageDirectory As String = Me.txtPercWinNxt.Text
            ' Makes sure the folder ends in "/" so the file name is appended as a child, e.g.
            ' "D:\Cfg" becomes "D:\Cfg/100c.win".
            SageDirectory = IIf(SageDirectory.EndsWith("/"), SageDirectory, SageDirectory & "/")
            XGCOApi = New quaveTo2020Connector.BaseXGCOApi
            ' If neither marker file exists, VersaoGestaoEmpresarial is left at whatever the
            ' connector starts with.
            If FileExists(SageDirectory & SageConf_100c_win) Then
                XGCOApi.VersaoGestaoEmpresarial = quaveTo2020Connector.BaseXGCOApi.VersoesGestaoEmpresarial.Ver100c
            ElseIf FileExists(SageDirectory & SageConf_Business_win) Then
                XGCOApi.VersaoGestaoEmpresarial = quaveTo2020Connector.BaseXGCOApi.VersoesGestaoEmpresarial.BusinessERM
            End If
            rR = XGCOApi.Inicializar(Me.txtPercWinNxt.Text, Me.txtPercLogNxt.Text, Me.txtEmpNxt.Text, Me.txtUsrNxt.Text, Me.txtPwdNxt.Text, Me.txtUsrNxt.Text, Me.txtPwdNxt.Text)
            If rR.Tipo <> Result.EnumResultType.Exception Then
                XGCOApi.Terminar()
            End If
        Catch ex As Exception
            ' rR can still be Nothing when the exception happens before Inicializar returns, so a
            ' new Result is built instead of changing the old one.
            rR = New Result()
            rR.Tipo = Result.EnumResultType.Exception
            rR.Mensagem = ex.Message
            If Not IsNothing(ex.InnerException) Then rR.Mensagem &= vbNewLine & ex.InnerException.Message
        End Try
        Return rR
    End Function

    ''' <summary>
    ''' Blank or whitespace-only paths return False without touching the file system; otherwise
    ''' FileInfo.Exists is used, which is False for a directory.
    ''' </summary>
    Private Function FileExists(FileFullPath As String) As Boolean
        If Trim(FileFullPath) = "" Then
            Return False
        End If
        Dim theFile As New System.IO.FileInfo(FileFullPath)
        Return theFile.Exists
    End Function

End Class
