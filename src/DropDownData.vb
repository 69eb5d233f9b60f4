''' <summary>
''' Fills drop-down lists from text files, one entry a line, kept in AppDataPath.
''' </summary>
Module DropDownData
    Public AppDataPath As String = AppDomain.CurrentDomain.BaseDirectory

    Public Sub PopDropDown(ByVal CB As ComboBox, ByVal ListName As String)
        CB.Items.Clear()
        For Each L As String In IO.File.ReadAllLines(IO.Path.Combine(AppDataPath, ListName & ".txt"))
            If Trim(L) <> "" Then CB.Items.Add(Trim(L))
        Next
    End Sub
End Module
