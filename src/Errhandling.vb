Module Errhandling
    ''' <summary>
    ''' Shows the current error's description.
    ''' </summary>
    Public Sub DispErr()
        MsgBox(Err.Description, MsgBoxStyle.Critical, "   Error")
    End Sub
End Module
