''' <summary>
''' Leitura e escrita de ficheiros INI ([Secção] e Chave=Valor), sem distinção de maiúsculas.
''' </summary>
Public Class IniFile
    Private mPath As String

    Public Sub New(ByVal Path As String)
        mPath = Path
    End Sub

    ''' <summary>
    ''' Valor da chave na secção; "" quando a chave, a secção ou o ficheiro não existem.
    ''' </summary>
    Public Function Read(ByVal Key As String, ByVal Section As String) As String
        Dim lines As List(Of String) = ReadLines()
        Dim i As Integer = FindKey(lines, Key, Section)
        If i < 0 Then Return ""
        Return lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
    End Function

    ''' <summary>
    ''' Grava o valor, criando o ficheiro, a secção ou a chave quando faltam.
    ''' </summary>
    Public Sub Write(ByVal Key As String, ByVal Value As String, ByVal Section As String)
        Dim lines As List(Of String) = ReadLines()
        Dim i As Integer = FindKey(lines, Key, Section)
        If i >= 0 Then
            lines(i) = Key & "=" & Value
        Else
            Dim s As Integer = FindSection(lines, Section)
            If s < 0 Then
                lines.Add("[" & Section & "]")
                lines.Add(Key & "=" & Value)
            Else
                ' A nova chave fica no fim da secção, antes da secção seguinte.
                Dim e As Integer = s + 1
                While e < lines.Count AndAlso Not lines(e).Trim().StartsWith("[")
                    e += 1
                End While
                lines.Insert(e, Key & "=" & Value)
            End If
        End If
        IO.File.WriteAllLines(mPath, lines, New Text.UTF8Encoding(False))
    End Sub

    Private Function ReadLines() As List(Of String)
        If Not IO.File.Exists(mPath) Then Return New List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(mPath, Text.Encoding.UTF8))
    End Function

    Private Function FindSection(ByVal lines As List(Of String), ByVal Section As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            If String.Equals(lines(i).Trim(), "[" & Section & "]", StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    Private Function FindKey(ByVal lines As List(Of String), ByVal Key As String, ByVal Section As String) As Integer
        Dim i As Integer = FindSection(lines, Section)
        If i < 0 Then Return -1
        For i = i + 1 To lines.Count - 1
            Dim l As String = lines(i).Trim()
            If l.StartsWith("[") Then Exit For
            Dim p As Integer = l.IndexOf("="c)
            If p > 0 AndAlso String.Equals(l.Substring(0, p).Trim(), Key, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function
End Class
