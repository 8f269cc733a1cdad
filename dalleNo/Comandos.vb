''' <summary>
''' Lista estática de comandos disponíveis (TreeView)
''' </summary>
Public Class Comandos
    ''' <summary>
    ''' Holds every command, roots and children alike; both properties scan it on each call and
    ''' return a new list, so callers can reorder their result without changing this one, though the
    ''' Comando objects are shared.
    ''' </summary>
    Dim mList As New List(Of Comando)

    ''' <summary>
    ''' Builds a fixed two-level tree in which each entry's ParentId is the Id of its parent and an
    ''' empty ParentId marks a root; the order of the Add calls is the order callers see, so
    ''' ListaSubComandos("6") returns 6.1, 6.2, 6.3 and then 992.
    ''' </summary>
    Public Sub New()


        ' The last argument, a BarItemViews value, lands in the String property ImageIndex, so
        ' callers get it back only as text.
        Dim Com0 = New Comando("5", "Inventários", "Inventários", "", "Inventários", BarItemViews.LargeText)

        Dim Com10 = New Comando("5.1", "Inventários", "Inventários", "5", "Inventários", BarItemViews.Default)
        Dim Com11 = New Comando("5.2", "Contagens", "Contagens", "5", "Contagens", BarItemViews.Default)
        Dim Com12 = New Comando("5.3", "Preparações", "Preparações", "5", "Preparações", BarItemViews.Default)

        mList.Add(Com0)
        mList.Add(Com10)
        mList.Add(Com11)
        mList.Add(Com12)

        '________________________________________________________________________________________________________________________________________
        '
        Dim Constup = New Comando("6", "Configuração", "Configuração", "", "Configuração de comandos", BarItemViews.Default)

        Dim Conset0 = New Comando("6.1", "SQL Server", "SQL Server", "6", "Configuração de SQL Server", BarItemViews.LargeText)
        Dim Conset1 = New Comando("6.2", "Sage 100c API", "Sage 100c API", "6", "Configuração Sage 100c API", BarItemViews.LargeText)
        Dim Conset4 = New Comando("6.3", "Inventários", "Inventários", "6", "Inventários", BarItemViews.LargeText)

        mList.Add(Constup)
        mList.Add(Conset0)
        mList.Add(Conset1)
        mList.Add(Conset4)

        Dim Utiltup = New Comando("7", "Diagnósticos", "Diagnósticos", "", "Consulta de Diagnósticos", BarItemViews.Detail)

        Dim Utilset0 = New Comando("7.1", "Operações", "Operações", "7", "Consulta de Operações", BarItemViews.LargeImagesText)
        Dim Utilset1 = New Comando("7.2", "Leituras", "Leituras", "7", "Consulta de Leituras", BarItemViews.LargeImagesText)

        mList.Add(Utiltup)
        mList.Add(Utilset0)
        mList.Add(Utilset1)

        Dim Pesqtup = New Comando("4", "Pesquisa", "Pesquisa", "", "Pesquisa de Documentos", BarItemViews.Default)
        ' Id 992 breaks the dotted numbering, but its ParentId "6" puts it under Configuração;
        ' root 4 has no children in this list.
        Dim Conset5 = New Comando("992", "Pesquisa", "Pesquisa", "6", "Configuração da Pesquisa de Documentos", BarItemViews.LargeText)

        mList.Add(Pesqtup)
        mList.Add(Conset5)

    End Sub

    Public ReadOnly Property ListaComandos As List(Of Comando)
        Get
            Dim rList = New List(Of Comando)

            For Each tmp In mList
                ' Entries with an empty ParentId are the roots (5, 6, 7 and 4 here), kept in
                ' insertion order.
                If tmp.ParentId.Length = 0 Then
                    rList.Add(tmp)
                End If
            Next
            Return rList
        End Get
    End Property

    ''' <summary>
    ''' Being the Default property, it lets callers write instance("6"); ToLower on both sides makes
    ''' the match case-insensitive, and passing "" returns the same roots as ListaComandos.
    ''' </summary>
    Default Public ReadOnly Property ListaSubComandos(ByVal ParentId As String) As List(Of Comando)
        Get
            Dim rList = New List(Of Comando)

            For Each tmp In mList
                If tmp.ParentId.ToLower = ParentId.ToLower Then
                    rList.Add(tmp)
                End If
            Next
            Return rList
        End Get
    End Property
End Class
''' <summary>
''' Estrutura da classe Comando
''' </summary>
Public Class Comando
    ''' <summary>
    ''' Defaulting to "" makes a Comando built with the empty constructor a root; ListaComandos
    ''' reads ParentId.Length, so this must never be Nothing.
    ''' </summary>
    Property ParentId As String = ""
    Property Name As String = ""
    Property Caption As String = ""
    Property Tooltip As String = ""
    Property Id As String = ""
    Property ImageIndex As String = ""

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Arguments come in a different order from the properties: Id first, then Name, Caption,
    ''' ParentId, Tooltip and ImageIndex.
    ''' </summary>
    Public Sub New(ByVal nId As String, ByVal nName As String, ByVal nCaption As String, ByVal nParentId As String, ByVal nTooltip As String, ByVal nImageIndex As String)
        ParentId = nParentId
        Name = nName
        Caption = nCaption
        Tooltip = nTooltip
        Id = nId
        ImageIndex = nImageIndex
    End Sub
End Class
