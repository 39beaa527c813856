Imports System.Data
Imports antelope.jtalk.userConfig

''' <summary>
''' One abbreviation row keyed by shortform plus engine type. Constructing an instance creates
''' the row if it is missing.
''' </summary>
Public Class clAbbreviation
    Private Shared config As New clConfig
    Dim abbreviation As String
    Dim engine As String

    Public Sub New(ByVal ab As String, ByVal engineType As String)
        ' This makes Select and DataView comparisons case-sensitive, so "ASAP" and "asap" are
        ' separate shortforms. The shared methods set it again because they can run before any
        ' instance exists.
        clConfig.dsConfig.abbreviation.CaseSensitive = True 'This is important.
        Me.abbreviation = ab
        Me.engine = engineType

        ' Called only so that the row exists after construction.
        Me.getRow()
    End Sub

    '// shortform of the abbreviation (primary key)
    Public ReadOnly Property shortform() As String
        Get
            ' Every property re-queries the table instead of caching the row.
            Return Me.getRow.shortform
        End Get
    End Property

    '// full form
    Public Property longform() As String
        Get
            Return Me.getRow.longform
        End Get
        Set(ByVal Value As String)
            Me.getRow.longform = Value
        End Set
    End Property

    '// speech engine type
    Public Property engineType() As String
        Get
            Return Me.getRow.engineType
        End Get
        Set(ByVal Value As String)
            Me.getRow.engineType = Value
        End Set
    End Property

    Public Property caseSensitive() As Boolean
        Get
            Return Me.getRow.caseSensitive
        End Get
        Set(ByVal Value As Boolean)
            Me.getRow.caseSensitive = Value
        End Set
    End Property

    '// return a string array or all abbreviations for a specific engine type sorted alphabetically
    Public Shared Function abbreviations(ByVal engineType As String) As String()
        clConfig.dsConfig.abbreviation.CaseSensitive = True
        Dim abs As New ArrayList
        ' Only current rows for this engine are returned, so deleted rows are excluded. The
        ' list is sorted by shortform.
        Dim view As DataView = New DataView(clConfig.dsConfig.abbreviation, "engineType = '" & util.quoteString(engineType) & "'", "shortform", DataViewRowState.CurrentRows)
        Dim drv As DataRowView
        Dim enu As IEnumerator = view.GetEnumerator()
        Dim elm As String
        While enu.MoveNext
            drv = enu.Current
            elm = CStr(drv.Item("shortform"))
            abs.Add(elm)
        End While
        Return CType(abs.ToArray(GetType(String)), String())
    End Function

    '// return a string array or all abbreviations for a specific engine type including abbreviations set as default
    Public Shared Function usableAbbreviations(ByVal engineType As String) As String()
        clConfig.dsConfig.abbreviation.CaseSensitive = True
        Dim abs As New ArrayList
        Dim view As DataView = New DataView(clConfig.dsConfig.abbreviation, "", "shortform", DataViewRowState.CurrentRows)
        Dim drv As DataRowView
        Dim enu As IEnumerator = view.GetEnumerator()
        Dim elm As String
        Dim row As String = ""
        While enu.MoveNext
            drv = enu.Current 'duplicates arise when a shortform is both for all and just for the specific engine
            'the way around this is to make a distinct selection on display
            'when dealing with querys it is not appropriate to have overlapping space
            elm = CStr(drv.Item("shortform"))
            Dim eng As String = CStr(drv.Item("engineType"))
            ' And binds tighter than Or. As a result, every "Default" row is included, plus
            ' rows for the given engine.
            If eng = "Default" Or eng = engineType And row <> elm Then abs.Add(elm)
        End While
        Return CType(abs.ToArray(GetType(String)), String())

    End Function

    '// true or false indicating whether a abbreviation exists for an engine
    Public Shared Function abbreviationExists(ByVal ab As String, ByVal enginetype As String) As Boolean
        clConfig.dsConfig.abbreviation.CaseSensitive = True
        ' Both shortform and engine must match exactly, with case respected.
        Dim rows As DataRow() = clConfig.dsConfig.abbreviation.Select("shortform = '" & util.quoteString(ab) & "' AND engineType = '" & util.quoteString(enginetype) & "'")
        If rows.Length = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    '// delete a selected abbreviation and save changes
    Public Shared Sub deleteAbbreviation(ByVal ab As String, ByVal enginetype As String)
        clConfig.dsConfig.abbreviation.CaseSensitive = True
        Dim rows As DataRow() = clConfig.dsConfig.abbreviation.Select("shortform = '" & util.quoteString(ab) & "' AND engineType = '" & util.quoteString(enginetype) & "'")
        ' Precondition: the abbreviation exists. With no match, rows(0) throws.
        clConfig.dsConfig.abbreviation.RemoveabbreviationRow(CType(rows(0), abbreviationRow))
        config.save()
    End Sub

    Public Sub saveChanges()
        ' This commits pending changes on every abbreviation row, not just this one.
        clConfig.dsConfig.abbreviation.AcceptChanges()
        Me.getRow.AcceptChanges()
        config.save()
    End Sub

    Private Function getRow() As abbreviationRow
        Dim rows As DataRow() = clConfig.dsConfig.abbreviation.Select("shortform = '" & util.quoteString(Me.abbreviation) & "' AND engineType = '" & util.quoteString(Me.engine) & "'")
        If rows.Length = 0 Then
            Me.createRow()
            rows = clConfig.dsConfig.abbreviation.Select("shortform = '" & util.quoteString(Me.abbreviation) & "' AND engineType = '" & util.quoteString(Me.engine) & "'")
        End If
        Dim row As abbreviationRow = CType(rows(0), abbreviationRow)
        If row.longform = Nothing Then row.longform = ""
        Return row
    End Function

    Private Sub createRow()
        Dim row As abbreviationRow = CType(clConfig.dsConfig.abbreviation.NewRow, abbreviationRow)
        row.shortform = Me.abbreviation
        row.engineType = Me.engine
        row.longform = ""
        ' New abbreviations start with an empty longform and are not case-sensitive.
        row.caseSensitive = False
        clConfig.dsConfig.abbreviation.Rows.Add(row)
        row.AcceptChanges()
    End Sub

End Class
