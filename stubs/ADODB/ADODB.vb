' Stand-in for the ADODB COM library, which has no COM to live in here: a Recordset held in
' memory, with only the members that PelnoNo's Ds2Rs and the example call.

Public Enum DataTypeEnum
    adSmallInt = 2
    adInteger = 3
    adSingle = 4
    adDouble = 5
    adDate = 7
    adBoolean = 11
    adDecimal = 14
    adBigInt = 20
    adLongVarWChar = 203
End Enum

Public Class Field
    Private ReadOnly Owner As Recordset
    Private ReadOnly Ordinal As Integer

    Friend Sub New(ByVal Owner As Recordset, ByVal Ordinal As Integer, ByVal Name As String)
        Me.Owner = Owner
        Me.Ordinal = Ordinal
        Me.Name = Name
    End Sub

    Public ReadOnly Property Name As String

    ''' <summary>The value of this field in the current record, or in the record that AddNew began.</summary>
    Public Property Value As Object
        Get
            Return Owner.CurrentRecord()(Ordinal)
        End Get
        Set(ByVal value As Object)
            Owner.CurrentRecord()(Ordinal) = value
        End Set
    End Property
End Class

Public Class Fields
    Private ReadOnly Owner As Recordset
    Private ReadOnly List As New List(Of Field)

    Friend Sub New(ByVal Owner As Recordset)
        Me.Owner = Owner
    End Sub

    ''' <summary>Adds a field; this stand-in keeps each value as it is given, whatever the Type.</summary>
    Public Sub Append(ByVal Name As String, ByVal Type As DataTypeEnum)
        List.Add(New Field(Owner, List.Count, Name))
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property

    ''' <summary>A field by its ordinal or, as in ADO, by its name in any case.</summary>
    Default Public ReadOnly Property Item(ByVal Index As Object) As Field
        Get
            If TypeOf Index Is String Then
                Return List.Find(Function(f) String.Equals(f.Name, Index, StringComparison.OrdinalIgnoreCase))
            End If
            Return List(Index)
        End Get
    End Property
End Class

Public Class Recordset
    Private ReadOnly Records As New List(Of Object())
    Private Position As Integer
    Private NewRecord As Object()

    Public Sub New()
        Fields = New Fields(Me)
    End Sub

    Public ReadOnly Property Fields As Fields

    Public ReadOnly Property RecordCount As Integer
        Get
            Return Records.Count
        End Get
    End Property

    Public ReadOnly Property EOF As Boolean
        Get
            Return Position >= Records.Count
        End Get
    End Property

    Friend Function CurrentRecord() As Object()
        If NewRecord IsNot Nothing Then Return NewRecord
        Return Records(Position)
    End Function

    Public Sub Open()
        Position = 0
    End Sub

    ''' <summary>Begins a record whose fields are Null; Update adds it and makes it current.</summary>
    Public Sub AddNew()
        NewRecord = New Object(Fields.Count - 1) {}
        For i As Integer = 0 To NewRecord.Length - 1
            NewRecord(i) = DBNull.Value
        Next
    End Sub

    Public Sub Update()
        Records.Add(NewRecord)
        Position = Records.Count - 1
        NewRecord = Nothing
    End Sub

    Public Sub MoveFirst()
        Position = 0
    End Sub

    Public Sub MoveNext()
        Position += 1
    End Sub
End Class
