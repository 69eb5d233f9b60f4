Imports System.IO
Imports System.Windows.Forms
Imports DradeNia
Imports VELROLIXAdvancedSettings
Imports VELROLIXDataClasses
Imports VELROLIXPayrollData

''' <summary>
''' Starts the Payrolls form as a payroll program would: Example.exe [database file].
''' </summary>
Module Example
    Private DataCon As DataConnection
    Private DbPath As String

    Sub Main(ByVal Args() As String)
        DbPath = Path.GetFullPath(If(Args.Length > 0, Args(0), "Payrolls.db"))
        DataCon = New DataConnection(DbPath)
        Dim Today As Date = Date.Today
        Dim F As New Payrolls With {.DataCon = DataCon, .AdvSetting = New AdvSettings, .IsPayroll = True, .ShowCeased = True,
            .CurrentTaxYearStartDate = New Date(If(Today < New Date(Today.Year, 4, 6), Today.Year - 1, Today.Year), 4, 6),
            .ImpPayroll = AddressOf ImportPayrolls}
        F.ShowHideAL(True, Nothing)
        F.ImportPRBtn.Visible = True
        F.PrepForm()
        Application.Run(F)
    End Sub

    ''' <summary>
    ''' Saves a new payroll for each line of import.txt beside the database file, the line being its
    ''' name. True when any was saved.
    ''' </summary>
    Function ImportPayrolls() As Boolean
        Dim ImportFile As String = Path.Combine(Path.GetDirectoryName(DbPath), "import.txt")
        ImportPayrolls = False
        If Not File.Exists(ImportFile) Then Exit Function
        Dim ConObj As ConnectionObj = DataCon.Opencon()
        For Each Name As String In File.ReadAllLines(ImportFile)
            If Trim(Name) = "" Then Continue For
            Dim PRObj As New Payroll(False)
            PRObj.payrollName = Trim(Name)
            DataCon.SavePayroll(PRObj, ConObj)
            ImportPayrolls = True
        Next
        ConObj.Close()
    End Function
End Module
