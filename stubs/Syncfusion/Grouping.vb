' Stand-in for the Syncfusion grouping engine (paid, not served): the records, groups and display
' elements of a GridGroupingControl, read from its DataTable.

Namespace Syncfusion.Grouping
    Public Class Element
        Public Property ParentGroup As Group
        Public Overridable ReadOnly Property ParentRecord As Record
            Get
                Return Nothing
            End Get
        End Property
        Public Function GetRecord() As Record
            Return ParentRecord
        End Function
    End Class

    Public Class ColumnHeaderRow
        Inherits Element
    End Class

    Public Class CaptionRow
        Inherits Element
    End Class

    Public Class Record
        Inherits Element
        Friend ReadOnly Row As DataRow
        Friend Sub New(ByVal row As DataRow)
            Me.Row = row
        End Sub
        Public Overrides ReadOnly Property ParentRecord As Record
            Get
                Return Me
            End Get
        End Property
        Public Function GetValue(ByVal name As String) As Object
            Return Row(name)
        End Function
        ''' <summary>
        ''' Converts the value to the column's type; Nothing or "" store DBNull in non-text columns.
        ''' </summary>
        Public Sub SetValue(ByVal name As String, ByVal value As Object)
            Dim col As DataColumn = Row.Table.Columns(name)
            If value Is Nothing OrElse value Is DBNull.Value OrElse (TypeOf value Is String AndAlso CStr(value) = "" AndAlso col.DataType IsNot GetType(String)) Then
                Row(name) = DBNull.Value
            Else
                Row(name) = Convert.ChangeType(value, col.DataType)
            End If
        End Sub
    End Class

    Public Class SelectedRecord
        Public ReadOnly Property Record As Record
        Friend Sub New(ByVal rec As Record)
            Record = rec
        End Sub
    End Class

    Public Class Group
        Public Property Category As Object
        Private mExpanded As Boolean
        Public Property IsExpanded As Boolean
            Get
                Return mExpanded
            End Get
            Set(value As Boolean)
                mExpanded = value
                If Owner IsNot Nothing Then Owner.Changed()
            End Set
        End Property
        Public ReadOnly Property Groups As New List(Of Group)
        Public ReadOnly Property Records As New List(Of Record)
        Friend Owner As Table
    End Class

    ''' <summary>
    ''' DisplayElements(i) is row i of the table model: the column header first, then for each
    ''' group its caption and, when expanded, its records.
    ''' </summary>
    Public Class Table
        Public Property DefaultCaptionRowHeight As Integer = 22
        Public Property CurrentRecord As Record
        Friend GroupedBy As String = Nothing
        Friend Ensure As Action
        Friend Changed As Action
        Private ReadOnly mTop As New Group
        Private ReadOnly mRecords As New List(Of Record)
        Friend ReadOnly SelectedRecordsList As New List(Of SelectedRecord)

        Public ReadOnly Property TopLevelGroup As Group
            Get
                Ensure()
                Return mTop
            End Get
        End Property
        Public ReadOnly Property Records As List(Of Record)
            Get
                Ensure()
                Return mRecords
            End Get
        End Property
        Public ReadOnly Property SelectedRecords As List(Of SelectedRecord)
            Get
                Ensure()
                Return SelectedRecordsList
            End Get
        End Property

        Public ReadOnly Property DisplayElements As List(Of Element)
            Get
                Ensure()
                Dim list As New List(Of Element) From {New ColumnHeaderRow}
                If GroupedBy Is Nothing Then
                    list.AddRange(mRecords)
                Else
                    For Each g As Group In mTop.Groups
                        list.Add(New CaptionRow With {.ParentGroup = g})
                        If g.IsExpanded Then list.AddRange(g.Records)
                    Next
                End If
                Return list
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the records from the table, keeping the groups' expanded state by category.
        ''' </summary>
        Friend Sub Load(ByVal dt As DataTable, ByVal groupedBy As String)
            Dim expanded As New HashSet(Of String)
            For Each g As Group In mTop.Groups
                If g.IsExpanded Then expanded.Add(CStr(g.Category))
            Next
            mRecords.Clear()
            mTop.Groups.Clear()
            Me.GroupedBy = groupedBy
            If dt Is Nothing Then Return
            For Each row As DataRow In dt.Rows
                If row.RowState = DataRowState.Deleted Then Continue For
                Dim rec As New Record(row)
                mRecords.Add(rec)
                If groupedBy IsNot Nothing Then
                    Dim cat As String = row(groupedBy).ToString()
                    Dim g As Group = mTop.Groups.Find(Function(x) CStr(x.Category) = cat)
                    If g Is Nothing Then
                        g = New Group With {.Category = cat, .IsExpanded = expanded.Contains(cat), .Owner = Me}
                        mTop.Groups.Add(g)
                    End If
                    rec.ParentGroup = g
                    g.Records.Add(rec)
                End If
            Next
        End Sub
    End Class
End Namespace
