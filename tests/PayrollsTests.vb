Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports VELROLIXAdvancedSettings
Imports VELROLIXDataClasses
Imports VELROLIXPayrollData
Imports Xunit

''' <summary>
''' Drives the Payrolls form as the example joins it, on a temporary database. Message boxes are
''' answered with Answer and recorded as "caption|text" in Boxes.
''' </summary>
Public Class PayrollsTests
    Implements IDisposable
    ''' <summary>
    ''' Drives the Payrolls form against a temporary SQLite file, built the way the example program
    ''' builds it. A Windows Forms timer polls the open forms for message boxes, records their
    ''' caption and text in Boxes and closes each with Answer, so a test can click a button that
    ''' shows a modal box and carry on. Store, Stored and Execute read and write the file apart from
    ''' the form, to set up rows and check what a click saved. Open must run before any helper that
    ''' uses F. GetTempFileName leaves an empty file, which SQLite opens as an empty database and
    ''' Opencon then fills with tables.
    ''' </summary>
    Private ReadOnly DbPath As String = Path.GetTempFileName()
    Private ReadOnly DataCon As New DataConnection(DbPath)
    Private ReadOnly Boxes As New List(Of String)
    ''' <summary>
    ''' A Forms timer ticks on the UI message loop, and a modal MsgBox keeps that loop pumping, so
    ''' AnswerBoxes still runs while PerformClick is blocked on a box.
    ''' </summary>
    Private ReadOnly BoxTimer As New Timer With {.Interval = 50}
    ''' <summary>
    ''' OK closes plain message boxes; the delete tests set Yes or No to answer the confirmation.
    ''' </summary>
    Private Answer As DialogResult = DialogResult.OK
    Private F As Payrolls

    Public Sub New()
        ' xUnit builds a new instance for each test, so each test gets its own timer, file and
        ' Boxes.
        AddHandler BoxTimer.Tick, AddressOf AnswerBoxes
        BoxTimer.Start()
    End Sub

    Private Sub AnswerBoxes(ByVal sender As Object, ByVal e As EventArgs)
        ' A copy is taken because setting DialogResult closes the box, which changes OpenForms
        ' during the loop.
        For Each Box As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Box.GetType().Name = "MessageBoxForm" Then
                ' The box's text is read from a private field by reflection.
                Boxes.Add(Box.Text & "|" & Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box))
                ' Setting DialogResult ends the box's modal loop, and that value becomes what
                ' MsgBox returns to the form.
                Box.DialogResult = Answer
            End If
        Next
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test. The timer is stopped first so no tick runs against a
    ''' disposed form.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        BoxTimer.Dispose()
        If F IsNot Nothing Then F.Dispose()
        File.Delete(DbPath)
    End Sub

    ''' <summary>
    ''' The fixed start of 6 April 2026 is the date the delete test's submission dates are measured
    ''' against. F is kept so that Dispose and the other helpers reach the form opened last.
    ''' </summary>
    Private Function Open(Optional ByVal TestMode As Boolean = False) As Payrolls
        F = New Payrolls With {.DataCon = DataCon, .AdvSetting = New AdvSettings, .IsPayroll = True, .ShowCeased = True,
            .TestMode = TestMode, .CurrentTaxYearStartDate = New Date(2026, 4, 6)}
        F.ShowHideAL(True, Nothing)
        F.PrepForm()
        ' Show rather than Application.Run, so the test keeps control and drives the form call by
        ' call.
        F.Show()
        Return F
    End Function

    ''' <summary>
    ''' The payroll as stored, read through a new DataConnection on the same file.
    ''' </summary>
    Private Function Stored(ByVal ID As Long) As Payroll
        Dim D As New DataConnection(DbPath)
        Dim C As ConnectionObj = D.Opencon()
        ' GetPayroll returns a Payroll with ID 0 when no row has that ID, so the tests assert ID 0
        ' to prove nothing was stored.
        Stored = D.GetPayroll(ID, C)
        C.Close()
    End Function

    ''' <summary>
    ''' On a fresh file the records get IDs 1, 2 and so on in argument order. The tests rely on
    ''' this, for example "beta" as 1 and "Alpha" as 2.
    ''' </summary>
    Private Sub Store(ByVal ParamArray PRs() As Payroll)
        Dim C As ConnectionObj = DataCon.Opencon()
        For Each P As Payroll In PRs
            DataCon.SavePayroll(P, C)
        Next
        C.Close()
    End Sub

    ''' <summary>
    ''' Writes Payment and Submission rows as the rest of the payroll program would.
    ''' </summary>
    Private Sub Execute(ByVal SQL As String, ByVal ParamArray Values() As Object)
        ' Its own connection, bypassing DataConnection. The Payment and Submission tables must
        ' already exist, which they do once Opencon has run.
        Using Con As New SqliteConnection("Data Source=" & DbPath)
            Con.Open()
            Dim Cmd As New SqliteCommand(SQL, Con)
            ' With no values UBound gives -1 and the loop is skipped. The names match the @p0, @p1
            ' scheme of DataConnection.Cmd.
            For i As Integer = 0 To UBound(Values)
                Cmd.Parameters.AddWithValue("@p" & i, Values(i))
            Next
            Cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function Names() As String()
        ' The first column's texts in display order, so the result reflects both sorting and
        ' filtering.
        Return F.lvPayrolls.Items.Cast(Of ListViewItem).Select(Function(I) I.Text).ToArray()
    End Function

    Private Sub SelectRow(ByVal Name As String)
        ' First throws when no row has that name. Selecting a row is what makes the form save the
        ' touched record and load the chosen one.
        F.lvPayrolls.Items.Cast(Of ListViewItem).First(Function(I) I.Text = Name).Selected = True
    End Sub

    ''' <summary>
    ''' Calls the control's protected On... method, so the form's Handles wiring runs.
    ''' </summary>
    Private Sub Raise(ByVal C As Control, ByVal Method As String, ByVal E As EventArgs)
        ' GetMethod searches the runtime type, so it finds the protected On... method. That method
        ' raises the event, and the form's handlers run.
        C.GetType().GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(C, {E})
    End Sub

    ''' <summary>
    ''' The keys that the box lets through, as its KeyPress handler leaves them.
    ''' </summary>
    Private Function Typed(ByVal Box As TextBox, ByVal Keys As String) As String
        ' A key counts as typed only when the handler leaves Handled False, and it is appended as
        ' the handler left KeyChar. So "ab1\" typed into HMRCOfficeRef gives "AB1".
        Typed = ""
        For Each K As Char In Keys
            Dim E As New KeyPressEventArgs(K)
            Raise(Box, "OnKeyPress", E)
            If Not E.Handled Then Typed &= E.KeyChar
        Next
    End Function

    ''' <summary>
    ''' A payroll with no problems, contact included.
    ''' </summary>
    Private Sub FillValid()
        ' Only one of the two tax references may be given, so both are left empty here.
        F.payrollName.Text = "Acme"
        F.HMRCOfficeNo.Text = "123"
        F.HMRCOfficeRef.Text = "AB456"
        F.TaxRef.Text = "123PA12345678"
        F.SelfAssUnTaxRef.Text = ""
        F.CorpTaxRef.Text = ""
        F.SenderID.Text = "ID1"
        F.SenderPassword.Text = "pw1"
        F.ContactTtl.Text = "Mr"
        F.ContactFore1.Text = "John"
        F.ContactFore2.Text = ""
        F.ContactSur.Text = "Smith"
        F.contactTelNo.Text = "(01234) 567-890"
    End Sub

    ''' <summary>
    ''' Saves the valid payroll with the boxes given changed, and gives the problems message, or "".
    ''' </summary>
    Private Function Problems(ByVal ParamArray BoxesAndTexts() As Object) As String
        FillValid()
        ' The arguments come in pairs: a box, then its text. Problems(F.HMRCOfficeNo, "12") sets
        ' that box to "12" on top of the valid values.
        For i As Integer = 0 To UBound(BoxesAndTexts) Step 2
            BoxesAndTexts(i).Text = BoxesAndTexts(i + 1)
        Next
        Boxes.Clear()
        F.SaveBtn.PerformClick()
        ' Single throws when more than one box appeared, so each check also proves a save shows at
        ' most one message.
        Return If(Boxes.Count = 0, "", Boxes.Single())
    End Function

    <Fact>
    Public Sub OpenListsPayrollsByNameAndStartsNewRecord()
        Store(New Payroll(False) With {.payrollName = "beta"}, New Payroll(False) With {.payrollName = "Alpha"})
        Open()
        ' "Alpha" was stored second yet is listed first: the list is in name order, ignoring case.
        Assert.Equal({"Alpha", "beta"}, Names())
        ' The expected end is the 5 April on or after today. On 2026-04-05 that is 2026-04-05; on
        ' 2026-04-06 it is 2027-04-05.
        Dim YearEnd As New Date(Today.Year, 4, 5)
        If Today > YearEnd Then YearEnd = YearEnd.AddYears(1)
        Assert.Equal(Format(YearEnd, "dd/MM/yyyy"), F.currTaxYearEndDate.Text)
        Assert.Equal("", F.payrollName.Text)
        Assert.Equal(10, F.senderType.Items.Count)
        Assert.Equal("Acting in Capacity", F.senderType.Items(8))
    End Sub

    <Fact>
    Public Sub SaveButtonStoresTypedPayrollWithPasswordEncrypted()
        Open()
        FillValid()
        F.senderType.Text = "Agent"
        F.defDate.Text = "01/05/2026"
        F.empPostcode.Text = "AB1 2CD"
        F.SaveBtn.PerformClick()
        Assert.Empty(Boxes)
        Dim P As Payroll = Stored(1)
        ' The date is typed as dd/MM/yyyy but stored as yyyy-MM-dd.
        Assert.Equal({"Acme", "Agent", "2026-05-01", "AB1 2CD", "123PA12345678"}, {P.payrollName, P.senderType, P.defDate, P.empPostcode, P.TaxRef})
        Assert.False(P.DoNotSubmit)
        Assert.NotEqual("pw1", P.SenderPassword)
        ' Another AdvSettings can decrypt because the key is shared and derived from a constant.
        ' The IV is read from the front of the stored text.
        Assert.Equal("pw1", New AdvSettings().StringDec(P.SenderPassword))
        ' With one payroll listed the form stays on it; with more it goes on to a new record.
        Assert.Equal({"Acme"}, Names())
        Assert.Equal("Acme", F.payrollName.Text)
        F.AddNewBtn.PerformClick()
        FillValid()
        F.payrollName.Text = "Bolt"
        F.SaveBtn.PerformClick()
        ' ID 2 exists only if the second save inserted a new row rather than updating Acme.
        Assert.Equal(2, Stored(2).ID)
        Assert.Equal({"Acme", "Bolt"}, Names())
        Assert.Equal("", F.payrollName.Text)
        Assert.Empty(Boxes)
    End Sub

    <Fact>
    Public Sub SaveWithoutNameIsRefused()
        Open()
        F.HMRCOfficeName.Text = "Office"
        F.SaveBtn.PerformClick()
        Assert.Equal("Invalid Value|Please enter a payroll name.", Boxes.Single())
        Assert.Equal(0, Stored(1).ID)
    End Sub

    <Fact>
    Public Sub SaveWithProblemsStoresFlaggedRecordAndListsEveryProblem()
        ' "Other" takes ID 1, so the form's record becomes 2.
        Store(New Payroll(False) With {.payrollName = "Other"})
        Open()
        F.payrollName.Text = "Acme"
        F.HMRCOfficeNo.Text = "12"
        F.contactTelNo.Text = "abc"
        F.SaveBtn.PerformClick()
        Dim Msg As String = Boxes.Single()
        ' All problems arrive in one box, under a caption padded with three spaces.
        Assert.StartsWith("   Invalid Values|", Msg)
        For Each Problem As String In {"Invalid HMRC Office Number.", "Invalid PAYE reference.", "Invalid Employer Accounts Office Reference.",
                                       "Missing Sender ID.", "Missing Sender Password.", "Invalid Telephone Number."}
            Assert.Contains(Problem, Msg)
        Next
        Dim P As Payroll = Stored(2)
        ' A record with problems is still saved, but with DoNotSubmit set. Its empty SenderID is
        ' stored as "" because StringEnc leaves "" as "".
        Assert.True(P.DoNotSubmit)
        Assert.Equal("", P.SenderID)
        Assert.Equal({"Acme", "12", ""}, {F.payrollName.Text, F.HMRCOfficeNo.Text, F.SenderID.Text})
    End Sub

    <Fact>
    Public Sub ValidationFindsEachProblem()
        Open()
        Assert.Equal("", Problems())
        Assert.Contains("Invalid HMRC Office Number.", Problems(F.HMRCOfficeNo, "12"))
        Assert.Contains("Invalid PAYE reference.", Problems(F.HMRCOfficeRef, " "))
        Assert.Equal("", Problems(F.TaxRef, "123PA1234567X"))
        Assert.Equal("", Problems(F.TaxRef, "848I445"))
        Assert.Contains("Invalid Employer Accounts Office Reference.", Problems(F.TaxRef, "848I446"))
        ' These results agree with ValidUTR's rule. For 3282497350 the weighted sum of
        ' 2,8,2,4,9,7,3,5,0 is 272, and 272 mod 11 is 8. 11 - 8 = 3, which matches the first
        ' digit.
        Assert.Equal("", Problems(F.SelfAssUnTaxRef, "3282497350"))
        ' Here the weighted sum of 9,5,5,8,3,9,6,6,1 is 320, and 320 mod 11 is 1. 11 - 1 = 10,
        ' which becomes 1, and that does not match the leading 2.
        Assert.Contains("Invalid Self Assessment Unique Tax Reference.", Problems(F.SelfAssUnTaxRef, "2955839661"))
        ' The same nine digits give check 1, so a leading 1 passes. The nine-digit value on the
        ' next line fails the ten-digit pattern.
        Assert.Equal("", Problems(F.CorpTaxRef, "1955839661"))
        Assert.Contains("Invalid Corporation Tax Reference.", Problems(F.CorpTaxRef, "195583966"))
        ' Two valid references are still refused together.
        Assert.Contains("Only the Self Assessment Unique Tax Reference or the Corporation Tax Reference can be entered.",
                        Problems(F.SelfAssUnTaxRef, "3282497350", F.CorpTaxRef, "1955839661"))
        Assert.Contains("Missing Sender ID.", Problems(F.SenderID, ""))
        Assert.Contains("Missing Sender Password.", Problems(F.SenderPassword, " "))
        Assert.Contains("Invalid Title.", Problems(F.ContactTtl, "M1"))
        Assert.Contains("Invalid Title.", Problems(F.ContactTtl, "Major"))
        Assert.Contains("Invalid Forename 1.", Problems(F.ContactFore1, "J0hn"))
        Assert.Contains("Invalid Forename 2.", Problems(F.ContactFore2, "J@"))
        Assert.Contains("Invalid Surname.", Problems(F.ContactSur, "Sm!th"))
        Assert.Contains("Invalid Telephone Number.", Problems(F.contactTelNo, "0123x"))
        Assert.Contains("A forename is required if the surname is supplied", Problems(F.ContactFore1, ""))
        Assert.Contains("Surname is required if a forename is supplied", Problems(F.ContactSur, ""))
    End Sub

    <Fact>
    Public Sub SelectingPayrollSavesTouchedRecordThenLoadsIt()
        Open()
        FillValid()
        F.senderType.Text = "Agent"
        ' Acme becomes ID 1 and Bolt ID 2. With two payrolls listed, saving Bolt moves the form on
        ' to a new blank record.
        F.SaveBtn.PerformClick()
        F.AddNewBtn.PerformClick()
        FillValid()
        F.payrollName.Text = "Bolt"
        F.SenderID.Text = "ID2"
        F.SaveBtn.PerformClick()
        SelectRow("Acme")
        Assert.Equal({"ID1", "pw1", "Agent"}, {F.SenderID.Text, F.SenderPassword.Text, F.senderType.Text})
        F.payrollName.Text = "Acme Two"
        SelectRow("Bolt")
        Assert.Equal({"ID2", ""}, {F.SenderID.Text, F.senderType.Text})
        ' Acme's edited name was saved when the selection moved away from it.
        Assert.Equal("Acme Two", Stored(1).payrollName)
        ' The blank record left after saving Bolt was never touched, so selecting Acme did not
        ' store it.
        Assert.Equal(0, Stored(3).ID)
        Assert.Equal({"Acme Two", "Bolt"}, Names())
        ' A new record is listed once saved, whichever column the list is sorted on.
        F.AddNewBtn.PerformClick()
        FillValid()
        F.payrollName.Text = "Cole"
        ' Every row has reference AB456, so sorting on column 1 leaves ties in no set order. The
        ' names are therefore sorted before they are compared.
        Raise(F.lvPayrolls, "OnColumnClick", New ColumnClickEventArgs(1))
        SelectRow("Acme Two")
        Assert.Equal({"Acme Two", "Bolt", "Cole"}, Names().OrderBy(Function(N) N))
        SelectRow("Bolt")
        ' A refused save keeps the current record on the form and in the list's selection.
        F.payrollName.Text = ""
        SelectRow("Acme Two")
        ' Emptying Bolt's name makes the save refuse, and the selection change is undone.
        Assert.Equal("Invalid Value|Please enter a payroll name.", Boxes.Single())
        Assert.Equal("ID2", F.SenderID.Text)
        Assert.Equal("2", F.lvPayrolls.SelectedItems(0).Tag)
    End Sub

    <Fact>
    Public Sub FindFiltersByNameReferenceAndCeased()
        Store(New Payroll(False) With {.payrollName = "Alpha Ltd", .HMRCOfficeRef = "AB1"},
              New Payroll(False) With {.payrollName = "Beta", .HMRCOfficeRef = "CD2"},
              New Payroll(False) With {.payrollName = "Gone", .HMRCOfficeRef = "CD3", .Ceased = "yes"})
        Open()
        ' chkECS starts checked, so the ceased payroll is excluded from the list.
        Assert.Equal({"Alpha Ltd", "Beta"}, Names())
        F.findPName.Text = "ALP"
        F.Find.PerformClick()
        ' The match is a case-insensitive substring test, so "ALP" finds "Alpha Ltd".
        Assert.Equal({"Alpha Ltd"}, Names())
        F.findPName.Text = ""
        F.findPRef.Text = "cd"
        ' Enter in the reference box runs the same search as the Find button. "cd" matches CD2 and
        ' CD3, but CD3 is ceased.
        Raise(F.findPRef, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal({"Beta"}, Names())
        F.chkECS.Checked = False
        F.Find.PerformClick()
        Assert.Equal({"Beta", "Gone"}, Names())
    End Sub

    <Fact>
    Public Sub ColumnClickSortsAndSecondClickReverses()
        Store(New Payroll(False) With {.payrollName = "b", .HMRCOfficeRef = "X1"},
              New Payroll(False) With {.payrollName = "A", .HMRCOfficeRef = "Z3"},
              New Payroll(False) With {.payrollName = "c", .HMRCOfficeRef = "Y2"})
        Open()
        ' The list opens ascending by name.
        Assert.Equal({"A", "b", "c"}, Names())
        ' Clicking the column already sorted on reverses it.
        Raise(F.lvPayrolls, "OnColumnClick", New ColumnClickEventArgs(0))
        Assert.Equal({"c", "b", "A"}, Names())
        ' A new column starts ascending: X1, Y2, Z3 gives b, c, A.
        Raise(F.lvPayrolls, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal({"b", "c", "A"}, Names())
        ' A second click on that column gives descending order.
        Raise(F.lvPayrolls, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal({"A", "c", "b"}, Names())
    End Sub

    <Fact>
    Public Sub DeleteRemovesPayrollUnlessRefusedOrSubmittedThisYear()
        Store(New Payroll(False) With {.payrollName = "A"}, New Payroll(False) With {.payrollName = "B"}, New Payroll(False) With {.payrollName = "C"})
        Open()
        SelectRow("B")
        ' Answering No keeps B.
        Answer = DialogResult.No
        F.DeleteBtn.PerformClick()
        Assert.Equal(2, Stored(2).ID)
        ' Only B's submissions from CurrentTaxYearStartDate on would refuse it.
        Execute("INSERT INTO Submission (PayrollID, SubmissionDate) VALUES (@p0, @p1)", 2, "2026-04-05")
        ' This submission belongs to A, so it does not count against B.
        Execute("INSERT INTO Submission (PayrollID, SubmissionDate) VALUES (@p0, @p1)", 1, "2026-05-01")
        Answer = DialogResult.Yes
        F.DeleteBtn.PerformClick()
        Assert.Equal(0, Stored(2).ID)
        Assert.Equal({"A", "C"}, Names())
        ' After the delete the form loads C, the row now where B was.
        Assert.Equal("C", F.payrollName.Text)
        ' A submission dated exactly on the start date counts, because the comparison is >=.
        Execute("INSERT INTO Submission (PayrollID, SubmissionDate) VALUES (@p0, @p1)", 3, "2026-04-06")
        Boxes.Clear()
        F.DeleteBtn.PerformClick()
        Assert.StartsWith("   Delete Payroll|Cannot delete this payroll", Boxes.Last())
        Assert.Equal(3, Stored(3).ID)
        ' A record never saved is dropped without a question, and the first row is loaded.
        F.AddNewBtn.PerformClick()
        F.payrollName.Text = "Draft"
        Boxes.Clear()
        ' The draft has no ID, so it is dropped without asking.
        F.DeleteBtn.PerformClick()
        Assert.Empty(Boxes)
        Assert.Equal("A", F.payrollName.Text)
        Assert.Equal(0, Stored(4).ID)
    End Sub

    <Fact>
    Public Sub TaxYearEndDateChangeIsRefusedOnlyWithPayments()
        Open()
        ' This payment is for ID 2, which does not exist yet. It shows that only the edited
        ' payroll's own payments block the change.
        Execute("INSERT INTO Payment (PayrollID) VALUES (@p0)", 2)
        FillValid()
        F.SaveBtn.PerformClick()
        F.currTaxYearEndDate.Text = "05/04/2030"
        F.SaveBtn.PerformClick()
        Assert.Equal("2030-04-05", Stored(1).CurrTaxYrEndDate)
        Execute("INSERT INTO Payment (PayrollID) VALUES (@p0)", 1)
        F.payrollName.Text = "Acme Two"
        ' Once a payment exists other fields still save; only the year end date is locked.
        F.SaveBtn.PerformClick()
        Assert.Equal("Acme Two", Stored(1).payrollName)
        F.currTaxYearEndDate.Text = "05/04/2031"
        F.SaveBtn.PerformClick()
        Assert.Equal("Invalid Value|The current tax year end date cannot be updated as payments exist for this payroll", Boxes.Single())
        Assert.Equal("2030-04-05", Stored(1).CurrTaxYrEndDate)
    End Sub

    <Fact>
    Public Sub ImportSavesCurrentRecordThenRunsRoutineAndRefreshes()
        Open()
        F.ImportPRBtn.Visible = True
        ' The routine stores through its own connection. The later list shows it is re-read after
        ' the routine runs.
        F.ImpPayroll = Function()
                           Store(New Payroll(False) With {.payrollName = "Imported"})
                           Return True
                       End Function
        F.HMRCOfficeName.Text = "Office"
        F.ImportPRBtn.PerformClick()
        Assert.Equal("Invalid Value|Please enter a payroll name.", Boxes.Single())
        ' Nothing is stored, not even "Imported". So a refused save of the current record stops
        ' the routine from running.
        Assert.Equal(0, Stored(1).ID)
        F.payrollName.Text = "Current"
        F.ImportPRBtn.PerformClick()
        ' The current record saves first and takes ID 1; the routine's payroll takes ID 2.
        Assert.Equal({"Current", "Imported"}, {Stored(1).payrollName, Stored(2).payrollName})
        Assert.Equal({"Current", "Imported"}, Names())
        Assert.Equal("", F.payrollName.Text)
    End Sub

    <Fact>
    Public Sub CeasedSchemeAndItsDateAreStoredAndLoaded()
        Open()
        Assert.True(F.DateCeased.ReadOnly)
        ' Ceased payrolls must stay listed, or SelectRow("Acme") below would find no row.
        F.chkECS.Checked = False
        FillValid()
        F.Ceased.Checked = True
        Assert.False(F.DateCeased.ReadOnly)
        F.DateCeased.Text = "31/01/2026"
        F.SaveBtn.PerformClick()
        Assert.Equal({"yes", "2026-01-31"}, {Stored(1).Ceased, Stored(1).DateCeased})
        F.AddNewBtn.PerformClick()
        SelectRow("Acme")
        Assert.True(F.Ceased.Checked)
        Assert.Equal("31/01/2026", F.DateCeased.Text)
        F.Ceased.Checked = False
        ' Clearing Ceased empties the date, and the save below stores "no" with an empty date.
        Assert.Equal("", F.DateCeased.Text)
        F.SaveBtn.PerformClick()
        Assert.Equal({"no", ""}, {Stored(1).Ceased, Stored(1).DateCeased})
    End Sub

    <Fact>
    Public Sub ApprenticeshipLevyIsStoredAndLoaded()
        Open()
        FillValid()
        F.ALConCompLA.Text = "15000"
        F.chkNotReqAL.Checked = True
        F.chkSmallEmpStatRecRate.Checked = True
        F.SaveBtn.PerformClick()
        Dim P As Payroll = Stored(1)
        ' The amount is stored with two decimals and the ticks as "yes".
        Assert.Equal({"15000.00", "yes", "yes"}, {P.ALConCompLevyAll, P.ALNotReq, P.SmallEmpStatRecRate})
        F.AddNewBtn.PerformClick()
        Assert.Equal("", F.ALConCompLA.Text)
        SelectRow("Acme")
        Assert.Equal("15000.00", F.ALConCompLA.Text)
        Assert.True(F.chkNotReqAL.Checked)
        Assert.True(F.chkSmallEmpStatRecRate.Checked)
    End Sub

    <Fact>
    Public Sub CloseSavesTouchedRecordAndStaysOpenWhenRefused()
        Open()
        ' An untouched new record closes without saving anything.
        F.Close()
        Assert.True(F.IsDisposed)
        Assert.Equal(0, Stored(1).ID)
        Open()
        F.HMRCOfficeName.Text = "Office"
        ' A touched record without a name refuses the save, and the form stays open.
        F.Close()
        Assert.Equal("Invalid Value|Please enter a payroll name.", Boxes.Single())
        Assert.False(F.IsDisposed)
        F.payrollName.Text = "Acme"
        F.Close()
        Assert.True(F.IsDisposed)
        Assert.Equal("Acme", Stored(1).payrollName)
    End Sub

    <Fact>
    Public Sub TypingFiltersKeysAndDateBoxesFormatDates()
        Open()
        ' Characters not allowed in a file name are dropped from the payroll name.
        Assert.Equal("ab", Typed(F.payrollName, "a\/:*?""<>|b"))
        Assert.Equal("Tŷ Môn", Typed(F.empAddress1, "Tŷ Môn"))
        Assert.Equal("12", Typed(F.HMRCOfficeNo, "1a2"))
        Assert.Equal("3", Typed(F.SelfAssUnTaxRef, "3-"))
        Assert.Equal("4", Typed(F.CorpTaxRef, "x4"))
        ' Letters are raised to upper case and the backslash is dropped.
        Assert.Equal("AB1", Typed(F.HMRCOfficeRef, "ab1\"))
        Assert.Equal("P", Typed(F.TaxRef, "p\"))
        ' Like fNbr, the amount box lets through digits and a decimal point only.
        Assert.Equal("1.5", Typed(F.ALConCompLA, "1a.5"))
        For Each Box As TextBox In {F.defDate, F.currTaxYearEndDate, F.DateCeased}
            Box.Text = "5/4/2027"
            ' Date boxes are rewritten as dd/MM/yyyy on Validated, and text that is not a date is
            ' emptied.
            Raise(Box, "OnValidated", EventArgs.Empty)
            Assert.Equal("05/04/2027", Box.Text)
            Box.Text = "soon"
            Raise(Box, "OnValidated", EventArgs.Empty)
            Assert.Equal("", Box.Text)
        Next
        F.ALConCompLA.Text = "7.5"
        Raise(F.ALConCompLA, "OnValidating", New System.ComponentModel.CancelEventArgs())
        Assert.Equal("7.50", F.ALConCompLA.Text)
        F.ALConCompLA.Text = "abc"
        Raise(F.ALConCompLA, "OnValidating", New System.ComponentModel.CancelEventArgs())
        Assert.Equal("", F.ALConCompLA.Text)
    End Sub

    <Fact>
    Public Sub TestModeShowsPlaceholdersAndKeepsStoredCredentials()
        Open()
        FillValid()
        F.SaveBtn.PerformClick()
        F.Close()
        Open(TestMode:=True)
        ' In test mode the office and credential boxes are disabled.
        Assert.False(F.HMRCOfficeNo.Enabled Or F.HMRCOfficeRef.Enabled Or F.SenderID.Enabled Or F.SenderPassword.Enabled)
        SelectRow("Acme")
        Assert.Equal({"<TEST_SENDER_ID>", "<TEST_SENDER_PASSWORD>"}, {F.SenderID.Text, F.SenderPassword.Text})
        F.payrollName.Text = "Acme Test"
        F.SaveBtn.PerformClick()
        Dim P As Payroll = Stored(1)
        Assert.Equal("Acme Test", P.payrollName)
        ' Saving in test mode keeps the stored, encrypted real credentials; the placeholders are
        ' not saved.
        Assert.Equal({"ID1", "pw1"}, {New AdvSettings().StringDec(P.SenderID), New AdvSettings().StringDec(P.SenderPassword)})
    End Sub

    <Fact>
    Public Sub ShowPayrollCallsSelectAndLoad()
        Store(New Payroll(False) With {.payrollName = "A"}, New Payroll(False) With {.payrollName = "B"})
        Open()
        ' Selects the row tagged "2" and loads it.
        F.ShowPayroll(2)
        Assert.Equal({"2", "B"}, {F.lvPayrolls.SelectedItems(0).Tag, F.payrollName.Text})
        ' With no ID given, the first listed row is loaded.
        F.ShowPayrollV2()
        Assert.Equal("A", F.payrollName.Text)
        F.findPName.Text = "none"
        F.Find.PerformClick()
        ' With an empty list the form is cleared, but the year end box is still filled.
        F.ShowPayrollV2()
        Assert.Equal("", F.payrollName.Text)
        Assert.NotEqual("", F.currTaxYearEndDate.Text)
    End Sub
End Class
