Imports isiKernel2020

Public Class IniFileTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own file under a fresh GUID
    ''' name.
    ''' </summary>
    Private ReadOnly mPath As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".INI")

    <Fact>
    Public Sub MissingFileAndMissingKeyReadEmpty()
        Dim ini As New IniFile(mPath)
        Assert.Equal("", ini.Read("Servidor", "Ligação"))
        ' After a write, both an absent key and the same key in another section still read as an
        ' empty string.
        ini.Write("Servidor", "srv", "Ligação")
        Assert.Equal("", ini.Read("Basedados", "Ligação"))
        Assert.Equal("", ini.Read("Servidor", "API"))
    End Sub

    <Fact>
    Public Sub WriteThenReadKeepsSectionsApart()
        Dim ini As New IniFile(mPath)
        ini.Write("Utilizador", "sa", "Ligação")
        ini.Write("Utilizador", "api", "API")
        ini.Write("PassWord", "x", "Ligação")
        ini.Write("Utilizador", "admin", "Ligação")
        Dim other As New IniFile(mPath)
        ' A second IniFile on the same path sees the writes, names match in any case, and a later
        ' write to a key replaces its value.
        Assert.Equal("admin", other.Read("utilizador", "LIGAÇÃO"))
        Assert.Equal("x", other.Read("PassWord", "Ligação"))
        Assert.Equal("api", other.Read("Utilizador", "API"))
    End Sub
End Class
