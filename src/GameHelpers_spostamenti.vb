Partial Module GameHelpers
    ''' <summary>
    ''' Positions of nrows x ncols items laid out column by column from x, one step apart (base
    ''' units): each column holds nrows items, so with step 0 down the column the pieces of one kind
    ''' lie in a pile.
    ''' </summary>
    Function calc2_posx(x As Object, passo As Object, nrighe As Integer, Optional ncol As Integer = 1) As Object
        Dim p(nrighe * ncol - 1) As Integer
        For i = 0 To UBound(p)
            p(i) = x + passo * (i \ nrighe)
        Next
        Return p
    End Function

    Function calc2_posy(y As Object, passo As Object, nrighe As Integer, Optional ncol As Integer = 1) As Object
        Dim p(nrighe * ncol - 1) As Integer
        For i = 0 To UBound(p)
            p(i) = y + passo * (i Mod nrighe)
        Next
        Return p
    End Function

    ''' <summary>
    ''' Positions of nrows x ncols items laid out row by row from the bottom: the first row at y, each
    ''' next one a step higher, and across each row from x, one step apart (base units).
    ''' </summary>
    Function calc3_posx(x As Object, passo As Object, nrighe As Integer, Optional ncol As Integer = 1) As Object
        Dim p(nrighe * ncol - 1) As Integer
        For i = 0 To UBound(p)
            p(i) = x + passo * (i Mod ncol)
        Next
        Return p
    End Function

    Function calc3_posy(y As Object, passo As Object, nrighe As Integer, Optional ncol As Integer = 1) As Object
        Dim p(nrighe * ncol - 1) As Integer
        For i = 0 To UBound(p)
            p(i) = y - passo * (i \ ncol)
        Next
        Return p
    End Function
End Module
