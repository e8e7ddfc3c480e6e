Imports ADODB

Namespace Ds2Rs
    ''' <summary>
    ''' Hands an ADO.NET DataTable to callers that work with ADO, as a disconnected Recordset.
    ''' </summary>
    Public Class Ds2Rs
        ''' <summary>
        ''' One field per column, in column order, and one record per row, in row order. The
        ''' Recordset is left on its first record.
        ''' </summary>
        Public Shared Function DataTableToRecordSet(ByVal dt As DataTable) As Recordset
            Dim rs As New Recordset
            For Each col As DataColumn In dt.Columns
                rs.Fields.Append(col.ColumnName, TranslateType(col.DataType))
            Next
            rs.Open()
            For Each row As DataRow In dt.Rows
                rs.AddNew()
                For i As Integer = 0 To dt.Columns.Count - 1
                    rs.Fields(i).Value = row(i)
                Next
                rs.Update()
            Next
            If dt.Rows.Count > 0 Then rs.MoveFirst()
            Return rs
        End Function

        ''' <summary>The ADO type of a column's .NET type; text for any type not listed.</summary>
        Private Shared Function TranslateType(ByVal columnType As Type) As DataTypeEnum
            Select Case Type.GetTypeCode(columnType)
                Case TypeCode.Boolean : Return DataTypeEnum.adBoolean
                Case TypeCode.Int16 : Return DataTypeEnum.adSmallInt
                Case TypeCode.Int32 : Return DataTypeEnum.adInteger
                Case TypeCode.Int64 : Return DataTypeEnum.adBigInt
                Case TypeCode.Single : Return DataTypeEnum.adSingle
                Case TypeCode.Double : Return DataTypeEnum.adDouble
                Case TypeCode.Decimal : Return DataTypeEnum.adDecimal
                Case TypeCode.DateTime : Return DataTypeEnum.adDate
                Case Else : Return DataTypeEnum.adLongVarWChar
            End Select
        End Function
    End Class
End Namespace
