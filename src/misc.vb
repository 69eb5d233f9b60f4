''' <summary>
''' Settings the calling program shares with the form, and small helpers for its boxes and list.
''' </summary>
Module misc
    Public TestMode As Boolean
    Public RE_ECON As String = ""
    Public CurrentTaxYearStartDate As Date

    ''' <summary>
    ''' Selects the row tagged with that ID and scrolls it into view.
    ''' </summary>
    Public Sub setLVByData(ByVal LV As ListView, ByVal ID As Long)
        Dim LI As ListViewItem = GetLVIByData(LV, ID)
        If LI Is Nothing Then Exit Sub
        LI.Selected = True
        LI.EnsureVisible()
    End Sub

    ''' <summary>
    ''' The row tagged with that ID, or Nothing.
    ''' </summary>
    Public Function GetLVIByData(ByVal LV As ListView, ByVal ID As Long) As ListViewItem
        For Each LI As ListViewItem In LV.Items
            If Val(LI.Tag) = ID Then Return LI
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Lets a digit or Backspace through; any other key becomes 0.
    ''' </summary>
    Public Function fNbrI(ByVal KeyAscii As Short) As Short
        If (KeyAscii >= Asc("0") And KeyAscii <= Asc("9")) Or KeyAscii = Keys.Back Then Return KeyAscii
        Return 0
    End Function

    ''' <summary>
    ''' As fNbrI, and a decimal point too.
    ''' </summary>
    Public Function fNbr(ByVal KeyAscii As Short) As Short
        If KeyAscii = Asc(".") Then Return KeyAscii
        Return fNbrI(KeyAscii)
    End Function

    ''' <summary>
    ''' Ten digits whose first is HMRC's modulus 11 check digit over the other nine, weighted 6, 7,
    ''' 8, 9, 10, 5, 4, 3, 2. A remainder giving 10 or 11 stands as 1 or 2.
    ''' </summary>
    Public Function ValidUTR(ByVal UTR As String, ByVal FieldName As String, ByRef Msg As String) As Boolean
        Dim T As String = Trim(UTR)
        If T Like "##########" Then
            Dim Weights() As Integer = {6, 7, 8, 9, 10, 5, 4, 3, 2}
            Dim Sum As Integer = 0
            For i As Integer = 0 To 8
                Sum += Weights(i) * Val(T.Chars(i + 1))
            Next
            Dim Check As Integer = 11 - (Sum Mod 11)
            If Check > 9 Then Check -= 9
            If Val(T.Chars(0)) = Check Then Return True
        End If
        Msg = "Invalid " & FieldName & "."
        Return False
    End Function

    ''' <summary>
    ''' The amount with two decimals, "" for empty text.
    ''' </summary>
    Public Function FormatC(ByVal V As Object) As String
        If Trim(CStr(V)) = "" Then Return ""
        Return Format(CDecS(V), "0.00")
    End Function

    ''' <summary>
    ''' 0 for empty or non-numeric text.
    ''' </summary>
    Public Function CDecS(ByVal V As Object) As Decimal
        If IsNumeric(V) Then Return CDec(V)
        Return 0
    End Function

    Public Function SToB(ByVal S As String) As Boolean
        Return S = "yes"
    End Function

    ''' <summary>
    ''' Empties every text box and unselects every combo box, inside containers too.
    ''' </summary>
    Public Sub ClearForm(ByVal Parent As Control)
        For Each C As Control In Parent.Controls
            If TypeOf C Is TextBox Then
                C.Text = ""
            ElseIf TypeOf C Is ComboBox Then
                CType(C, ComboBox).SelectedIndex = -1
            Else
                ClearForm(C)
            End If
        Next
    End Sub

    Public Sub EnabTB(ByVal TB As TextBox, ByVal Flag As Boolean)
        TB.Enabled = Flag
    End Sub
End Module
