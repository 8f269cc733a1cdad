Imports System.Drawing

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user would: pumps their messages and answers the message
''' boxes they open.
''' </summary>
Public Module TestSupport
    Public Sub Pump(Optional ByVal times As Integer = 5)
        For i As Integer = 1 To times
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>
    ''' Clicks the button captioned answer on the next message box, and gives back its text.
    ''' </summary>
    Private ReadOnly mAnswered As New HashSet(Of Form)

    Public Function Answering(ByVal answer As String, ByVal action As Action) As String
        Dim seen As String = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   Dim b As Button = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(x) x.Text = answer)
                                   If b IsNot Nothing AndAlso f.Modal AndAlso f.Visible AndAlso Not mAnswered.Contains(f) Then
                                       mAnswered.Add(f)
                                       ' Mono draws a message box's text itself and keeps it in a field.
                                       Dim texts = f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))
                                       seen = String.Join(" ", texts.Concat(AllControls(f).OfType(Of Label)().Select(Function(l) l.Text))) & " " & f.Text
                                       t.Stop()
                                       b.PerformClick()
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
        action()
        t.Stop()
        Return seen
    End Function

    ''' <summary>
    ''' Runs action; when it opens a modal window of type T, handler acts on that window.
    ''' </summary>
    Public Sub WithDialog(Of T As Form)(ByVal handler As Action(Of T), ByVal action As Action)
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim d As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso x.Modal)
                                If d Is Nothing Then Return
                                tm.Stop()
                                handler(d)
                            End Sub
        tm.Start()
        action()
        tm.Stop()
    End Sub

    ''' <summary>
    ''' A user's click on a grid cell.
    ''' </summary>
    Public Sub ClickCell(ByVal dgv As DataGridView, ByVal row As Integer, ByVal col As Integer)
        dgv.CurrentCell = dgv.Rows(row).Cells(col)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dgv, {New DataGridViewCellEventArgs(col, row)})
        Pump()
    End Sub

    Public Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return AllControls(parent).OfType(Of T)().First(Function(x) x.Name = name)
    End Function

    ''' <summary>
    ''' The program's connector on the database its INI names.
    ''' </summary>
    Public Function Connector() As dalleNo.DbXRTLConnector
        Dim ini As New isiKernel2020.IniFile(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dalleNo.INI"))
        Return New dalleNo.DbXRTLConnector(ini.Read("Servidor", "Ligação"), ini.Read("Basedados", "Ligação"), ini.Read("Utilizador", "Ligação"), ini.Read("PassWord", "Ligação"))
    End Function

    Public ReadOnly Property ConnectionString As String
        Get
            Return Connector().DbSysBuildConnectionString()
        End Get
    End Property

    Public Function Scalar(ByVal sql As String, ParamArray values As Object()) As Object
        Using cn As New SqlClient.SqlConnection(ConnectionString)
            cn.Open()
            Dim cmd As New SqlClient.SqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Form1 as the program starts it: created, shown, loaded.
    ''' </summary>
    Public Function StartMainForm() As dalleNo.Form1
        Dim f As New dalleNo.Form1
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>
    ''' A command as the user reaches it: its root button, then its sub-command when given.
    ''' </summary>
    Public Sub Command(ByVal f As dalleNo.Form1, ByVal root As String, Optional ByVal name As String = Nothing)
        Click(Find(Of Panel)(f, "pnlCommands"), root)
        If name IsNot Nothing Then Click(Find(Of Panel)(f, "pnlSubCommands"), name)
        Pump(20)
    End Sub

    ''' <summary>
    ''' The rows that a grid stand-in shows.
    ''' </summary>
    Public Function View(ByVal parent As Control, ByVal grid As String) As DataGridView
        Return Find(Of Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl)(parent, grid).Controls.OfType(Of DataGridView)().First()
    End Function

    Public Sub Click(ByVal parent As Control, ByVal text As String)
        AllControls(parent).OfType(Of Button)().First(Function(b) b.Text = text AndAlso b.Visible).PerformClick()
        Pump()
    End Sub
End Module
