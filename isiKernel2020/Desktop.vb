''' <summary>
''' Abre um endereço ou ficheiro com o programa que o ambiente de trabalho lhe associa. Fora do
''' Windows passa por xdg-open, que o Process.Start do Mono não chega a chamar.
''' </summary>
Public Module Desktop
    Public Sub Abrir(ByVal alvo As String)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Diagnostics.Process.Start(alvo)
        Else
            Diagnostics.Process.Start("xdg-open", """" & alvo & """")
        End If
    End Sub
End Module
