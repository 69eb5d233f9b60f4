' Provides a Windows Forms editor for payroll records: a list view of payrolls beside a form of
' fields for the one record held in PRObj. PrepForm opens the connection, starts a new record and
' fills the list. Choosing a row runs ChkTouched, which auto-saves the record on the form before
' LoadData replaces PRObj and the fields. SavePRRec copies the fields back into PRObj, marks it
' DoNotSubmit when ProvideValid finds problems, and writes it through DataCon. DataCon, AdvSetting
' and any levy delegate from ShowHideAL must be set before PrepForm, and m_IsSaving and
' AllowLoading stop the save and load paths from re-entering each other.
Option Strict Off
Option Explicit On
Imports VELROLIXAdvancedSettings
Imports VELROLIXAdvancedSettings.AdvSettings
Imports VELROLIXPayrollData
Imports VELROLIXPayrollData.DataConnection
Imports VELROLIXDataClasses
Imports System.Text.RegularExpressions

Partial Public Class Payrolls
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' When True, InitNew fills in a default tax year end date and HasPayments checks for payments;
    ''' when False, neither happens.
    ''' </summary>
    Public IsPayroll As Boolean = False
    ''' <summary>
    ''' Called by the import button; when Nothing, the button does nothing.
    ''' </summary>
    Public ImpPayroll As Delegates.ImportPayrolls
    ''' <summary>
    ''' Cleared by DeleteBtn_Click while the list is rebuilt, so selection events fired meanwhile
    ''' neither load nor auto-save a record.
    ''' </summary>
    Private AllowLoading As Boolean = True
    ''' <summary>
    ''' Read by ShowCeasedFuctions on load and by PrepForm, so it must be set before the form is
    ''' shown.
    ''' </summary>
    Public ShowCeased As Boolean = False
    ''' <summary>
    ''' Set through ShowHideAL and asked for the highest allowed levy allowance for a tax year end
    ''' date text.
    ''' </summary>
    Protected m_MaxAppLevy As Dlg_MaxAppLevy
    Public Delegate Function Dlg_MaxAppLevy(ByVal DT As String) As Decimal
    ''' <summary>
    ''' Mirrors the visibility given to ShowHideAL; LoadData fills the levy fields only when it is
    ''' True.
    ''' </summary>
    Private ALVis As Boolean = False

    ''' <summary>
    ''' Asks the delegate for the limit, passing the current tax year end text. With no delegate or
    ''' an empty date it returns Nothing, which for a Decimal is zero.
    ''' </summary>
    Protected ReadOnly Property MaxAppLevy As Decimal
        Get
            If currTaxYearEndDate.Text = "" Or m_MaxAppLevy Is Nothing Then
                Return Nothing
            Else
                Return m_MaxAppLevy.Invoke(currTaxYearEndDate.Text)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Searches the list row by row for the row whose Tag equals ID; with Option Strict Off the Tag
    ''' object is compared as a string. Returns Nothing when no row matches, and the first match
    ''' when several do.
    ''' </summary>
    Default Public ReadOnly Property PayrollListItem(ByVal ID As String) As ListViewItem
        Get
            Dim i As Integer
            PayrollListItem = Nothing

            For i = 0 To lvPayrolls.Items.Count - 1
                If lvPayrolls.Items.Item(i).Tag = ID Then
                    PayrollListItem = lvPayrolls.Items.Item(i)
                    Exit For
                End If
            Next i
        End Get
    End Property
    ''' <summary>
    ''' Opened by PrepForm, passed to every DataCon call, and closed when the form closes.
    ''' </summary>
    Dim ConObj As ConnectionObj
    Public DataCon As DataConnection
    Public AdvSetting As AdvSettings
    ''' <summary>
    ''' The record currently on the form. An ID of zero or less means it has not been saved yet;
    ''' IsBlank and DeleteBtn_Click rely on that.
    ''' </summary>
    Dim PRObj As New Payroll(TestMode)
    ''' <summary>
    ''' Kept in a field so that PopLV can detach it and reattach it around a refill.
    ''' </summary>
    Dim lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' True while SaveBtn_Click runs. ChkTouched skips its auto-save then, so the AddNew that Save
    ''' calls does not save the same record a second time.
    ''' </summary>
    Private m_IsSaving As Boolean = False
    ''' <summary>
    ''' Set to the ID of the record after each save, and after each load chosen from the list.
    ''' </summary>
    Public Last_prID As Integer
    ''' <summary>
    ''' Reads and writes the shared misc.TestMode, so a change here affects every other user of
    ''' misc. In test mode the sender fields show fixed text and are not saved, and PrepForm passes
    ''' Not TestMode to EnabTB for four fields.
    ''' </summary>
    Public Property TestMode() As Boolean
        Get
            Return misc.TestMode
        End Get
        Set(ByVal Value As Boolean)
            misc.TestMode = Value
        End Set
    End Property

    Public Property RE_ECON() As String
        Get
            Return misc.RE_ECON
        End Get
        Set(ByVal Value As String)
            misc.RE_ECON = Value
        End Set
    End Property
    Public Property CurrentTaxYearStartDate() As Date
        Get
            Return misc.CurrentTaxYearStartDate
        End Get
        Set(ByVal Value As Date)
            misc.CurrentTaxYearStartDate = Value
        End Set
    End Property

    Public Property AppDataPath() As String
        Get
            Return DropDownData.AppDataPath
        End Get
        Set(ByVal Value As String)
            DropDownData.AppDataPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Releases the connection opened in PrepForm. This runs only after FormClosing has had the
    ''' chance to cancel the close.
    ''' </summary>
    Private Sub Payrolls_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ConObj.Close()
    End Sub
    ''' <summary>
    ''' Sets up ceased controls, then installs the column sorter and sorts by the first column
    ''' ascending. Any error goes to Errhandling.DispErr instead of stopping the load.
    ''' </summary>
    Private Sub Payrolls_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo L0
        ShowCeasedFuctions()
        lvwColumnSorter = New ListViewColumnSorter
        lvPayrolls.ListViewItemSorter = lvwColumnSorter
        lvwColumnSorter.SortColumn = 0
        lvwColumnSorter.Order = SortOrder.Ascending
        lvPayrolls.Sort()
        Exit Sub
L0:
        Errhandling.DispErr()
    End Sub
    Private Sub AddNewBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddNewBtn.Click
        AddNew()
    End Sub
    Private Sub CloseBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CloseBtn.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The m_IsSaving flag blocks a second save while one is running. It is cleared on both the
    ''' normal and the error path, so a failed save does not leave ChkTouched skipping auto-saves.
    ''' </summary>
    Private Sub SaveBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveBtn.Click
        On Error GoTo L0
        If m_IsSaving Then Exit Sub
        m_IsSaving = True

        Save()
        m_IsSaving = False
        Exit Sub
