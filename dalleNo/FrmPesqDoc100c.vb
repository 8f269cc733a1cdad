''' <summary>
''' Form code with empty click handlers, so clicking label3 does nothing.
''' </summary>
Public Class FrmPesqDoc100c
    Private Sub label3_Click(sender As Object, e As EventArgs) Handles label3.Click

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs)

    End Sub
End Class
