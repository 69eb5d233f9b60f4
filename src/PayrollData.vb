Imports System.Reflection
Imports Mono.Data.Sqlite
Imports VELROLIXDataClasses

Namespace Global.VELROLIXPayrollData
    ''' <summary>
    ''' The payroll database: an SQLite file. Table Payroll has ID and a column per Payroll field;
    ''' the rest of the payroll program writes the Payment and Submission rows that are counted here.
    ''' </summary>
    Public Class DataConnection
        Private ReadOnly m_Path As String
        ''' <summary>
        ''' The Payroll fields stored in columns of the same names, besides ID.
        ''' </summary>
        Private Shared ReadOnly Fields As FieldInfo() = Array.FindAll(GetType(Payroll).GetFields(), Function(F) F.Name <> "ID" And Not F.IsInitOnly)

        Public Sub New(ByVal Path As String)
            m_Path = Path
        End Sub

        ''' <summary>
        ''' Opens the file, creating the tables when they are absent.
        ''' </summary>
        Public Function Opencon() As ConnectionObj
            Dim Con As New SqliteConnection("Data Source=" & m_Path)
            Con.Open()
            Opencon = New ConnectionObj(Con)
            Cmd(Opencon, "CREATE TABLE IF NOT EXISTS Payroll (ID INTEGER PRIMARY KEY, " & String.Join(", ", Array.ConvertAll(Fields, Function(F) F.Name)) & ")").ExecuteNonQuery()
            Cmd(Opencon, "CREATE TABLE IF NOT EXISTS Payment (PayrollID INTEGER)").ExecuteNonQuery()
            Cmd(Opencon, "CREATE TABLE IF NOT EXISTS Submission (PayrollID INTEGER, SubmissionDate TEXT)").ExecuteNonQuery()
        End Function

        ''' <summary>
        ''' The values are bound in order as @p0, @p1 and so on.
        ''' </summary>
        Private Function Cmd(ByVal ConObj As ConnectionObj, ByVal SQL As String, ByVal ParamArray Values() As Object) As SqliteCommand
            Cmd = New SqliteCommand(SQL, ConObj.Con)
            For i As Integer = 0 To UBound(Values)
                Cmd.Parameters.AddWithValue("@p" & i, Values(i))
            Next
        End Function

        ''' <summary>
        ''' A blank Payroll with ID 0 when the ID is not stored.
        ''' </summary>
        Public Function GetPayroll(ByVal ID As Long, ByVal ConObj As ConnectionObj) As Payroll
            GetPayroll = New Payroll(DradeNia.misc.TestMode)
            Using R As SqliteDataReader = Cmd(ConObj, "SELECT * FROM Payroll WHERE ID = @p0", ID).ExecuteReader()
                If R.Read() Then
                    GetPayroll.ID = R("ID")
                    For Each F As FieldInfo In Fields
                        If Not IsDBNull(R(F.Name)) Then F.SetValue(GetPayroll, Convert.ChangeType(R(F.Name), F.FieldType))
                    Next
                End If
            End Using
        End Function

        ''' <summary>
        ''' Inserts a record whose ID is 0 or less and gives it the new ID; updates any other.
        ''' </summary>
        Public Sub SavePayroll(ByVal PRObj As Payroll, ByVal ConObj As ConnectionObj)
            Dim Values As New List(Of Object)(Array.ConvertAll(Fields, Function(F) F.GetValue(PRObj)))
            If PRObj.ID <= 0 Then
                Dim Names As String = String.Join(", ", Array.ConvertAll(Fields, Function(F) F.Name))
                Dim Params As String = String.Join(", ", Enumerable.Range(0, Fields.Length).Select(Function(i) "@p" & i))
                Cmd(ConObj, "INSERT INTO Payroll (" & Names & ") VALUES (" & Params & ")", Values.ToArray()).ExecuteNonQuery()
                PRObj.ID = Cmd(ConObj, "SELECT last_insert_rowid()").ExecuteScalar()
            Else
                Dim Sets As String = String.Join(", ", Enumerable.Range(0, Fields.Length).Select(Function(i) Fields(i).Name & " = @p" & i))
                Values.Add(PRObj.ID)
                Cmd(ConObj, "UPDATE Payroll SET " & Sets & " WHERE ID = @p" & Fields.Length, Values.ToArray()).ExecuteNonQuery()
            End If
        End Sub

        Public Sub DeletePayroll(ByVal PRObj As Payroll, ByVal ConObj As ConnectionObj)
            Cmd(ConObj, "DELETE FROM Payroll WHERE ID = @p0", PRObj.ID).ExecuteNonQuery()
        End Sub

        ''' <summary>
        ''' Refills the list with the payrolls whose name and PAYE reference contain the texts given,
        ''' ignoring case. Each row shows the name and the reference and is tagged with the ID as text.
        ''' </summary>
        Public Sub PopulatePRLv(ByVal LV As ListView, ByVal Name As String, ByVal PayeRef As String, ByVal ExcludeCeased As Boolean, ByVal ConObj As ConnectionObj)
            LV.Items.Clear()
            Using R As SqliteDataReader = Cmd(ConObj, "SELECT ID, payrollName, HMRCOfficeRef FROM Payroll WHERE instr(lower(payrollName), lower(@p0)) > 0 " &
                                              "AND instr(lower(HMRCOfficeRef), lower(@p1)) > 0 AND NOT (@p2 AND Ceased = 'yes')", Name, PayeRef, ExcludeCeased).ExecuteReader()
                While R.Read()
                    LV.Items.Add(New ListViewItem(New String() {R("payrollName"), R("HMRCOfficeRef")}) With {.Tag = CStr(R("ID"))})
                End While
            End Using
        End Sub

        ''' <summary>
        ''' Uses a connection of its own.
        ''' </summary>
        Public Function NoOfPayments(ByVal ID As Long) As Integer
            Dim ConObj As ConnectionObj = Opencon()
            Try
                Return Cmd(ConObj, "SELECT COUNT(*) FROM Payment WHERE PayrollID = @p0", ID).ExecuteScalar()
            Finally
                ConObj.Close()
            End Try
        End Function

        ''' <summary>
        ''' The submissions of that payroll dated on or after FromDate.
        ''' </summary>
        Public Function GetPRNoSubmitted(ByVal ID As Long, ByVal FromDate As Date, ByVal ConObj As ConnectionObj) As Integer
            Return Cmd(ConObj, "SELECT COUNT(*) FROM Submission WHERE PayrollID = @p0 AND SubmissionDate >= @p1", ID, Format(FromDate, "yyyy-MM-dd")).ExecuteScalar()
        End Function
    End Class

    Public Class ConnectionObj
        Friend ReadOnly Con As SqliteConnection

        Friend Sub New(ByVal fCon As SqliteConnection)
            Con = fCon
        End Sub

        Public Sub Close()
            Con.Close()
        End Sub
    End Class
End Namespace
