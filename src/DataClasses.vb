Namespace Global.VELROLIXDataClasses
    ''' <summary>
    ''' One employer payroll scheme, as the Payrolls form edits it and DataConnection stores it.
    ''' Dates are held as yyyy-MM-dd text and yes/no flags as "yes" or "no". ID is 0 until saved.
    ''' </summary>
    Public Class Payroll
        Public ReadOnly TestMode As Boolean
        Public ID As Long
        Public DoNotSubmit As Boolean
        Public payrollName As String = ""
        Public HMRCOfficeName As String = ""
        Public HMRCOfficeNo As String = ""
        Public HMRCOfficeRef As String = ""
        Public TaxRef As String = ""
        Public SelfAssUnTaxRef As String = ""
        Public CorpTaxRef As String = ""
        Public senderType As String = ""
        Public SenderPassword As String = ""
        Public SenderID As String = ""
        Public ContactTtl As String = ""
        Public ContactFore1 As String = ""
        Public ContactFore2 As String = ""
        Public ContactSur As String = ""
        Public contactTelNo As String = ""
        Public empName As String = ""
        Public empAddress1 As String = ""
        Public empAddress2 As String = ""
        Public empAddress3 As String = ""
        Public empAddress4 As String = ""
        Public empPostcode As String = ""
        Public defDate As String = ""
        Public CurrTaxYrEndDate As String = ""
        Public DateCeased As String = ""
        Public Ceased As String = ""
        Public ALNotReq As String = ""
        Public SmallEmpStatRecRate As String = ""
        Public ALConCompLevyAll As String = ""

        Public Sub New(ByVal fTestMode As Boolean)
            TestMode = fTestMode
        End Sub
    End Class

    Public Class Delegates
        ''' <summary>
        ''' The caller's import routine; True when it imported any payroll.
        ''' </summary>
        Public Delegate Function ImportPayrolls() As Boolean
    End Class
End Namespace
