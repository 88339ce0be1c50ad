Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Conditions for a Retrieve: each is a field, an operator and a value, joined to the one before
    ''' it with AND, or with OR where its join says so. The BLL that gets them names the fields it knows.
    ''' </summary>
    Public Class Criteria

        Friend Class Condition
            Public Field As String
            Public [Operator] As String
            Public Value As Object
            Public Join As String
        End Class

        Private Shared ReadOnly Operators() As String = {"=", "<>", "<", ">", "<=", ">=", "LIKE"}
        Friend ReadOnly Conditions As New List(Of Condition)

        Public Sub Clear()
            Conditions.Clear()
        End Sub

        Public Sub Add(ByVal sField As String, ByVal sOperator As String, ByVal oValue As Object, ByVal sJoin As String)
            If Not Operators.Contains(sOperator.ToUpperInvariant()) Then
                Throw New ArgumentException("Unknown operator: " & sOperator)
            End If
            Conditions.Add(New Condition With {.Field = sField, .Operator = sOperator.ToUpperInvariant(), .Value = oValue, .Join = sJoin})
        End Sub

        ''' <summary>
        ''' The WHERE clause with the values as @p0, @p1, ...; columns maps each field the caller
        ''' knows to its column, and any other field is refused.
        ''' </summary>
        Friend Function ToWhere(ByVal columns As IDictionary(Of String, String), ByVal values As List(Of Object)) As String
            Dim sb As New System.Text.StringBuilder
            For Each c As Condition In Conditions
                If Not columns.ContainsKey(c.Field) Then Throw New ArgumentException("Unknown field: " & c.Field)
                If sb.Length = 0 Then
                    sb.Append(" WHERE ")
                Else
                    sb.Append(If(String.Equals(c.Join, "OR", StringComparison.OrdinalIgnoreCase), " OR ", " AND "))
                End If
                sb.Append(columns(c.Field) & " " & c.Operator & " @p" & values.Count)
                values.Add(c.Value)
            Next
            Return sb.ToString()
        End Function

    End Class

End Namespace
