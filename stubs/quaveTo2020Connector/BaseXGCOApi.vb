' Stand-in for the Sage 100c API connector: Sage 100c is a host program that cannot be had here.
' It only checks what a session needs (the version's configuration file and the log folder) and
' keeps the session open until Terminar.
Imports isiKernel2020

Public Class BaseXGCOApi
    Public Enum VersoesGestaoEmpresarial
        Ver100c
        BusinessERM
    End Enum

    Public Property VersaoGestaoEmpresarial As VersoesGestaoEmpresarial = VersoesGestaoEmpresarial.Ver100c
    Private mEmpresa As String = ""

    Public Function Inicializar(ByVal PercursoApp As String, ByVal PercursoLog As String, ByVal Empresa As String, ByVal Utilizador As String, ByVal Password As String, ByVal UtilizadorApi As String, ByVal PasswordApi As String) As Result
        Dim ficheiro As String = If(VersaoGestaoEmpresarial = VersoesGestaoEmpresarial.Ver100c, "100c.win", "Business.win")
        If Not IO.File.Exists(IO.Path.Combine(PercursoApp, ficheiro)) Then
            Return New Result(Result.EnumResultType.Exception, String.Format("Ficheiro de configuração {0} não encontrado em {1}.", ficheiro, PercursoApp))
        End If
        If Not IO.Directory.Exists(PercursoLog) Then
            Return New Result(Result.EnumResultType.Exception, String.Format("Pasta de diagnósticos {0} não existe.", PercursoLog))
        End If
        mEmpresa = Empresa
        Return New Result(Result.EnumResultType.NoError, String.Format("Sessão aberta na empresa {0}.", Empresa))
    End Function

    Public Sub Terminar()
        mEmpresa = ""
    End Sub
End Class
