Public Class StartTests
    <Fact>
    Public Sub StartCreatesSystemTablesAndBuildsTheCommandBar()
        Dim f As dalleNo.Form1 = StartMainForm()
        Try
            For Each t As String In {"velvovo_SysUser", "velvovo_SysQuestoes", "velvovo_SysQuestoesUser"}
                Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = '" & t & "'")))
            Next
            Dim roots As String() = Find(Of Panel)(f, "pnlCommands").Controls.Cast(Of Control)().Select(Function(c) c.Text).ToArray()
            Assert.Equal({"Inventários", "Configuração", "Diagnósticos"}, roots.Take(3).ToArray())
            Assert.Contains("© Copyright 2005 - " & Now.Year, Find(Of Control)(f, "StatusBarAdvPanel1").Text)

            Click(Find(Of Panel)(f, "pnlCommands"), "Diagnósticos")
            Dim subs As Panel = Find(Of Panel)(f, "pnlSubCommands")
            Assert.True(subs.Visible)
            Assert.Equal({"Operações", "Leituras"}, subs.Controls.Cast(Of Control)().Where(Function(c) c.Name <> "btBase").Select(Function(c) c.Text).ToArray())
            Click(subs, "Operações")
            Assert.IsType(Of ixroVia.FrmViewOperacoes)(Find(Of Panel)(f, "pnlBody").Controls(0))
        Finally
            f.Close()
        End Try
    End Sub
End Class
