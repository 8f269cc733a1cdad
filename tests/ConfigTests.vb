''' <summary>
''' Drives the configuration screens of the main form end to end and checks what reaches the INI
''' file beside the test binaries. OpenScreen runs the Configuração command with a screen name and
''' takes the form placed in pnlBody, so each test works on that embedded screen. Tests that can
''' write the INI read its full text first and write it back in Finally, so a failed assertion does
''' not leave a changed file for later tests. Failed saves are checked by comparing the whole file
''' text with that saved copy, and each test closes the main form in Finally.
''' </summary>
Public Class ConfigTests
    Private ReadOnly mIni As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dalleNo.INI")

    Private Function OpenScreen(ByVal f As dalleNo.Form1, ByVal name As String) As Form
        Command(f, "Configuração", name)
        ' The opened screen is taken as the first child of pnlBody; the cast throws if anything
        ' other than a Form sits there.
        Return CType(Find(Of Panel)(f, "pnlBody").Controls(0), Form)
    End Function

    <Fact>
    Public Sub SqlServerShowsBrowsesAndSavesOnlyAValidConnection()
        Dim original As String = IO.File.ReadAllText(mIni)
        Dim f As dalleNo.Form1 = StartMainForm()
        Try
            Dim s As Form = OpenScreen(f, "SQL Server")
            Dim bds As ComboBox = Find(Of ComboBox)(s, "cbxBds")
            Assert.Equal("dalleNo", bds.Text)
            Assert.Equal("sa", Find(Of TextBox)(s, "txtUsr").Text)
            ' Choosing the browse item fills the combo with the server's databases after Pump, and
            ' the browse item itself stays as the last entry.
            bds.SelectedItem = "Procurar bases de dados ..."
            Pump()
            Dim listed As List(Of String) = bds.Items.Cast(Of String)().ToList()
            Assert.Contains("dalleNo", listed)
            Assert.Equal("Procurar bases de dados ...", listed.Last())

            ' master with a wrong password must show the server's login error and leave the INI
            ' untouched.
            bds.Text = "master"
            Find(Of TextBox)(s, "txtPwd").Text = "errada"
            Assert.Contains("Login failed for user 'sa'.", Answering("OK", Sub() Click(s, "Gravar")))
            Assert.Equal(original, IO.File.ReadAllText(mIni))

            ' With the right password Gravar goes through and the database name lands under key
            ' Basedados in section Ligação.
            Find(Of TextBox)(s, "txtPwd").Text = "dalleNo2020"
            Click(s, "Gravar")
            Assert.Equal("master", New isiKernel2020.IniFile(mIni).Read("Basedados", "Ligação"))
        Finally
            f.Close()
            IO.File.WriteAllText(mIni, original)
        End Try
    End Sub

    <Fact>
    Public Sub SqlServerValidationReportsTheFirstMissingFieldThenAMissingDatabase()
        Dim f As dalleNo.Form1 = StartMainForm()
        Try
            Dim s As Form = OpenScreen(f, "SQL Server")
            ' Each check clicks Validar, answers the message with OK and returns its text, so the
            ' fields are tested one at a time in the order the screen reports them.
            Dim check = Function() Answering("OK", Sub() Click(s, "Validar"))
            Find(Of TextBox)(s, "txtPwd").Text = ""
            Find(Of TextBox)(s, "txtUsr").Text = ""
            Assert.Contains("Utilizador é obrigatório", check())
            Find(Of TextBox)(s, "txtUsr").Text = "sa"
            Assert.Contains("Password é obrigatória", check())
            Find(Of TextBox)(s, "txtPwd").Text = "dalleNo2020"
            Find(Of ComboBox)(s, "cbxBds").Text = "Armazem2"
            Assert.Contains("Base de dados <Armazem2> não existe.", check())
            ' Names compare as SQL Server's default collation does: case and trailing spaces aside.
            Find(Of ComboBox)(s, "cbxBds").Text = "DALLENO "
            Assert.Contains("Ligação efetuada com exito.", check())
            Find(Of ComboBox)(s, "cbxSvrs").Text = ""
            Assert.Contains("Nome do servidor é obrigatório", check())
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SageApiSavesOnlyWhenTheConnectorOpensASession()
        Dim original As String = IO.File.ReadAllText(mIni)
        Dim sage As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim log As String = IO.Directory.CreateDirectory(IO.Path.Combine(sage, "log")).FullName
        Dim f As dalleNo.Form1 = StartMainForm()
        Try
            Dim s As Form = OpenScreen(f, "Sage 100c API")
            Find(Of TextBox)(s, "txtPercWinNxt").Text = sage
            Find(Of TextBox)(s, "txtPercLogNxt").Text = log & "x"
            Find(Of TextBox)(s, "txtEmpNxt").Text = "DEMO"
            Find(Of TextBox)(s, "txtUsrNxt").Text = "api"
            Find(Of TextBox)(s, "txtPwdNxt").Text = "segredo"
            Assert.Contains("não é um percurso válido", Answering("OK", Sub() Click(s, "Gravar")))
            Find(Of TextBox)(s, "txtPercLogNxt").Text = log
            Assert.Contains("100c.win", Answering("OK", Sub() Click(s, "Gravar")))
            Assert.Equal(original, IO.File.ReadAllText(mIni))

            IO.File.WriteAllText(IO.Path.Combine(sage, "100c.win"), "")
            Click(s, "Gravar")
            Dim ini As New isiKernel2020.IniFile(mIni)
            Assert.Equal({"DEMO", log, sage, "api", "segredo"}, {"Empresa", "PercursoLog", "PercursoApp", "Utilizador", "PassWord"}.Select(Function(k) ini.Read(k, "API")).ToArray())
        Finally
            f.Close()
            IO.File.WriteAllText(mIni, original)
            IO.Directory.Delete(sage, True)
        End Try
    End Sub
End Class
