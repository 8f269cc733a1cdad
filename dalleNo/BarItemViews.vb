''' <summary>
''' Vista de um comando; o valor é o índice da sua imagem em Form1.ImageList2.
''' </summary>
Public Enum BarItemViews
    [Default] = 0
    Detail = 1
    LargeImagesText = 2
    LargeText = 5
End Enum
