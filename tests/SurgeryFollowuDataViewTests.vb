Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' The page's jobs, each through the served page against the test database, with the rules that
''' they rest on.
''' </summary>
Public Class SurgeryFollowuDataViewTests

    ''' <summary>
    ''' The constructor runs before every fact, so each one starts from ResetDatabase's rows with
    ''' identities restarted: heads are numbered 1 to 4 and the first stored template is 1. Test
    ''' parallelization is disabled for the assembly, so facts never share rows.
    ''' </summary>
    Public Sub New()
        PageVisit.ResetDatabase()
    End Sub

    ''' <summary>
    ''' Uses the same format and invariant culture as DayString, so expected dates match the page's
    ''' on any machine culture; 5 March 2024 gives "05/03/2024".
    ''' </summary>
    Private Shared Function Day(ByVal value As Date) As String
        Return value.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub OpeningThePageFillsTheDatesAndLists()
        ' Only the "Y" template may reach cmbTemplate, because GetAllTemplates filters on
        ' trc_status = 'Y'.
        PageVisit.Execute("INSERT INTO report_template (trc_reportname, trc_status) VALUES ('Cardiac', 'Y'), ('Retired', 'N')")
        Dim page As New PageVisit()

        ' The opening range runs from yesterday to today, and data-oldval keeps the from-date as
        ' first rendered.
        Assert.Equal(Day(Date.Today.AddDays(-1)), page.Value("txtFromDt"))
        Assert.Contains("data-oldval=""" & Day(Date.Today.AddDays(-1)) & """", page.Html)
        Assert.Equal(Day(Date.Today), page.Value("txtToDate"))
        Dim years = page.Options("cmbYear")
        ' GetYears counts down from the current year, so a run in 2025 expects 2025 down to 2016,
        ' and each option carries its year's first and last day.
        Assert.Equal(Enumerable.Range(0, 10).Select(Function(i) CStr(Date.Today.Year - i)), years.Select(Function(o) o("value")))
        Assert.Equal("01/01/" & Date.Today.Year, years(0)("data-firstday"))
        Assert.Equal("31/12/" & Date.Today.Year, years(0)("data-lastday"))
        Assert.Equal(12, page.Options("cmbMonth").Count)
        Assert.Equal("01/01/" & Date.Today.Year, page.Options("cmbMonth")(0)("data-firstday"))
        Assert.Equal({"Cardiology", "Neurology"}, page.Texts("cmbDepartment"))
        ' The organs follow orc_name order, so Brain precedes Heart, after the leading "All".
        Assert.Equal({"All", "Brain", "Heart"}, page.Texts("cmbOrgans"))
        Assert.Equal({"Cardiac"}, page.Texts("cmbTemplate"))
        ' Cardiology is first in the department list and the organ is "All", so heads 1 to 3
        ' appear in tf_slno order and Neurology's GCS (4) does not.
        Assert.Equal({"1|Ejection fraction", "2|Heart rate", "3|Stroke scale"}, page.Heads())
        Assert.Empty(page.Columns())

        ' Every control of the designer file is on the page (the empty column list renders none of
        ' its rows), and the view's markup closes inside updMessage every div that it opens there.
        Dim designer As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/surgeryfollowudataview.aspx.designer.vb"))
        ' The designer file is found four folders above the test binary. RptReportColumns is
        ' skipped because its name never reaches the HTML when it has no rows.
        For Each control As Match In Regex.Matches(designer, "Protected WithEvents (\w+) As")
            If control.Groups(1).Value <> "RptReportColumns" Then Assert.Contains(control.Groups(1).Value, page.Html)
        Next
        ' The greedy match runs across lines up to the last hidRptTemplateID, so it takes in
        ' everything the panel holds before that field.
        Dim panel As String = Regex.Match(page.Html, "<div id=""updMessage"">(.*)id=""hidRptTemplateID""", RegexOptions.Singleline).Groups(1).Value
        Assert.Equal(Regex.Matches(panel, "<div").Count, Regex.Matches(panel, "</div>").Count)
    End Sub

    <Fact>
    Public Sub ChangingTheYearLoadsItsMonthsAndPutsTheTickedRangeInTheDates()
        Dim page As New PageVisit()

        ' Ticking chkYear puts the whole year in the dates. For 2024 February ends on the 29th,
        ' since GetMonths takes 1 March and steps back one day.
        page.Post("cmbYear", "cmbYear", "2024", "chkYear", "on")
        Assert.Equal("01/01/2024", page.Value("txtFromDt"))
        Assert.Equal("31/12/2024", page.Value("txtToDate"))
        Dim months = page.Options("cmbMonth")
        Assert.Equal({"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"}, months.Select(Function(o) o("text")))
        Assert.Equal({"31/01/2024", "29/02/2024", "31/03/2024", "30/04/2024"}, months.Take(4).Select(Function(o) o("data-lastday")))

        ' A value of Nothing drops chkYear from the form, as an unticked box would be. With
        ' chkMonth ticked the range becomes the selected month, January by default, and 2023's
        ' February ends on the 28th.
        page.Post("cmbYear", "cmbYear", "2023", "chkYear", Nothing, "chkMonth", "on")
        Assert.Equal("01/01/2023", page.Value("txtFromDt"))
        Assert.Equal("31/01/2023", page.Value("txtToDate"))
        Assert.Equal("28/02/2023", page.Options("cmbMonth")(1)("data-lastday"))
    End Sub

    <Fact>
    Public Sub ChangingTheDepartmentListsItsHeadsAndKeepsTheColumns()
        Dim page As New PageVisit()
        ' Posting back with a fixed column's key as the target appends that column, so the later
        ' check shows the list survives the department change.
        page.Post("PATIENTID")

        page.Post("cmbDepartment", "cmbDepartment", "NEURO")

        Assert.Equal({"4|GCS"}, page.Heads())
        Assert.Equal({"Patient ID|PATIENTID|S|1"}, page.Columns())
    End Sub

    <Fact>
    Public Sub ChangingTheOrganListsItsHeadsAndAllListsEveryOrgan()
        Dim page As New PageVisit()
        page.Post("PATIENTID")

        ' "HRT" filters the heads to Heart, dropping Stroke scale (Brain).
        page.Post("cmbOrgans", "cmbOrgans", "HRT")
        Assert.Equal({"1|Ejection fraction", "2|Heart rate"}, page.Heads())
        Assert.Equal({"Patient ID|PATIENTID|S|1"}, page.Columns())

        ' Posting "0" lists all three Cardiology heads again, as on opening.
        page.Post("cmbOrgans", "cmbOrgans", "0")
        Assert.Equal({"1|Ejection fraction", "2|Heart rate", "3|Stroke scale"}, page.Heads())
    End Sub

    <Fact>
    Public Sub AFixedColumnIsAppendedOnceAndAgainWarns()
        Dim page As New PageVisit()

        ' Each fixed column takes the next order: 1, then 2.
        page.Post("PATIENTID")
        page.Post("SURGERYDATE")
        Assert.Equal({"Patient ID|PATIENTID|S|1", "Surgery Date|SURGERYDATE|S|2"}, page.Columns())

        ' Only the partial-postback delta carries the warning script, which RunScript ended with
        ' ";". The later full postback checks that the list is still unchanged.
        Dim delta As String = page.PostAsync("PATIENTID")
        Assert.Contains("ShowError('Warning','Column already added');", delta)
        page.Post("PATIENTID")
        Assert.Equal({"Patient ID|PATIENTID|S|1", "Surgery Date|SURGERYDATE|S|2"}, page.Columns())
    End Sub

    <Fact>
    Public Sub TickedHeadsAreAppendedAndThoseListedAreSkipped()
        Dim page As New PageVisit()
        page.Post("PATIENTID")

        ' Rows ctl01 to ctl03 hold heads 1 to 3 in listed order. Ticking rows 1 and 3 appends them
        ' as type D with orders 2 and 3.
        page.Post("btnAddRptHead", "RptRptHead$ctl01$chkItem", "on", "RptRptHead$ctl03$chkItem", "on")
        Assert.Equal({"Patient ID|PATIENTID|S|1", "Ejection fraction|1|D|2", "Stroke scale|3|D|3"}, page.Columns())

        ' Head 1 is already listed and is skipped, so only Heart rate is added, with order 4.
        page.Post("btnAddRptHead", "RptRptHead$ctl01$chkItem", "on", "RptRptHead$ctl02$chkItem", "on")
        Assert.Equal({"Patient ID|PATIENTID|S|1", "Ejection fraction|1|D|2", "Stroke scale|3|D|3", "Heart rate|2|D|4"}, page.Columns())
    End Sub

    <Fact>
    Public Sub AnOrderTypedIntoARowSortsTheListAndIsSaved()
        Dim page As New PageVisit()
        page.Post("PATIENTID")
        page.Post("SURGERYDATE")
        page.Post("FOLLOWUPDATE")

        ' The typed order travels in the row's hidden field on any postback. Orders 4, 2 and 3
        ' sort Patient ID to the end.
        page.Post("cmbOrgans", "cmbOrgans", "HRT", "RptReportColumns$ctl01$hidRPTColumnOrder", "4")
        Assert.Equal({"Surgery Date|SURGERYDATE|S|2", "Follow-up Date|FOLLOWUPDATE|S|3", "Patient ID|PATIENTID|S|4"}, page.Columns())

        ' After sorting, ctl01 is Surgery Date, so setting it to 1 stores orders 1, 3 and 4: typed
        ' orders are saved as they stand, not renumbered.
        page.Post("btnReptHeaderSave", "txtRptHeader", "Ordered", "RptReportColumns$ctl01$hidRPTColumnOrder", "1")
        Assert.Equal({"1|SURGERYDATE", "3|FOLLOWUPDATE", "4|PATIENTID"}, PageVisit.Query("SELECT trd_order, rf_key FROM report_template_column ORDER BY trd_order"))
    End Sub

    <Fact>
    Public Sub RemovingAColumnRenumbersTheRestAndRemovingTheLastEmptiesTheList()
        Dim page As New PageVisit()
        page.Post("PATIENTID")
        page.Post("SURGERYDATE")
        page.Post("FOLLOWUPDATE")

        ' An image button posts its click point as name.x and name.y with an empty __EVENTTARGET.
        ' Removing row 2 of 3 renumbers Follow-up Date from 3 to 2.
        page.Post("", "RptReportColumns$ctl02$imgDelte.x", "5", "RptReportColumns$ctl02$imgDelte.y", "5")
        Assert.Equal({"Patient ID|PATIENTID|S|1", "Follow-up Date|FOLLOWUPDATE|S|2"}, page.Columns())

        ' Each removal of ctl01 leaves the next row as ctl01, so two posts empty the list.
        page.Post("", "RptReportColumns$ctl01$imgDelte.x", "5", "RptReportColumns$ctl01$imgDelte.y", "5")
        page.Post("", "RptReportColumns$ctl01$imgDelte.x", "5", "RptReportColumns$ctl01$imgDelte.y", "5")
        Assert.Empty(page.Columns())
    End Sub

    <Fact>
    Public Sub SavingStoresANewTemplateAndSavingAgainEditsIt()
        Dim page As New PageVisit()
        page.Post("PATIENTID")
        page.Post("btnAddRptHead", "RptRptHead$ctl02$chkItem", "on")

        ' Mode "N" takes tr_repno from RETURNING, and hidRptTemplateID keeps it, so the next save
        ' is an edit.
        page.Post("btnReptHeaderSave", "txtRptHeader", "Cardiac")
        Assert.Contains("ShowError('Info','Report template saved successfully');", page.Html)
        Assert.Equal({"Cardiac"}, page.Texts("cmbTemplate"))
        Dim saved As String = PageVisit.Query("SELECT tr_repno FROM report_template")(0)
        Assert.Equal(saved, page.Value("hidRptTemplateID"))
        ' rf_key is filled only for type S and tf_slno only for type D; Query renders each NULL as
        ' "".
        Assert.Equal({"1|S|PATIENTID|", "2|D||2"}, PageVisit.Query("SELECT trd_order, trd_type, rf_key, tf_slno FROM report_template_column ORDER BY trd_order"))

        ' An edit renames the same row and deletes then reinserts its columns, so there is still
        ' one template and two columns.
        page.Post("btnReptHeaderSave", "txtRptHeader", "Cardiac review")
        Assert.Equal({saved & "|Cardiac review|Y"}, PageVisit.Query("SELECT * FROM report_template"))
        Assert.Equal(2, PageVisit.Query("SELECT * FROM report_template_column").Count)
    End Sub

    <Fact>
    Public Sub ATemplateThatCannotBeSavedWarnsAndStoresNothing()
        Dim page As New PageVisit()
        page.Post("PATIENTID")

        ' Head 999 is not among the reset rows and the save fails. SaveReportTemplate commits only
        ' after every column insert, so the template insert is discarded too.
        page.Post("btnReptHeaderSave", "txtRptHeader", "Broken", "RptReportColumns$ctl01$hidRPTColumnType", "D", "RptReportColumns$ctl01$hidRPTColumnID", "999")

        Assert.Contains("ShowError('Warning','Error on saving template');", page.Html)
        Assert.Empty(PageVisit.Query("SELECT * FROM report_template"))
    End Sub

    <Fact>
    Public Sub LoadingATemplateBringsItsNameAndColumnsInSavedOrder()
        ' The rows are stored out of order. GetReportColumns sorts them on trd_order and fills
        ' name and ID with COALESCE: a fixed column gives its caption and key, a data head its
        ' text and TF_SLNO.
        PageVisit.Execute("INSERT INTO report_template (trc_reportname) VALUES ('Cardiac');
                           INSERT INTO report_template_column (tr_repno, trd_order, trd_type, rf_key, tf_slno) VALUES
                               (1, 3, 'S', 'PATIENTID', NULL), (1, 1, 'D', NULL, 2), (1, 2, 'S', 'CHIEFSURGEON', NULL)")
        Dim page As New PageVisit()

        page.Post("btnLoadTemplate")

        Assert.Equal("Cardiac", page.Value("txtRptHeader"))
        Assert.Equal("1", page.Value("hidRptTemplateID"))
        Assert.Equal({"Heart rate|2|D|1", "Chief Surgeon|CHIEFSURGEON|S|2", "Patient ID|PATIENTID|S|3"}, page.Columns())
        ' The handler writes each Session("ReportHeads") row's values joined by "|", so each line
        ' matches the same row of the hidden fields.
        Assert.Equal(page.Columns(), page.ReportHeads())
    End Sub

    <Fact>
    Public Sub ClearingEmptiesTheFiltersTheTemplateAndBothLists()
        PageVisit.Execute("INSERT INTO report_template (trc_reportname) VALUES ('Cardiac');
                           INSERT INTO report_template_column (tr_repno, trd_order, trd_type, rf_key) VALUES (1, 1, 'S', 'PATIENTID')")
        Dim page As New PageVisit()
        page.Post("btnLoadTemplate")

        ' The filters are filled in the same postback as btnClear, so the test can see btnClear
        ' empty them.
        page.Post("btnClear", "txtSurgeon", "Dr. Rao", "hidSurgeon", "7", "txtAnesthesia", "General", "hidAnesthesia", "2")

        ' A missing value attribute counts as empty.
        Assert.Equal({"", "", "", "", ""}, {"txtRptHeader", "hidRptTemplateID", "txtSurgeon", "hidSurgeon", "txtAnesthesia"}.Select(Function(id) If(page.Value(id), "")))
        Assert.Empty(page.Columns())
        Assert.Empty(page.Heads())
    End Sub

    <Fact>
    Public Sub AFailingHandlerIsLoggedAndLeavesThePageAsItWas()
        Dim page As New PageVisit()
        page.Post("PATIENTID")
        Dim log As String = Environment.GetEnvironmentVariable("LOG_FILE")
        ' Only what the log gains after this point is searched, so lines from earlier facts cannot
        ' satisfy the check. A log that does not exist yet counts as length 0.
        Dim logged As Long = If(File.Exists(log), New FileInfo(log).Length, 0)

        ' No template is saved, so loading one fails.
        page.Post("btnLoadTemplate")

        Assert.Contains("Method Name : btnLoadTemplate_ServerClick", File.ReadAllText(log).Substring(CInt(logged)))
        ' The failed load must leave the column list exactly as before.
        Assert.Equal({"Patient ID|PATIENTID|S|1"}, page.Columns())
    End Sub

End Class
