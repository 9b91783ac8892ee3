' Stand-in for SNC_Export.exe, the POS's exporter program (a tool of the POS device, not available here).
' The back office starts it in its transfer folder as `SNC_Export.exe XXX XXX -S POSB_CSV` and waits for it;
' the real one exports the POS database (POS-B) to the PLU catalogue PLUtoCSV.csv in the POS folder.
' This one only lets that step run: it writes nothing, so the catalogue PLUtoCSV.csv kept in the POS folder
' is the one the back office copies afterwards.
Module SNC_Export

    Function Main(ByVal args() As String) As Integer
        Return 0
    End Function

End Module
