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

''' <summary>
''' Checks that clicking either status bar panel opens the website through the opener named in the
''' BROWSER variable.
''' </summary>
Public Class WebsiteTests
    <Fact>
    Public Sub StatusBarPanelsOpenTheWebsiteThroughTheDesktopOpener()
        Dim dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim browser As String = IO.Path.Combine(dir, "browser")
        Dim opened As String = IO.Path.Combine(dir, "opened")
        IO.File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" >> " & opened & vbLf)
        ' Needs /bin/sh and chmod on the machine running the tests.
        Process.Start("chmod", "+x " & browser).WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", browser)
        Dim f As dalleNo.Form1 = StartMainForm()
        Try
            For Each name As String In {"StatusBarAdvPanel1", "StatusBarAdvPanel2"}
                Dim panel As Control = Find(Of Control)(f, name)
                ' OnMouseClick is protected, so it is called through reflection with a left click
                ' at 5,5.
                GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(panel, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            Next
            Dim deadline As Date = Now.AddSeconds(10)
            ' The opener can run after the click returns, so the file is polled every 100 ms for
            ' up to 10 seconds until it has two lines.
            While Now < deadline AndAlso Not (IO.File.Exists(opened) AndAlso IO.File.ReadAllLines(opened).Length = 2)
                Threading.Thread.Sleep(100)
            End While
            Assert.Equal({"http://www.lorveno.example/", "http://www.lorveno.example/"}, IO.File.ReadAllLines(opened))
        Finally
            f.Close()
            ' The variable is cleared so later tests in the same process do not reach the deleted
            ' script.
            Environment.SetEnvironmentVariable("BROWSER", Nothing)
            IO.Directory.Delete(dir, True)
        End Try
    End Sub
End Class