L0:
        m_IsSaving = False
        DispErr()
    End Sub

    ''' <summary>
    ''' Runs on each selection change through lvPayrolls_SelectedIndexChanged. It does nothing when
    ''' the row is the record already loaded, or while AllowLoading is False.
    ''' </summary>
    Private Sub lvPayrolls_ItemClick(ByVal Item As ListViewItem)
        ' Tags are strings, so they go through Val. When the auto-save is refused, the list
        ' selection is moved back to the record still on the form.
        If Val(Item.Tag) <> PRObj.ID And AllowLoading Then
            ' ChkTouched auto-saves the record on the form first. The chosen record is loaded only
            ' when that succeeds or nothing needed saving.
            If ChkTouched() Then
                LoadData(Val(Item.Tag))
                Last_prID = PRObj.ID
            Else
                ' A new record that was never saved has ID 0 and no row to move back to, so the
                ' selection is left as it is.
                If PRObj.ID > 0 Then
                    misc.setLVByData(lvPayrolls, PRObj.ID)
                End If
            End If
        End If
    End Sub

    Private Sub lvPayrolls_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvPayrolls.ColumnClick
        ' Determine whether the column is the same as the last column clicked.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        lvPayrolls.Sort()
    End Sub

    ''' <summary>
    ''' Closing auto-saves a non-blank record. If the save is refused for a missing name or a locked
    ''' tax year end date, the close is cancelled so the edits are not lost.
    ''' </summary>
    Private Sub Payrolls_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not IsBlank Then
            If Not AutoSave() Then e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Swallows any character in X, which includes backslash, by turning the key into character 0
    ''' and marking it handled. Typing "?" leaves the name unchanged, while "A" passes through.
    ''' </summary>
    Private Sub payrollName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles payrollName.KeyPress
        Dim KeyAscii As Integer = AscW(eventArgs.KeyChar)

        Dim X() As Char = {"\", "/", ":", "*", "?", """", "<", ">", "|"}
        If InCharArr(X, eventArgs.KeyChar) Then
            KeyAscii = 0
        End If

        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Array.Exists needs a predicate with one argument, so the character to find is held in a
    ''' CharMatcher instance whose Comp method compares against it.
    ''' </summary>
    Private Function InCharArr(ByVal A() As Char, ByVal C As Char) As Boolean
        Dim ClassInst As New CharMatcher(C)
        InCharArr = Array.Exists(A, AddressOf ClassInst.Comp)
    End Function

    Private Class CharMatcher
        Public C As Char
        Sub New(ByVal fC As Char)
            C = fC
        End Sub
        Function Comp(ByVal F As Char) As Boolean
            Comp = (F = C)
        End Function
    End Class
    ''' <summary>
    ''' A backslash becomes character 0 and the key is swallowed; every other key passes unchanged.
    ''' The sender, contact and address handlers below follow the same rule.
    ''' </summary>
    Private Sub HMRCOfficeName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles HMRCOfficeName.KeyPress
        Dim KeyAscii As Integer = AscW(eventArgs.KeyChar)
        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' After the backslash check, misc.fNbrI decides which keys pass, and a zero from it swallows
    ''' the key.
    ''' </summary>
    Private Sub HMRCOfficeNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles HMRCOfficeNo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If

        KeyAscii = misc.fNbrI(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Pressing Enter in either search box refreshes the list with the current filters.
    ''' </summary>
    Private Sub findPRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles findPName.KeyDown, findPRef.KeyDown
        If e.KeyData = Keys.Enter Then PopLV()
    End Sub
    ''' <summary>
    ''' Upper-cases every character typed in the PAYE reference and in the reference search box, and
    ''' swallows a backslash.
    ''' </summary>
    Private Sub HMRCOfficeRef_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles HMRCOfficeRef.KeyPress, findPRef.KeyPress
        eventArgs.KeyChar = UCase(eventArgs.KeyChar)

        If eventArgs.KeyChar = "\" Then
            eventArgs.KeyChar = Chr(0)
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Upper-cases the accounts office reference as it is typed, which suits the capital letters
    ''' its ValidateTB pattern requires.
    ''' </summary>
    Private Sub TaxRef_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TaxRef.KeyPress
        eventArgs.KeyChar = UCase(eventArgs.KeyChar)

        If eventArgs.KeyChar = "\" Then
            eventArgs.KeyChar = Chr(0)
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub SenderID_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles SenderID.KeyPress
        Dim KeyAscii As Integer = AscW(eventArgs.KeyChar)

        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Only backslash is blocked here. Outside test mode SavePRRec encrypts the text before it is
    ''' stored.
    ''' </summary>
    Private Sub SenderPassword_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles SenderPassword.KeyPress
        Dim KeyAscii As Integer = AscW(eventArgs.KeyChar)
        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub ContactTtl_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ContactTtl.KeyPress
        Dim KeyAscii As Integer = AscW(eventArgs.KeyChar)
        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub ContactFore1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ContactFore1.KeyPress
        Dim KeyAscii As Integer = AscW(eventArgs.KeyChar)
        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub ContactFore2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ContactFore2.KeyPress
        Dim KeyAscii As Integer = AscW(eventArgs.KeyChar)
        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub ContactSur_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ContactSur.KeyPress
        Dim KeyAscii As Integer = AscW(eventArgs.KeyChar)
        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub ContactTelNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles contactTelNo.KeyPress
        Dim KeyAscii As Integer = AscW(eventArgs.KeyChar)
        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub ECON_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Integer = AscW(UCase(eventArgs.KeyChar))
        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' misc.fNbrI decides which keys remain, and a zero result swallows the key. The finished text
    ''' is checked later with misc.ValidUTR.
    ''' </summary>
    Private Sub SelfAssUnTaxRef_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles SelfAssUnTaxRef.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If
        KeyAscii = misc.fNbrI(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub CorpTaxRef_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CorpTaxRef.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If
        KeyAscii = misc.fNbrI(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Shared by the employer name, address and postcode boxes; only backslash is blocked.
    ''' </summary>
    Private Sub Address_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles empAddress4.KeyPress, empAddress3.KeyPress, empAddress2.KeyPress, empAddress1.KeyPress, empPostcode.KeyPress, empName.KeyPress
        Dim KeyAscii As Integer = AscW(eventArgs.KeyChar)
        If eventArgs.KeyChar = "\" Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The explicit save path. It needs a name and an unlocked tax year end date, then writes the
    ''' record. When ProvideValid flagged problems (DoNotSubmit), the same record is reloaded so the
    ''' user can correct it. Otherwise the form moves on to a new blank record, unless the list
    ''' holds exactly one payroll, in which case the saved one stays on screen.
    ''' </summary>
    Private Function Save(Optional ByRef NoCls As Boolean = False) As Boolean
        Dim delPRRec As Boolean
        Save = False
        If Trim(payrollName.Text) = "" Then
            MsgBox("Please enter a payroll name.", MsgBoxStyle.Exclamation, "Invalid Value")
            Exit Function
        End If
        ' Checked before anything is written, so a refused date change leaves the stored record
        ' untouched.
        If HasPayments() Then
            MsgBox("The current tax year end date cannot be updated as payments exist for this payroll", MsgBoxStyle.Exclamation, "Invalid Value")
            Exit Function
        End If
        ' SavePRRec runs ProvideValid, so DoNotSubmit must be read after it and before LoadData or
        ' AddNew replaces PRObj.
        SavePRRec()
        delPRRec = PRObj.DoNotSubmit
        ' The list is refreshed before AddNew or LoadData so that the saved name and reference
        ' appear in it.
        PopLV()
        Last_prID = PRObj.ID
        If delPRRec Then
            LoadData(Last_prID)
        Else
            If lvPayrolls.Items.Count <> 1 Then
                ' AddNew goes through ChkTouched, which returns at once because SaveBtn_Click
                ' still has m_IsSaving set.
                AddNew()
            End If
        End If
        Save = True
    End Function
    ''' <summary>
    ''' Applies only in payroll mode. An unchanged tax year end date, compared in stored yyyy-MM-dd
    ''' form, returns False without a query. A changed date returns True once DataCon reports at
    ''' least one payment for the record.
    ''' </summary>
    Private Function HasPayments() As Boolean
        HasPayments = False
        If IsPayroll Then
            If PRObj.CurrTaxYrEndDate = Trim(FormatStoredDate(currTaxYearEndDate.Text)) Then Exit Function
            If DataCon.NoOfPayments(PRObj.ID) > 0 Then HasPayments = True
        End If
    End Function
    ''' <summary>
    ''' Copies every field into PRObj, trimming text and turning display dates into yyyy-MM-dd, then
    ''' writes the record. Check boxes are stored as the strings "yes" or "no".
    ''' </summary>
    Private Sub SavePRRec()


        PRObj.payrollName = Trim(payrollName.Text) 'String
        PRObj.HMRCOfficeName = Trim(HMRCOfficeName.Text) 'String
        PRObj.HMRCOfficeNo = Trim(HMRCOfficeNo.Text) 'String
        PRObj.HMRCOfficeRef = Trim(HMRCOfficeRef.Text) 'String
        PRObj.TaxRef = Trim(TaxRef.Text) 'String
        PRObj.SelfAssUnTaxRef = Trim(SelfAssUnTaxRef.Text) 'String
        PRObj.CorpTaxRef = Trim(CorpTaxRef.Text) 'String
        PRObj.senderType = Trim(senderType.Text) 'String
        ' In test mode the sender password and ID keep whatever PRObj already holds, so the fixed
        ' text shown on the form is never saved.
        If Not TestMode Then PRObj.SenderPassword = AdvSetting.StringEnc(Trim(SenderPassword.Text)) 'String 'String encryption / decryption functions are in the advanced settings file
        If Not TestMode Then PRObj.SenderID = AdvSetting.StringEnc(Trim(SenderID.Text)) 'String
        PRObj.ContactTtl = Trim(ContactTtl.Text) 'String
        PRObj.ContactFore1 = Trim(ContactFore1.Text) 'String
        PRObj.ContactFore2 = Trim(ContactFore2.Text) 'String
        PRObj.ContactSur = Trim(ContactSur.Text) 'String
        PRObj.contactTelNo = Trim(contactTelNo.Text) 'String
        PRObj.empName = Trim(empName.Text) 'String
        PRObj.empAddress1 = Trim(empAddress1.Text) 'String
        PRObj.empAddress2 = Trim(empAddress2.Text) 'String
        PRObj.empAddress3 = Trim(empAddress3.Text) 'String
        PRObj.empAddress4 = Trim(empAddress4.Text) 'String
        PRObj.empPostcode = Trim(empPostcode.Text) 'String
        PRObj.defDate = Trim(FormatStoredDate(defDate.Text)) 'Date
        PRObj.CurrTaxYrEndDate = Trim(FormatStoredDate(currTaxYearEndDate.Text))
        ' Levy values are written only while the field is shown, so a hidden levy section leaves
        ' the stored values unchanged.
        If ALConCompLA.Visible Then
            PRObj.ALConCompLevyAll = FormatC(ALConCompLA.Text)
            If chkNotReqAL.Checked Then PRObj.ALNotReq = "yes" Else PRObj.ALNotReq = "no"
        End If
        If Ceased.Checked Then PRObj.Ceased = "yes" Else PRObj.Ceased = "no" 'String
        PRObj.DateCeased = Trim(FormatStoredDate(DateCeased.Text)) 'Date
        ' ProvideValid shows its own list of problems. The record is still saved, only flagged as
        ' not to be submitted.
        PRObj.DoNotSubmit = Not ProvideValid()
        If chkSmallEmpStatRecRate.Visible Then
            If chkSmallEmpStatRecRate.Checked Then PRObj.SmallEmpStatRecRate = "yes" Else PRObj.SmallEmpStatRecRate = "no" 'String
        End If
        DataCon.SavePayroll(PRObj, ConObj)
    End Sub
    ''' <summary>
    ''' The save used when switching records or closing. Returns False when the name is missing or
    ''' the tax year end date is locked, and callers then keep the current record on screen.
    ''' </summary>
    Private Function AutoSave(Optional ByRef NoCls As Boolean = False) As Boolean
        AutoSave = False
        If Not IsBlank Then
            If Trim(payrollName.Text) = "" Then
                MsgBox("Please enter a payroll name.", MsgBoxStyle.Exclamation, "Invalid Value")
                Exit Function
            End If
        End If
        If HasPayments() Then
            MsgBox("The current tax year end date cannot be updated as payments exist for this payroll", MsgBoxStyle.Exclamation, "Invalid Value")
            Exit Function
        End If
        ' The default date is turned into yyyy-MM-dd for the save and back to dd/MM/yyyy
        ' afterwards, so the box shows the display form again. CDate parses by the current
        ' culture; defDate_Validated has already cleared text that is not a date.
        If defDate.Text <> "" Then
            defDate.Text = Format(CDate(defDate.Text), "yyyy-MM-dd")
        End If
        SavePRRec()
        If defDate.Text <> "" Then
            defDate.Text = Format(CDate(defDate.Text), "dd/MM/yyyy")
        End If
        AutoSave = True
    End Function
    ''' <summary>
    ''' Replaces PRObj with the record fetched for id and fills every field from it; InitNew passes
    ''' 0 to start a new record. Dates are shown as dd/MM/yyyy, and "yes"/"no" strings become check
    ''' box states through SToB.
    ''' </summary>
    Public Sub LoadData(ByRef id As Long)
        PRObj = DataCon.GetPayroll(id, ConObj)

        payrollName.Text = PRObj.payrollName 'String
        HMRCOfficeName.Text = PRObj.HMRCOfficeName 'String
        HMRCOfficeNo.Text = PRObj.HMRCOfficeNo 'String
        HMRCOfficeRef.Text = PRObj.HMRCOfficeRef 'String
        TaxRef.Text = PRObj.TaxRef 'String
        SelfAssUnTaxRef.Text = PRObj.SelfAssUnTaxRef 'String
        CorpTaxRef.Text = PRObj.CorpTaxRef 'String
        ' FindStringExact returns -1 when the stored value is not in the list, which leaves no
        ' sender type selected.
        senderType.SelectedIndex = senderType.FindStringExact(PRObj.senderType) 'String

        ' In test mode fixed texts replace the sender credentials; otherwise the stored values are
        ' decrypted with AdvSetting.
        If TestMode Then
            SenderPassword.Text = "<TEST_SENDER_PASSWORD>"
            SenderID.Text = "<TEST_SENDER_ID>"
        Else
            SenderPassword.Text = AdvSetting.StringDec(PRObj.SenderPassword) 'String
            SenderID.Text = AdvSetting.StringDec(PRObj.SenderID) 'String
        End If

        ContactTtl.Text = PRObj.ContactTtl 'String
        ContactFore1.Text = PRObj.ContactFore1 'String
        ContactFore2.Text = PRObj.ContactFore2 'String
        ContactSur.Text = PRObj.ContactSur 'String
        contactTelNo.Text = PRObj.contactTelNo 'String
        empName.Text = PRObj.empName 'String
        empAddress1.Text = PRObj.empAddress1 'String
        empAddress2.Text = PRObj.empAddress2 'String
        empAddress3.Text = PRObj.empAddress3 'String
        empAddress4.Text = PRObj.empAddress4 'String
        empPostcode.Text = PRObj.empPostcode 'String
        defDate.Text = FormatDispDate(PRObj.defDate) 'Date
        currTaxYearEndDate.Text = FormatDispDate(PRObj.CurrTaxYrEndDate)
        DateCeased.Text = FormatDispDate(PRObj.DateCeased) 'Date
        Ceased.Checked = SToB(PRObj.Ceased) 'String
        ' The levy fields are filled only when ShowHideAL has shown them; otherwise they keep
        ' their previous text.
        If ALVis Then
            If PRObj.ALConCompLevyAll <> "" Then ALConCompLA.Text = FormatC(PRObj.ALConCompLevyAll) Else ALConCompLA.Text = ""
            chkNotReqAL.Checked = SToB(PRObj.ALNotReq) 'String
        End If

        chkSmallEmpStatRecRate.Checked = SToB(PRObj.SmallEmpStatRecRate)
    End Sub
    ''' <summary>
    ''' Turns any date text that CDate can parse into dd/MM/yyyy. Empty or unparseable text gives an
    ''' empty string rather than an error.
    ''' </summary>
    Function FormatDispDate(ByVal S As String) As String
        Try
            If S <> "" Then
                FormatDispDate = Format(CDate(S), "dd/MM/yyyy")
            Else
                FormatDispDate = ""
            End If
        Catch ex As Exception
            FormatDispDate = ""
        End Try
    End Function
    ''' <summary>
    ''' The overload for Date values; the String overload parses first and then calls this one.
    ''' </summary>
    Function FormatStoredDate(ByVal D As Date) As String
        FormatStoredDate = Format(D, "yyyy-MM-dd")
    End Function
    ''' <summary>
    ''' Parses the text with CDate and returns it as yyyy-MM-dd. Empty text gives an empty string.
    ''' Unparseable text shows the exception message and also gives an empty string, so the field is
    ''' saved blank.
    ''' </summary>
    Function FormatStoredDate(ByVal S As String) As String
        Try
            If S <> "" Then
                FormatStoredDate = FormatStoredDate(CDate(S))
            Else
                FormatStoredDate = ""
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            FormatStoredDate = ""
        End Try
    End Function
    ''' <summary>
    ''' Decides whether the current record may be left. Returns True without saving while a save is
    ''' running or when the form is blank, True after a successful auto-save, and False when
    ''' AutoSave refuses; callers proceed only on True.
    ''' </summary>
    Private Function ChkTouched() As Boolean
        ChkTouched = True
        If m_IsSaving Then
            Exit Function
        End If
        If IsBlank() Then Exit Function
        If AutoSave() Then
            Dim LI As ListViewItem
            ' After the save, the list row for this ID is brought up to date. When the list has no
            ' row for it yet, as for a record just saved for the first time, a new row is added.
            LI = misc.GetLVIByData(lvPayrolls, PRObj.ID)
            If Not LI Is Nothing Then
                LI.Tag = CStr(PRObj.ID)
                LI.SubItems(0).Text = PRObj.payrollName
                LI.SubItems(1).Text = PRObj.HMRCOfficeRef
            Else
                LI = lvPayrolls.Items.Add(PRObj.payrollName)
                LI.Tag = CStr(PRObj.ID)
                LI.Text = PRObj.payrollName
                LI.SubItems.Add(PRObj.HMRCOfficeRef)
            End If
        Else
            ChkTouched = False
        End If
    End Function
    ''' <summary>
    ''' A record with an ID is never blank. An unsaved one is blank only when every counted field is
    ''' empty. In test mode the office number, office reference and sender fields are not counted;
    ''' LoadData fills the sender fields with fixed text there, so a new test record would otherwise
    ''' never count as blank.
    ''' </summary>
    Private ReadOnly Property IsBlank() As Boolean
        Get
            Dim Y As Integer
            Y = 0
            IsBlank = True
            If PRObj.ID > 0 Then
                IsBlank = False
                Exit Property
            End If
            If payrollName.Text <> "" Then Y = Y + 1
            If HMRCOfficeName.Text <> "" Then Y = Y + 1
            If Not TestMode Then
                If HMRCOfficeNo.Text <> "" Then Y = Y + 1
                If HMRCOfficeRef.Text <> "" Then Y = Y + 1
            End If
            If TaxRef.Text <> "" Then Y = Y + 1
            If SelfAssUnTaxRef.Text <> "" Then Y = Y + 1
            If CorpTaxRef.Text <> "" Then Y = Y + 1
            If ContactFore2.Text <> "" Then Y = Y + 1
            If ContactSur.Text <> "" Then Y = Y + 1
            If ContactFore1.Text <> "" Then Y = Y + 1
            If ContactTtl.Text <> "" Then Y = Y + 1
            If contactTelNo.Text <> "" Then Y = Y + 1
            If Not TestMode Then
                If SenderPassword.Text <> "" Then Y = Y + 1
                If SenderID.Text <> "" Then Y = Y + 1
            End If
            If empName.Text <> "" Then Y = Y + 1
            If empAddress1.Text <> "" Then Y = Y + 1
            If empAddress2.Text <> "" Then Y = Y + 1
            If empAddress3.Text <> "" Then Y = Y + 1
            If empAddress4.Text <> "" Then Y = Y + 1
            If empPostcode.Text <> "" Then Y = Y + 1
            If defDate.Text <> "" Then Y = Y + 1
            If DateCeased.Text <> "" Then Y = Y + 1

            ' A new record with only a contact surname gives Y = 1, so the form is not blank, and
            ' leaving it triggers an auto-save.
            If Y > 0 Then IsBlank = False
        End Get
    End Property

    ''' <summary>
    ''' Starts a new blank record only after the current one has been saved or found blank.
    ''' </summary>
    Private Sub AddNew()
        If ChkTouched() Then
            ShowPayroll()
        End If
    End Sub
    ''' <summary>
    ''' Selects the row for ID and loads that record. The ItemClick call that follows finds the
    ''' row's ID equal to PRObj.ID and so does not load again.
    ''' </summary>
    Public Sub ShowPayroll(ByVal ID As Long)
        misc.setLVByData(lvPayrolls, ID)
        LoadData(ID)
        If lvPayrolls.SelectedItems.Count > 0 Then
            lvPayrolls_ItemClick(lvPayrolls.SelectedItems(0))
        End If
    End Sub
    ''' <summary>
    ''' ClearForm empties the controls before InitNew loads record 0 and sets the default tax year
    ''' end.
    ''' </summary>
    Public Sub ShowPayroll()
        ClearForm(Me)
        InitNew()
    End Sub
    ''' <summary>
    ''' Shows the first listed payroll, or a new blank record when the list is empty. Selecting the
    ''' row can itself raise SelectedIndexChanged; if that has already loaded the record, the
    ''' explicit ItemClick call does nothing.
    ''' </summary>
    Public Sub ShowPayrollV2()
        If lvPayrolls.Items.Count > 0 Then
            lvPayrolls.Items(0).Selected = True
            lvPayrolls_ItemClick(lvPayrolls.Items.Item(0))
        Else
            ClearForm(Me)
            InitNew()
        End If
    End Sub
    ''' <summary>
    ''' The sorter is detached while DataCon refills the list from the name and reference filters
    ''' and the ceased check box. It is then reattached and applied once, so rows are not sorted one
    ''' by one as they are added.
    ''' </summary>
    Private Sub PopLV()
        lvPayrolls.ListViewItemSorter = Nothing
        Me.DataCon.PopulatePRLv(Me.lvPayrolls, findPName.Text, findPRef.Text, chkECS.Checked, ConObj)
        lvPayrolls.ListViewItemSorter = lvwColumnSorter
        lvPayrolls.Sort()
    End Sub

    ''' <summary>
    ''' Checks the fields one at a time and stops at the first problem, showing its own message and
    ''' moving focus to that control. Returns True only when every check passes.
    ''' </summary>
    Private Function Validate_Renamed() As Boolean
        Dim MsgTM, MsgT As String
        MsgTM = ""
        Validate_Renamed = False

        If payrollName.Text = "" Then
            MsgBox("Please enter a payroll name", MsgBoxStyle.Exclamation, "   Missing Value")
            payrollName.Focus()
            Exit Function
        End If


        ' The Like pattern needs exactly three digits: "123" passes, while "12", "1234" and an
        ' empty box fail.
        If Not ValidateTB(HMRCOfficeNo, "[0-9][0-9][0-9]") Then
            MsgBox("Please enter a valid HMRC office number", MsgBoxStyle.Exclamation, "   Invalid Value")
            HMRCOfficeNo.Focus()
            Exit Function
        End If

        If HMRCOfficeRef.Text = "" Then
            MsgBox("Please enter an employer PAYE reference", MsgBoxStyle.Exclamation, "   Missing Value")
            HMRCOfficeRef.Focus()
            Exit Function
        End If

        ' Accepts 13 characters: three digits, P, a capital letter, seven digits, then a digit or
        ' X, e.g. "123PA12345678" or "123PA1234567X". The further strings contain no wildcards, so
        ' each matches only its own exact text.
        If Not ValidateTB(TaxRef, "[0-9][0-9][0-9]P[A-Z][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9X]",
                        "123AN64312", "1231739465", "123A6", "848I445", "951B7440") Then
            MsgBox("Please enter a valid employer accounts office reference. This should either be in the format ""999PX99999999"" or ""999PX9999999X"".", _
                       MsgBoxStyle.Exclamation, "   Invalid Value")
            TaxRef.Focus()
            Exit Function
        End If

        ' Only one of the two references may be given; leaving both empty is allowed.
        If SelfAssUnTaxRef.Text <> "" And CorpTaxRef.Text <> "" Then
            MsgBox("Please enter only the Self Assessment Unique Tax Reference or the Corporation Tax Reference.", MsgBoxStyle.Exclamation, "   Invalid Values")
            Exit Function
        End If

        If SelfAssUnTaxRef.Text <> "" Then
            If Not misc.ValidUTR(SelfAssUnTaxRef.Text, "Self Assessment Unique Tax Reference", MsgT) Then
                MsgTM = MsgTM & MsgT
                MsgBox(MsgTM, MsgBoxStyle.Exclamation, "   Invalid Value")
                SelfAssUnTaxRef.Focus()
                Exit Function
            End If
        End If

        If CorpTaxRef.Text <> "" Then
            If Not misc.ValidUTR(CorpTaxRef.Text, "Corporation Tax Reference", MsgT) Then
                MsgTM = MsgTM & MsgT
                MsgBox(MsgTM, MsgBoxStyle.Exclamation, "   Invalid Value")
                CorpTaxRef.Focus()
                Exit Function
            End If
        End If

        If SenderID.Text = "" Then
            MsgBox("Please enter a valid sender ID", MsgBoxStyle.Exclamation, "   Missing Value")
            SenderID.Focus()
            Exit Function
        End If

        If SenderPassword.Text = "" Then
            MsgBox("Please enter a valid sender password", MsgBoxStyle.Exclamation, "   Missing Value")
            SenderPassword.Focus()
            Exit Function
        End If

        If Not Me.ValidTitle Then
            MsgBox("Please enter a valid contact title", MsgBoxStyle.Exclamation, "   Invalid Value")
            ContactTtl.Focus()
            Exit Function
        End If

        If Not Me.ValidFore1 Then
            MsgBox("Please enter a valid contact forename 1", MsgBoxStyle.Exclamation, "   Invalid Value")
            ContactFore1.Focus()
            Exit Function
        End If

        If Not Me.ValidFore2 Then
            MsgBox("Please enter a valid contact forename 2", MsgBoxStyle.Exclamation, "   Invalid Value")
            ContactFore2.Focus()
            Exit Function
        End If

        If Not Me.ValidSur Then
            MsgBox("Please enter a valid contact surname", MsgBoxStyle.Exclamation, "   Invalid Value")
            ContactSur.Focus()
            Exit Function
        End If

        If Not Me.ValidTelno Then
            MsgBox("Please enter a valid contact telephone number", MsgBoxStyle.Exclamation, "   Invalid Value")
            contactTelNo.Focus()
            Exit Function
        End If

        ' An empty or hidden levy field skips the limit check.
        If ALConCompLA.Visible And ALConCompLA.Text <> "" And CDecS(ALConCompLA.Text) > MaxAppLevy Then
            MsgBox("Please enter a valid apprenticeship levy connected company levy allowance than is less than " & FormatC(MaxAppLevy) & ".", MsgBoxStyle.Exclamation, "   Invalid Value")
            ALConCompLA.Focus()
            Exit Function
        End If


        Validate_Renamed = True
    End Function
    ''' <summary>
    ''' Collects every problem rather than only the first, one per line through AddToStr2, and shows
    ''' them together. Returns False when any were found, and SavePRRec stores that as DoNotSubmit.
    ''' Besides the per-field checks, it requires a forename whenever there is a surname and a
    ''' surname whenever there is a forename.
    ''' </summary>
    Private Function ProvideValid() As Boolean
        Dim MsgTM, MsgT As String
        MsgTM = ""
        If Trim(payrollName.Text) = "" Then
            AddToStr2(MsgTM, "Missing Payroll Name.")
        End If

        If Not ValidateTB(HMRCOfficeNo, "[0-9][0-9][0-9]") Then
            AddToStr2(MsgTM, "Invalid HMRC Office Number.")
        End If

        If Trim(HMRCOfficeRef.Text) = "" Then
            AddToStr2(MsgTM, "Invalid PAYE reference.")
        End If

        If Not ValidateTB(TaxRef, "[0-9][0-9][0-9]P[A-Z][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9X]",
                        "123AN64312", "1231739465", "123A6", "848I445", "951B7440") Then
            AddToStr2(MsgTM, "Invalid Employer Accounts Office Reference. This should either be in the format ""999PX99999999"" or ""999PX9999999X"".")
        End If

        MsgT = ""
        If Trim(SelfAssUnTaxRef.Text) <> "" Then
            If Not misc.ValidUTR(SelfAssUnTaxRef.Text, "Self Assessment Unique Tax Reference", MsgT) Then AddToStr2(MsgTM, MsgT)
        End If
        If Trim(CorpTaxRef.Text) <> "" Then
            If Not misc.ValidUTR(Trim(CorpTaxRef.Text), "Corporation Tax Reference", MsgT) Then AddToStr2(MsgTM, MsgT)
        End If

        If SelfAssUnTaxRef.Text <> "" And CorpTaxRef.Text <> "" Then
            AddToStr2(MsgTM, "Only the Self Assessment Unique Tax Reference or the Corporation Tax Reference can be entered.")
        End If

        If Trim(SenderID.Text) = "" Then
            AddToStr2(MsgTM, "Missing Sender ID.")
        End If

        If Trim(SenderPassword.Text) = "" Then
            AddToStr2(MsgTM, "Missing Sender Password.")
        End If

        If Not Me.ValidTitle Then
            AddToStr2(MsgTM, "Invalid Title.")
        End If
        If Not Me.ValidFore1 Then
            AddToStr2(MsgTM, "Invalid Forename 1.")
        End If
        If Not Me.ValidFore2 Then
            AddToStr2(MsgTM, "Invalid Forename 2.")
        End If
        If Not Me.ValidSur Then
            AddToStr2(MsgTM, "Invalid Surname.")
        End If
        ' A surname with both forenames empty adds the first message; a forename without a surname
        ' adds the second.
        If ContactSur.Text <> "" And ContactFore1.Text = "" And ContactFore2.Text = "" Then
            AddToStr2(MsgTM, "A forename is required if the surname is supplied")
        End If

        If ContactSur.Text = "" And (ContactFore1.Text <> "" Or ContactFore2.Text <> "") Then
            AddToStr2(MsgTM, "Surname is required if a forename is supplied")
        End If

        If Not Me.ValidTelno Then
            AddToStr2(MsgTM, "Invalid Telephone Number.")
        End If
        If MsgTM <> "" Then
            MsgBox("Before any submissions are allowed to be made the following error(s) must be corrected:" & vbNewLine & vbNewLine & MsgTM,
                    MsgBoxStyle.Information, "   Invalid Values")
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Appends R to M with ", " between them. Both are trimmed, and an empty R leaves M unchanged.
    ''' Example: M = "A" and R = " B " give "A, B".
    ''' </summary>
    Private Sub AddToStr(ByRef M As String, ByVal R As String)
        Dim SR As String
        SR = Trim(R)
        M = Trim(M)
        If M <> "" Then
            If SR <> "" Then M = M & ", " & SR
        Else
            M = SR
        End If
    End Sub
    ''' <summary>
    ''' Same as AddToStr but puts each item on its own line, which ProvideValid uses to build its
    ''' message list.
    ''' </summary>
    Private Sub AddToStr2(ByRef M As String, ByVal R As String)
        Dim SR As String
        SR = Trim(R)
        M = Trim(M)
        If M <> "" Then
            If SR <> "" Then M = M & vbNewLine & SR
        Else
            M = SR
        End If
    End Sub

    ''' <summary>
    ''' Empty is valid. Otherwise the title must be at most 4 characters, start with a letter and
    ''' continue only with letters, apostrophes or hyphens: "Mr" and "Miss" pass, "Mr." fails on the
    ''' dot and "Major" on length.
    ''' </summary>
    Private ReadOnly Property ValidTitle() As Boolean
        Get
            Dim T As String
            T = Trim(ContactTtl.Text)
            If T = "" Then
                ValidTitle = True
            ElseIf T.Length > 4 Then
                ValidTitle = False
            ElseIf Regex.IsMatch(T, "^[A-Za-z][A-Za-z'\-]*$") Then
                ValidTitle = True
            Else
                ValidTitle = False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same rule as ValidTitle with a limit of 35 characters, so spaces and digits are rejected:
    ''' "Anne-Marie" passes, "Anne Marie" fails.
    ''' </summary>
    Private ReadOnly Property ValidFore1() As Boolean
        Get
            Dim T As String
            T = Trim(ContactFore1.Text)
            If T = "" Then
                ValidFore1 = True
            ElseIf T.Length > 35 Then
                ValidFore1 = False
            ElseIf Regex.IsMatch(T, "^[A-Za-z][A-Za-z'\-]*$") Then
                ValidFore1 = True
            Else
                ValidFore1 = False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same rule as ValidFore1, applied to the second forename.
    ''' </summary>
    Private ReadOnly Property ValidFore2() As Boolean
        Get
            Dim T As String
            T = Trim(ContactFore2.Text)
            If T = "" Then
                ValidFore2 = True
            ElseIf T.Length > 35 Then
                ValidFore2 = False
            ElseIf Regex.IsMatch(T, "^[A-Za-z][A-Za-z'\-]*$") Then
                ValidFore2 = True
            Else
                ValidFore2 = False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Looser than the forename rules: up to 35 letters, digits, spaces and , . ( ) / &amp; - ' in
    ''' any order, so "O'Neil-Smith (Jr)" passes.
    ''' </summary>
    Private ReadOnly Property ValidSur() As Boolean
        Get
            Dim T As String
            T = Trim(ContactSur.Text)
            If T = "" Then
                ValidSur = True
            ElseIf T.Length > 35 Then
                ValidSur = False
            ElseIf Regex.IsMatch(T, "^[A-Za-z0-9 ,\.\(\)/&\-']+$") Then
                ValidSur = True
            Else
                ValidSur = False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Allows up to 35 digits, parentheses, hyphens or whitespace: "(01234) 567-890" passes, while
    ''' a leading "+" fails.
    ''' </summary>
    Private ReadOnly Property ValidTelno() As Boolean
        Get
            Dim T As String
            T = Trim(contactTelNo.Text)
            If T = "" Then
                ValidTelno = True
            ElseIf T.Length > 35 Then
                ValidTelno = False
            Else 'Allow only valid phone number characters
                If Regex.IsMatch(T, "^[0-9\(\)\-\s]{1,35}$") Then
                    ValidTelno = True
                Else
                    ValidTelno = False
                End If
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns True when the trimmed text matches any one of the Like patterns in p, trying them in
    ''' order. With no patterns, UBound is -1, the loop is skipped and the result is False.
    ''' </summary>
    Private Function ValidateTB(ByRef TB As TextBox, ByVal ParamArray p() As Object) As Boolean
        Dim j As Integer
        ValidateTB = False
        For j = 0 To UBound(p)
            If Trim(TB.Text) Like p(j) Then
                ValidateTB = True
                Exit For
            End If
        Next j
    End Function
    ''' <summary>
    ''' Loads record 0 into the form. In payroll mode it also sets the tax year end to the next 5
    ''' April on or after today.
    ''' </summary>
    Private Sub InitNew()
        Dim DT As Date

        LoadData(0)

        If IsPayroll Then
            DT = Now.Date
            'acquire tax year
            Dim TaxBoundary As Date
            ' A day in May of year Y falls after 5 April of Y, so the end date becomes 5 April of
            ' Y+1. Any day up to and including 5 April of Y keeps 5 April of Y.
            TaxBoundary = New Date(DT.Year, 4, 5)
            If DT > TaxBoundary Then
                TaxBoundary = TaxBoundary.AddYears(1)
            End If
            ' CStr followed by FormatDispDate takes the Date through text, giving dd/MM/yyyy.
            currTaxYearEndDate.Text = FormatDispDate(CStr(TaxBoundary))
        End If
    End Sub

    ''' <summary>
    ''' A change that only clears the selection leaves SelectedItems empty and loads nothing.
    ''' </summary>
    Private Sub lvPayrolls_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvPayrolls.SelectedIndexChanged
        'this is a short term solution to the problem where clicking on the item in the lvPayrolls does not trigger the lvPayrolls_ItemClick sub.
        If lvPayrolls.SelectedItems.Count > 0 Then
            lvPayrolls_ItemClick(lvPayrolls.SelectedItems.Item(0))
        End If
    End Sub

    ''' <summary>
    ''' Must run after DataCon is set and before the form is used. It opens ConObj, fills the sender
    ''' type choices, starts a new record and fills the list, then passes Not TestMode to EnabTB for
    ''' the office number, office reference and sender fields.
    ''' </summary>
    Public Sub PrepForm()


        ConObj = DataCon.Opencon

        If ShowCeased Then
            chkECS.Checked = True
        End If
        PopDropDown(senderType, "SenderType")
        InitNew()
        PopLV()
        EnabTB(HMRCOfficeNo, Not TestMode)
        EnabTB(HMRCOfficeRef, Not TestMode)
        EnabTB(SenderID, Not TestMode)
        EnabTB(SenderPassword, Not TestMode)
    End Sub

    Private Sub HMRCOfficeRef_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Counts the submissions for the current record from CurrentTaxYearStartDate, which is held in
    ''' misc.
    ''' </summary>
    Private Function GetNoSubmitted() As Integer
        GetNoSubmitted = DataCon.GetPRNoSubmitted(PRObj.ID, CurrentTaxYearStartDate, ConObj)
    End Function

    ''' <summary>
    ''' A record that was never saved (ID below 1) is simply cleared; a saved one is deleted only
    ''' after Delete confirms. The row index of the deleted payroll is remembered, and the row now
    ''' at that index, or the last row, is selected and loaded.
    ''' </summary>
    Private Sub DeleteBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteBtn.Click
        Dim DelDone As Boolean
        DelDone = False
        Dim DelID As String = PRObj.ID
        If PRObj.ID < 1 Then
            DelDone = True
        Else
            If Delete() Then
                DelDone = True
            End If
        End If
        If DelDone Then
            AllowLoading = False
            Dim Idx As Integer = 0
            ' The row is looked up before PopLV rebuilds the list. Deleting the fourth of four
            ' rows gives Idx 3; the rebuilt list has three rows, so Idx becomes 2.
            Dim TmpLVI As ListViewItem = PayrollListItem(DelID)
            If Not TmpLVI Is Nothing Then Idx = TmpLVI.Index
            TmpLVI = Nothing
            InitNew()
            PopLV()
            lvPayrolls.Sort()
            If lvPayrolls.Items.Count > 0 Then
                If Idx >= lvPayrolls.Items.Count Then Idx = lvPayrolls.Items.Count - 1
                lvPayrolls.Items.Item(Idx).Selected = True
                With lvPayrolls.Items.Item(Idx)
                    ' The string Tag is converted to the Long parameter under Option Strict Off.
                    LoadData(.Tag)
                End With
            End If
            ' Pending selection events are processed while AllowLoading is still False, so they
            ' neither load nor auto-save another record.
            Windows.Forms.Application.DoEvents()
            AllowLoading = True
        End If

    End Sub
    ''' <summary>
    ''' Asks for confirmation with No as the default button. Refuses when GetNoSubmitted finds
    ''' submissions for the current tax year. Any exception is shown and treated as not deleted.
    ''' </summary>
    Private Function Delete() As Boolean
        Dim E As String
        Delete = False
        E = ""
        If MsgBox("Are you sure that you want to delete this payroll?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "   Delete Payroll") = MsgBoxResult.Yes Then
            Try
                If GetNoSubmitted() > 0 Then
                    E = "Cannot delete this payroll because a number of submissions for have already been made for this tax year."
                Else
                    DataCon.DeletePayroll(PRObj, ConObj)
                End If
                If E <> "" Then
                    MsgBox(E, MsgBoxStyle.Exclamation, "   Delete Payroll")
                    Delete = False
                Else
                    Delete = True
                End If
            Catch Ex As Exception
                MsgBox(Ex.Message)
                Delete = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Rewrites the box as dd/MM/yyyy when it parses as a date and clears it otherwise; the two
    ''' date boxes below follow the same rule.
    ''' </summary>
    Private Sub defDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles defDate.Validated
        If defDate.Text <> "" Then
            If IsDate(defDate.Text) Then
                defDate.Text = Format(CDate(defDate.Text), "dd/MM/yyyy")
            Else
                defDate.Text = ""
            End If
        End If
    End Sub

    Private Sub currTaxYearEndDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles currTaxYearEndDate.Validated
        If currTaxYearEndDate.Text <> "" Then
            If IsDate(currTaxYearEndDate.Text) Then
                currTaxYearEndDate.Text = Format(CDate(currTaxYearEndDate.Text), "dd/MM/yyyy")
            Else
                currTaxYearEndDate.Text = ""
            End If
        End If
    End Sub

    Private Sub DateCeased_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles DateCeased.ControlAdded

    End Sub

    Private Sub DateCeased_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateCeased.Validated
        If DateCeased.Text <> "" Then
            If IsDate(DateCeased.Text) Then
                DateCeased.Text = Format(CDate(DateCeased.Text), "dd/MM/yyyy")
            Else
                DateCeased.Text = ""
            End If
        End If
    End Sub


    ''' <summary>
    ''' The current record is saved or found blank first. After a successful import the form shows a
    ''' new blank record and the list is refilled.
    ''' </summary>
    Private Sub ImportPRBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportPRBtn.Click
        If ImpPayroll Is Nothing Then Exit Sub
        If Not ChkTouched() Then Exit Sub
        If ImpPayroll() = True Then ShowPayroll() : PopLV()
    End Sub

    Private Sub Search_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles findPRef.KeyPress, findPName.KeyPress
        ' Enter arrives as KeyChar 13, which equals Keys.Enter.
        If Asc(e.KeyChar) = Keys.Enter Then PopLV()
    End Sub

    Private Sub Search_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles findPRef.KeyUp, findPName.KeyUp


    End Sub

    Private Sub Find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Find.Click
        PopLV()
    End Sub

    ''' <summary>
    ''' Shows the ceased controls and the ceased filter only when ShowCeased is set, and ticks the
    ''' filter to match. It then calls Ceased_CheckedChanged so that DateCeased's read-only state
    ''' follows the Ceased box.
    ''' </summary>
    Private Sub ShowCeasedFuctions()

        chkECS.Visible = ShowCeased
        If ShowCeased Then chkECS.Checked = True
        Ceased.Visible = ShowCeased
        lblDSC.Visible = ShowCeased
        DateCeased.Visible = ShowCeased

        chkECS.Checked = ShowCeased

        Me.Ceased_CheckedChanged(Nothing, New System.EventArgs)

    End Sub

    Public Sub MoveCeasedDown()

    End Sub

    ''' <summary>
    ''' Shows or hides the levy section and sets the limit delegate. ALVis tells LoadData the fields
    ''' are shown, while SavePRRec checks the controls' own Visible values.
    ''' </summary>
    Public Sub ShowHideAL(ByVal fg As Boolean, ByVal fMaxAppLevy As Dlg_MaxAppLevy)
        ALConCompLA.Visible = fg
        lblALConCompLA.Visible = fg
        chkNotReqAL.Visible = fg
        m_MaxAppLevy = fMaxAppLevy
        gbAppLevy.Visible = fg
        ALVis = fg
        chkSmallEmpStatRecRate.Visible = fg
    End Sub

    Private Sub currTaxYearEndDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles currTaxYearEndDate.TextChanged

    End Sub

    ''' <summary>
    ''' Does nothing unless ShowCeased is set. Unticking clears and locks DateCeased; ticking makes
    ''' it editable.
    ''' </summary>
    Private Sub Ceased_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ceased.CheckedChanged
        If Not Me.ShowCeased Then Exit Sub

        DateCeased.ReadOnly = Not Ceased.Checked
        If Not Ceased.Checked Then
            DateCeased.Text = ""
            DateCeased.BackColor = SystemColors.ButtonFace
        Else
            DateCeased.BackColor = SystemColors.Window
        End If
    End Sub

    Private Sub ALConCompLA_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ALConCompLA.TextChanged

    End Sub

    ''' <summary>
    ''' A numeric entry is reformatted with FormatC and anything else is cleared, so the levy value
    ''' is either blank or formatted.
    ''' </summary>
    Private Sub ALConCompLA_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ALConCompLA.Validating
        If IsNumeric(ALConCompLA.Text) Then
            ALConCompLA.Text = FormatC(ALConCompLA.Text)
        Else
            ALConCompLA.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' misc.fNbr decides which keys pass, and a zero result swallows the key.
    ''' </summary>
    Private Sub ALConCompLA_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ALConCompLA.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = misc.fNbr(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Label15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ContactFore1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContactFore1.TextChanged

    End Sub

    Private Sub DateCeased_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateCeased.TextChanged

    End Sub

End Class
