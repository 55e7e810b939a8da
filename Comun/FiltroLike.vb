''' <summary>
''' Filtros de las rejillas de consulta (001, 003 y 010).
''' </summary>
Module FiltroLike

    ''' <summary>
    ''' Encierra entre corchetes los comodines de LIKE (* % [ ]) para que el filtro de un DataView
    ''' los tome como texto; sin esto, un * en medio del texto hace que RowFilter lance error.
    ''' </summary>
    Public Function EscapaLike(ByVal strValor As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In strValor
            If c = "*"c OrElse c = "%"c OrElse c = "["c OrElse c = "]"c Then
                sb.Append("[").Append(c).Append("]")
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString
    End Function

End Module
