Partial Module GameHelpers
    ''' <summary>
    ''' Ends an item that an att_* helper owns, on the click of "Continue" or "Proceed": when the
    ''' exercise is over its controls are cleared first, since the next exercise draws a new screen;
    ''' then fine builds the next item.
    ''' </summary>
    Sub chiudi_item()
        If ne = eserc(esercx) Then scarica_es()
        fine()
    End Sub
End Module
