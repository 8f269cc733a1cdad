''' <summary>
''' A dialog that edits one filter value in one of two modes picked by Comando: for "3" or "4", a
''' list of values joined by " , "; for "9" or "10", a lower and an upper limit joined by " e ". The
''' caller sets Comando and passes the current text through SetValuesFromString before showing the
''' form. When the form is first shown, it lays itself out for the mode and parses that text into
''' the controls. Confirm checks the input and closes with DialogResult.OK, after which
''' GetValuesToString rebuilds the text from the controls. For any other Comando, the layout is left
''' as designed and Confirm never closes the form.
''' </summary>
Public Class FrmFiltro
    Private mCancelou As Boolean = True
    Private mTipoDados As String = String.Empty
    Private mColuna As String = String.Empty
    Private mAlias As String = String.Empty
    ''' <summary>
    ''' Defaults to "3", so the form opens in list mode unless the caller sets Comando.
    ''' </summary>
    Private mComando As String = "3"
    Private mFiltro As String
    Private delimeter As Char = ","c
    ''' <summary>
    ''' These separators both build the text in GetValuesToString and split it in FrmFiltro_Shown,
    ''' so the two must stay identical for a value to round-trip.
    ''' </summary>
    Private cDelimiterEntre As String = " e "
    Private cDelimiterPertence As String = " , "

    Public Property Cancelou() As Boolean
        Get
            Return mCancelou
        End Get
        Set(ByVal value As Boolean)
            mCancelou = value
        End Set
    End Property

    Public Property Coluna() As String
        Get
            Return mColuna
        End Get
        Set(ByVal value As String)
            mColuna = value
        End Set
    End Property

    Public Property ColunaAlias() As String
        Get
            Return mAlias
        End Get
        Set(ByVal value As String)
            mAlias = value
        End Set
    End Property

    Public Property Comando() As String
        Get
            Return mComando
        End Get
        Set(ByVal value As String)
            mComando = value
        End Set
    End Property

    Public Property TipoDados() As String
        Get
            Return mTipoDados
        End Get
        Set(ByVal value As String)
            mTipoDados = value
        End Set
    End Property

    Private Sub BtConfirma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtConfirma.Click
        Try
            Dim ok As Boolean = False
            ' Only the range modes are checked, and only for empty boxes; the limits are not
            ' checked to be numbers.
            Select Case mComando
                Case "3", "4"
                    ok = True
                Case "9", "10"
                    If TxtInicio.Text = "" Then
                        MsgBox("Deve ser introduzido o limite inferior.", MsgBoxStyle.Exclamation, "Limites")
                    Else
                        If TxtFim.Text = "" Then
                            MsgBox("Deve ser introduzido o limite superior.", MsgBoxStyle.Exclamation, "Limites")
                        Else
                            ok = True
                        End If
                    End If
                Case Else
            End Select
            ' The form stays open when the check fails, so the user can correct the input after
            ' the message.
            If ok Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub BtCancela_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtCancela.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FrmFiltro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Public Sub SetValuesFromString(ByVal val As String)
        mFiltro = val
    End Sub

    Public Function GetValuesToString() As String
        ' "xpto" is what comes back for any Comando other than "3", "4", "9" or "10".
        GetValuesToString = "xpto"
        Dim ndx As Integer = 0
        Try
            Select Case mComando
                Case "3", "4"
                    GetValuesToString = ""
                    ' Each item gets a trailing separator; the last one is cut below. For example,
                    ' items "a" and "b" give "a , b , ", which becomes "a , b".
                    For ndx = 0 To EditableList1.ListBox.Items.Count - 1
                        GetValuesToString &= EditableList1.ListBox.Items.Item(ndx) & cDelimiterPertence
                    Next
                    ' An empty list leaves "", and the length check skips the Substring, which
                    ' would fail on a negative length.
                    If GetValuesToString.Length > 0 Then
                        GetValuesToString = GetValuesToString.Substring(0, GetValuesToString.Length - cDelimiterPertence.Length)
                    End If
                Case "9", "10"
                    ' With limits 10 and 20 this gives "10 e 20", the form FrmFiltro_Shown splits
                    ' back apart.
                    GetValuesToString = TxtInicio.Text & cDelimiterEntre & TxtFim.Text
                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Function

    Private Sub FrmFiltro_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' SetValuesFromString must be called before the form is shown. Otherwise mFiltro is
            ' Nothing, the Length check throws, and the empty Catch leaves the controls laid out
            ' but unfilled.
            Select Case mComando
                Case "3", "4"          ' VALORES OU NAO
                    GradientPanel1.Width = 341
                    GradientPanel1.Height = 402
                    PnlEntre.Visible = False
                    PnlConjunto.Left = 12
                    PnlConjunto.Top = 12
                    PnlConjunto.Visible = True
                    BtConfirma.Visible = True
                    BtCancela.Visible = True
                    BtConfirma.Left = 12
                    BtConfirma.Top = 224
                    BtCancela.Left = 113
                    BtCancela.Top = 224
                    Me.Width = 343
                    Me.Height = 273
                    ' Cleared first so the list holds only the values parsed from mFiltro.
                    EditableList1.ListBox.Items.Clear()
                    If mFiltro.Length > 0 Then
                        ' The text is cut at the whole " , ", so values may hold spaces. The check
                        ' below drops lone "," pieces.
                        Dim arrIndices() As String = mFiltro.Split(New String() {cDelimiterPertence}, StringSplitOptions.None)
                        For ndx As Integer = 0 To arrIndices.Length - 1
                            If (arrIndices(ndx) <> cDelimiterPertence.Trim) Then
                                EditableList1.ListBox.Items.Add(arrIndices(ndx))
                            End If
                        Next
                    Else
                        ' Default
                    End If
                Case "9", "10"          ' ENTRA EM CAMPO NUMERICO
                    GradientPanel1.Width = 224
                    GradientPanel1.Height = 402
                    PnlConjunto.Visible = False
                    PnlEntre.Left = 12
                    PnlEntre.Top = 12
                    PnlEntre.Visible = True
                    ' Cleared first so that an empty mFiltro opens with both limits blank.
                    TxtInicio.Text = ""
                    TxtFim.Text = ""
                    BtConfirma.Visible = True
                    BtCancela.Visible = True
                    BtConfirma.Left = 12
                    BtConfirma.Top = 160
                    BtCancela.Left = 113
                    BtCancela.Top = 160
                    Me.Width = 225
                    Me.Height = 210
                    If mFiltro.Length > 0 Then
                        ' The text is cut at the whole " e ", as in "10 e 20" giving "10", "20". A
                        ' missing piece throws into the empty Catch after the lower limit is filled in.
                        Dim arrIndices() As String = mFiltro.Split(New String() {cDelimiterEntre}, StringSplitOptions.None)
                        TxtInicio.Text = arrIndices(0)
                        TxtFim.Text = arrIndices(1)
                    Else
                        ' Default
                    End If
                Case Else
            End Select

        Catch ex As Exception

        End Try

    End Sub

    Private Sub BtAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtAdd.Click
        ' Blank input is ignored; the same value can be added more than once.
        If TextBoxExt1.Text.Length > 0 Then
            EditableList1.ListBox.Items.Add(TextBoxExt1.Text)
            TextBoxExt1.Text = ""
        End If
    End Sub

    Private Sub BtDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtDel.Click
        ' SelectedIndex is -1 when nothing is selected, so RemoveAt runs only for a real row.
        If EditableList1.ListBox.SelectedIndex >= 0 Then
            EditableList1.ListBox.Items.RemoveAt(EditableList1.ListBox.SelectedIndex)
        End If
    End Sub
End Class
