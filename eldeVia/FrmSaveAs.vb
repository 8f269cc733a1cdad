' Dialog that collects a new name and two yes/no flags. Its properties read and write the text box
' and check boxes directly, so values set before showing become the initial input and values read
' after closing hold the user's edits. Callers check Cancelou after the form closes: loading and
' the save button clear it, and only the cancel button sets it.
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid.Grouping


Public Class FrmSaveAs
    Public Cancelou As Boolean

    Public Property NovoNome As String
        Get
            Return TextBoxExt1.Text
        End Get
        Set(value As String)
            TextBoxExt1.Text = value
        End Set
    End Property

    Public Property QuestaoPrivada As Boolean
        Get
            Return CheckBoxAdv2.Checked
        End Get
        Set(value As Boolean)
            CheckBoxAdv2.Checked = value
        End Set
    End Property

    Public Property QuestaoDefault As Boolean
        Get
            Return CheckBoxAdv1.Checked
        End Get
        Set(value As Boolean)
            CheckBoxAdv1.Checked = value
        End Set
    End Property

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        Cancelou = False
        MyBase.Close()
    End Sub

    Private Sub BtCancel_Click(sender As Object, e As EventArgs) Handles BtCancel.Click
        Cancelou = True
        MyBase.Close()
    End Sub

    Private Sub FrmSaveAs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cancelou = False
    End Sub
End Class
