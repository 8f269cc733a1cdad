''' <summary>
''' Resultado de uma operação: tipo e mensagem.
''' </summary>
Public Class Result
    ''' <summary>
    ''' Sucesso e Erro servem a configuração SQL; NoError e Exception a da API.
    ''' </summary>
    Public Enum EnumResultType
        Sucesso
        Erro
        NoError
        Exception
    End Enum

    Public Property Tipo As EnumResultType
    Public Property Mensagem As String = String.Empty

    Public Sub New()
    End Sub

    Public Sub New(ByVal nTipo As EnumResultType)
        Tipo = nTipo
    End Sub

    Public Sub New(ByVal nTipo As EnumResultType, ByVal nMensagem As String)
        Tipo = nTipo
        Mensagem = nMensagem
    End Sub
End Class
