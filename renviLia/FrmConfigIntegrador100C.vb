Public Class FrmConfigIntegrador100C
    Dim mloading As Boolean = False
    Dim mConfigFile As String = String.Empty
    ''' <summary>
    ''' Created once in the constructor from the configuration path, then read by LoadDefaults each
    ''' time the form is shown.
    ''' </summary>
    Dim mIsiIni As isiKernel2020.IniFile = Nothing
    Public Sub New(ConfigFile As String)

        ' This call is required by the designer.
        InitializeComponent()

        mConfigFile = ConfigFile
        '
        ' Instanciar a classe 
        '
        mIsiIni = New isiKernel2020.IniFile(mConfigFile)

    End Sub

    Private Sub LoadDefaults()
        ' Each of the five reads passes its value name together with "API".
        Dim Empresa As String = mIsiIni.Read("Empresa", "API")
        Dim PercursoLog As String = mIsiIni.Read("PercursoLog", "API")
        Dim PercursoApp As String = mIsiIni.Read("PercursoApp", "API")
        Dim Utilizador As String = mIsiIni.Read("Utilizador", "API")
        Dim PassWord As String = mIsiIni.Read("PassWord", "API")
    End Sub

    ''' <summary>
    ''' VisibleChanged fires on both show and hide; the Visible check reloads values only when the
    ''' form appears, so they are read again on every showing.
    ''' </summary>
    Private Sub FrmConfigIntegrador100C_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        Dim ownedForm As Form = CType(sender, Form)
        If ownedForm.Visible = True Then
            LoadDefaults()
        End If
    End Sub
End Class
