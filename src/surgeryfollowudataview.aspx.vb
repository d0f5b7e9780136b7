' Builds and stores surgery follow-up report templates: the user sets a date range from the date
' boxes or from year and month lists, picks a department and an organ to list candidate dynamic
' headers, and assembles an ordered list of report columns from fixed-column buttons and checked
' headers. The chosen columns live only in the hidden fields of the RptReportColumns repeater.
' Every change reads those fields into a DataTable, sorts by order, rebinds the repeater and
' copies the table to Session("ReportHeads"). Templates are saved as new or as edits, depending on
' hidRptTemplateID, and can be loaded back into the repeater.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class EMR_SurgeryFollowuDataView
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Shared helper for the session check, date formatting, client script calls and error logging
    ''' used by every member below.
    ''' </summary>
    Dim _genFun As New GenFunction

#Region "Page Load"

    ''' <summary>
    ''' On the first request the lists load in a set order: years before months, because LoadMonth
    ''' reads cmbYear.SelectedValue, and department and organs before LoadDynamicHeaders, because it
    ''' reads both of their selected values.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            _genFun.CheckSession()

            If IsPostBack = False Then

                ' The default range runs from yesterday to today, and both strings use the
                ' dd/MM/yyyy format.
                txtFromDt.Value = _genFun.GetDateString(Date.Now.Date.AddDays(-1), "dd/MM/yyyy")
                ' data-oldval starts with the same string as the box value, so the two match until
                ' the value changes.
                txtFromDt.Attributes.Add("data-oldval", _genFun.GetDateString(Date.Now.Date.AddDays(-1), "dd/MM/yyyy"))

                txtToDate.Value = _genFun.GetDateString(Date.Now.Date, "dd/MM/yyyy")
                txtToDate.Attributes.Add("data-oldval", _genFun.GetDateString(Date.Now.Date, "dd/MM/yyyy"))

                LoadYear()
                LoadMonth(cmbYear.SelectedValue)
                LoadDepartment()
                LoadOrgans()
                LoadReportTemplates()
                LoadDynamicHeaders()

                ' Binding an empty table makes the column repeater render with no items until the
                ' user adds columns.
                RptReportColumns.DataSource = New DataTable
                RptReportColumns.DataBind()

            Else

                ' ListItem attributes are not kept in view state across postbacks, so they are
                ' re-added from the tables saved by LoadYear and LoadMonth. Row i matches item i
                ' because each list was bound from that same table in the same order. This runs in
                ' Load, before change events such as cmbYear_SelectedIndexChanged read
                ' data-firstday and data-lastday. If the table is missing or the counts differ,
                ' the lookup throws and the catch logs it.
                Dim MYYEARS As DataTable = ViewState("Year")
                Dim SLNO As Integer = 0
                For Each item As ListItem In cmbYear.Items
                    item.Attributes.Add("data-firstday", MYYEARS.Rows(SLNO)("FD"))
                    item.Attributes.Add("data-lastday", MYYEARS.Rows(SLNO)("LD"))
                    SLNO += 1
                Next

                Dim MYMONTHS As DataTable = ViewState("Month")
                SLNO = 0
                For Each item As ListItem In cmbMonth.Items
                    item.Attributes.Add("data-firstday", MYMONTHS.Rows(SLNO)("FIRSTDAY"))
                    item.Attributes.Add("data-lastday", MYMONTHS.Rows(SLNO)("LASTDAY"))
                    SLNO += 1
                Next

            End If

        Catch ex As Exception
            ' Every handler in this page catches and logs its exceptions, so a failed step leaves
            ' the controls as they were. Only the save handler also warns the user.
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the column table from the repeater's hidden fields, keeping each stored order value
    ''' as it is, then rebinds the repeater and the session copy. The department and organ handlers
    ''' call it so the chosen columns stay in place after the header list changes. If the repeater
    ''' has no items, CopyToDataTable throws because it has no rows to copy. The catch logs this and
    ''' leaves the repeater as it was.
    ''' </summary>
    Private Sub BindRepeaterOnPostBack()
        Try

            Dim DT As New DataTable
            DT.Columns.Add("RPTColumnName")
            DT.Columns.Add("RPTColumnID")
            DT.Columns.Add("RPTColumnType")
            ' The order column is typed Integer, so the sort below is numeric. A non-numeric
            ' hidden value makes the assignment throw.
            DT.Columns.Add("RPTColumnOrder", GetType(Integer))


            For i As Integer = 0 To RptReportColumns.Items.Count - 1

                Dim ROW As DataRow = DT.NewRow
                ROW("RPTColumnName") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnName"), HtmlControls.HtmlInputHidden).Value
                ROW("RPTColumnID") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnID"), HtmlControls.HtmlInputHidden).Value
                ROW("RPTColumnType") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnType"), HtmlControls.HtmlInputHidden).Value
                ROW("RPTColumnOrder") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnOrder"), HtmlControls.HtmlInputHidden).Value
                DT.Rows.Add(ROW)

            Next

            ' Because the sort is numeric, orders 2, 10, 1 come out as 1, 2, 10. Sorted as strings
            ' they would come out as 1, 10, 2.
            RptReportColumns.DataSource = DT.Select("", "RPTColumnOrder ASC").CopyToDataTable
            RptReportColumns.DataBind()
            'Assign to Session Also
            Session("ReportHeads") = DT.Select("", "RPTColumnOrder ASC").CopyToDataTable

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the year list, using YER as both text and value. Each item carries its first and last
    ''' day from the FD and LD columns. The table goes into ViewState("Year") so Page_Load can
    ''' restore the attributes on postback.
    ''' </summary>
    Private Sub LoadYear()

        Try

            Dim DestinationDT As New DataTable
            DestinationDT = (New Cylaza.Mediware.CAS.Domain.SurgeryFollowupBLL).GetYears
            cmbYear.DataSource = DestinationDT
            cmbYear.DataValueField = "YER"
            cmbYear.DataTextField = "YER"
            cmbYear.DataBind()

            ViewState("Year") = DestinationDT
            Dim SLNO As Integer = 0
            For Each item As ListItem In cmbYear.Items
                item.Attributes.Add("data-firstday", DestinationDT.Rows(SLNO)("FD"))
                item.Attributes.Add("data-lastday", DestinationDT.Rows(SLNO)("LD"))
                SLNO += 1
            Next

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the months of the given year, with MONTHNAME as text and MONTHNUM as value, and puts
    ''' FIRSTDAY and LASTDAY on each item. The table goes into ViewState("Month") for the same
    ''' postback restore.
    ''' </summary>
    Private Sub LoadMonth(ByVal Year As String)

        Try

            Dim DestinationDT As New DataTable
            DestinationDT = (New Cylaza.Mediware.CAS.Domain.SurgeryFollowupBLL).GetMonths(Year)
            cmbMonth.DataSource = DestinationDT
            cmbMonth.DataTextField = "MONTHNAME"
            cmbMonth.DataValueField = "MONTHNUM"
            cmbMonth.DataBind()

            ViewState("Month") = DestinationDT
            Dim SLNO As Integer = 0
            For Each item As ListItem In cmbMonth.Items
                item.Attributes.Add("data-firstday", DestinationDT.Rows(SLNO)("FIRSTDAY"))
                item.Attributes.Add("data-lastday", DestinationDT.Rows(SLNO)("LASTDAY"))
                SLNO += 1
            Next

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Months are reloaded for the new year first, so the month range used below belongs to that
    ''' year. When both boxes are checked, the month block runs second and its range overwrites the
    ''' year range. The month used is whichever one is selected after the rebind. An empty month
    ''' list gives no SelectedItem, and the resulting exception is logged.
    ''' </summary>
    Protected Sub cmbYear_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbYear.SelectedIndexChanged
        Try
            LoadMonth(cmbYear.SelectedValue)
            If chkYear.Checked Then
                txtFromDt.Value = cmbYear.SelectedItem.Attributes("data-firstday")
                txtToDate.Value = cmbYear.SelectedItem.Attributes("data-lastday")
            End If
            If chkMonth.Checked Then
                txtFromDt.Value = cmbMonth.SelectedItem.Attributes("data-firstday")
                txtToDate.Value = cmbMonth.SelectedItem.Attributes("data-lastday")
            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Departments are bound without an "All" entry, so when the list has items a specific
    ''' department code is always selected.
    ''' </summary>
    Private Sub LoadDepartment()
        Try
            Dim DestinationDT As New DataTable
            DestinationDT = New Cylaza.Mediware.CAS.Domain.DoctorBLL().GetAllDepartment("")

            cmbDepartment.DataSource = DestinationDT
            cmbDepartment.DataTextField = "DPC_DESC"
            cmbDepartment.DataValueField = "DP_CODE"
            cmbDepartment.DataBind()

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub


    Private Sub LoadOrgans()

        Try
            Dim DestinationDT As New DataTable
            DestinationDT = New Cylaza.Mediware.CAS.Domain.DepartmentWiseSurgeryFollowUpMasterBLL().GetAllOrgans("")

            cmbOrgans.DataSource = DestinationDT
            cmbOrgans.DataTextField = "ORC_NAME"
            cmbOrgans.DataValueField = "OC_CODE"
            cmbOrgans.DataBind()
            ' "All" with value "0" goes in at index 0 after binding, so it is the default
            ' selection. LoadDynamicHeaders turns it into an empty organ filter.
            cmbOrgans.Items.Insert(0, New ListItem("All", "0"))

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the candidate dynamic headers for the selected department, and for the selected
    ''' organ unless "All" is chosen.
    ''' </summary>
    Private Sub LoadDynamicHeaders()

        Try
            Dim DestinationDT As New DataTable

            If cmbOrgans.SelectedValue = "0" Then
                DestinationDT = New Cylaza.Mediware.CAS.Domain.SurgeryFollowupBLL().GetDepartmentwiseOrganwiseHeaders(cmbDepartment.SelectedValue, "")
            Else
                DestinationDT = New Cylaza.Mediware.CAS.Domain.SurgeryFollowupBLL().GetDepartmentwiseOrganwiseHeaders(cmbDepartment.SelectedValue, cmbOrgans.SelectedValue)
            End If

            ' Rebinding replaces the candidate list, so checks made on the previous list are lost.
            ' btnAddRptHead reads chkItem, hidTfSlno and hidTFData from these items.
            RptRptHead.DataSource = DestinationDT
            RptRptHead.DataBind()

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the candidates for the new organ and rebinds the chosen columns from their hidden
    ''' fields. Columns picked under an earlier organ stay in the list.
    ''' </summary>
    Protected Sub cmbOrgans_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOrgans.SelectedIndexChanged
        Try
            LoadDynamicHeaders()
            BindRepeaterOnPostBack()
        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the organ change: the candidates follow the new department, and the chosen
    ''' columns are kept.
    ''' </summary>
    Protected Sub cmbDepartment_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDepartment.SelectedIndexChanged
        Try
            LoadDynamicHeaders()
            BindRepeaterOnPostBack()
        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all fourteen fixed-column buttons. The clicked button's ID becomes the
    ''' column key and its Value becomes the column label, with type "S".
    ''' </summary>
    Protected Sub PATIENTID_ServerClick(sender As Object, e As EventArgs) Handles PATIENTID.ServerClick, PATIENTNAME.ServerClick, SURGERYNAME.ServerClick, SURGERYDATE.ServerClick, FOLLOWUPDATE.ServerClick, _
        SURGEONS.ServerClick, CHIEFSURGEON.ServerClick, GUESTSURGEON.ServerClick, DIAGNOSIS.ServerClick, SURGERYTYPE.ServerClick, _
        ANESTHESIATYPE.ServerClick, ANESTHESIOLOGISTS.ServerClick, FIRSTANESTHESIOLOGIST.ServerClick, SECONDANESTHESIOLOGIST.ServerClick

        Try

            Dim DT As New DataTable
            DT.Columns.Add("RPTColumnName")
            DT.Columns.Add("RPTColumnID")
            DT.Columns.Add("RPTColumnType")
            DT.Columns.Add("RPTColumnOrder", GetType(Integer))
            Dim InitialOrder As Integer = 0

            For i As Integer = 0 To RptReportColumns.Items.Count - 1

                Dim ROW As DataRow = DT.NewRow
                ROW("RPTColumnName") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnName"), HtmlControls.HtmlInputHidden).Value
                ROW("RPTColumnID") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnID"), HtmlControls.HtmlInputHidden).Value
                ROW("RPTColumnType") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnType"), HtmlControls.HtmlInputHidden).Value
                ROW("RPTColumnOrder") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnOrder"), HtmlControls.HtmlInputHidden).Value
                ' InitialOrder ends up as the order of the last repeater item. The repeater is
                ' always bound in ascending order, so that is the highest order. For orders 1, 2,
                ' 3 the new column gets 4. With no items it gets 1, and Val turns a non-numeric
                ' value into 0.
                InitialOrder = Val(CType(RptReportColumns.Items(i).FindControl("hidRPTColumnOrder"), HtmlControls.HtmlInputHidden).Value)
                DT.Rows.Add(ROW)

            Next

            ' The cast assumes every button in the Handles list is an HtmlInputButton.
            Dim SourceButton As HtmlControls.HtmlInputButton = sender
            ' A column that is already present is not added again. The user gets a warning, and
            ' the current list is rebound unchanged.
            If DT.Select("[RPTColumnID]='" & SourceButton.ID & "'").Count > 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Column already added')", False)
                BindRepeaterOnPostBack()
                Exit Sub
            End If

            Dim NewRow As DataRow = DT.NewRow
            NewRow("RPTColumnName") = SourceButton.Value
            NewRow("RPTColumnID") = SourceButton.ID
            NewRow("RPTColumnType") = "S"
            NewRow("RPTColumnOrder") = InitialOrder + 1
            DT.Rows.Add(NewRow)

            RptReportColumns.DataSource = DT.Select("", "RPTColumnOrder ASC").CopyToDataTable
            RptReportColumns.DataBind()
            'Assign to Session Also
            Session("ReportHeads") = DT.Select("", "RPTColumnOrder ASC").CopyToDataTable

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Appends every checked candidate header whose ID is not yet in the list, as type "D". Orders
    ''' continue after the last existing column, so with orders 1 to 3 and two checked headers, the
    ''' new rows get 4 and 5.
    ''' </summary>
    Protected Sub btnAddRptHead_ServerClick(sender As Object, e As EventArgs) Handles btnAddRptHead.ServerClick
        Try

            Dim DT As New DataTable
            DT.Columns.Add("RPTColumnName")
            DT.Columns.Add("RPTColumnID")
            DT.Columns.Add("RPTColumnType")
            DT.Columns.Add("RPTColumnOrder", GetType(Integer))
            Dim InitialOrder As Integer = 0

            For i As Integer = 0 To RptReportColumns.Items.Count - 1

                Dim ROW As DataRow = DT.NewRow
                ROW("RPTColumnName") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnName"), HtmlControls.HtmlInputHidden).Value
                ROW("RPTColumnID") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnID"), HtmlControls.HtmlInputHidden).Value
                ROW("RPTColumnType") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnType"), HtmlControls.HtmlInputHidden).Value
                ROW("RPTColumnOrder") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnOrder"), HtmlControls.HtmlInputHidden).Value
                InitialOrder = Val(CType(RptReportColumns.Items(i).FindControl("hidRPTColumnOrder"), HtmlControls.HtmlInputHidden).Value)

                DT.Rows.Add(ROW)

            Next

            For i As Integer = 0 To RptRptHead.Items.Count - 1

                Dim SourceCheckbox As HtmlControls.HtmlInputCheckBox = RptRptHead.Items(i).FindControl("chkItem")
                If SourceCheckbox.Checked Then

                    ' Rows added earlier in this loop are already in DT, so the same header
                    ' checked twice in the candidate list is added only once.
                    If DT.Select("[RPTColumnID]='" & CType(RptRptHead.Items(i).FindControl("hidTfSlno"), HtmlControls.HtmlInputHidden).Value & "'").Count = 0 Then

                        Dim ROW As DataRow = DT.NewRow
                        InitialOrder = InitialOrder + 1
                        ROW("RPTColumnName") = CType(RptRptHead.Items(i).FindControl("hidTFData"), HtmlControls.HtmlInputHidden).Value
                        ROW("RPTColumnID") = CType(RptRptHead.Items(i).FindControl("hidTfSlno"), HtmlControls.HtmlInputHidden).Value
                        ROW("RPTColumnType") = "D"
                        ROW("RPTColumnOrder") = InitialOrder
                        DT.Rows.Add(ROW)

                    End If

                End If

            Next

            RptReportColumns.DataSource = DT.Select("", "RPTColumnOrder ASC").CopyToDataTable
            RptReportColumns.DataBind()
            'Assign to Session Also
            Session("ReportHeads") = DT.Select("", "RPTColumnOrder ASC").CopyToDataTable

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Removing a column copies every other item in its current order and renumbers the orders from
    ''' 1, so the gaps close. For example, with orders 1, 2, 3, removing the second leaves 1, 2.
    ''' </summary>
    Protected Sub RptReportColumns_ItemCommand(source As Object, e As RepeaterCommandEventArgs) Handles RptReportColumns.ItemCommand

        Try
            If e.CommandName = "RemoveColumn" Then

                Dim DT As New DataTable
                DT.Columns.Add("RPTColumnName")
                DT.Columns.Add("RPTColumnID")
                DT.Columns.Add("RPTColumnType")
                DT.Columns.Add("RPTColumnOrder", GetType(Integer))
                Dim InitialOrder As Integer = 0

                With RptReportColumns
                    For i As Integer = 0 To .Items.Count - 1

                        If e.CommandArgument <> CType(.Items(i).FindControl("hidRPTColumnID"), HtmlControls.HtmlInputHidden).Value Then
                            Dim ROW As DataRow = DT.NewRow
                            InitialOrder = InitialOrder + 1
                            ROW("RPTColumnName") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnName"), HtmlControls.HtmlInputHidden).Value
                            ROW("RPTColumnID") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnID"), HtmlControls.HtmlInputHidden).Value
                            ROW("RPTColumnType") = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnType"), HtmlControls.HtmlInputHidden).Value
                            ROW("RPTColumnOrder") = InitialOrder
                            DT.Rows.Add(ROW)
                        End If

                    Next
                    DT.AcceptChanges()

                    ' The sort is skipped when no rows remain, because CopyToDataTable throws on
                    ' an empty row set. Removing the last column therefore binds an empty table
                    ' and stores it in the session.
                    If DT.Rows.Count > 0 Then
                        DT = DT.Select("", "RPTColumnOrder ASC").CopyToDataTable
                    End If

                    RptReportColumns.DataSource = DT
                    RptReportColumns.DataBind()

                    'Assign to Session Also
                    Session("ReportHeads") = DT

                End With

            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a template with the typed name and status "Y", plus one detail per repeater item that
    ''' keeps its stored order.
    ''' </summary>
    Protected Sub btnReptHeaderSave_ServerClick(sender As Object, e As EventArgs) Handles btnReptHeaderSave.ServerClick

        Try

            Dim head As New Cylaza.Mediware.CAS.Core.SurgeryFollowupReportHeadDTO()
            Dim ListCols As New List(Of Cylaza.Mediware.CAS.Core.SurgeryFollowupReportdtlDTO)

            head.ReportName = txtRptHeader.Value
            head.ReportStatus = "Y"

            For i As Integer = 0 To RptReportColumns.Items.Count - 1

                Dim ChildObj As New Cylaza.Mediware.CAS.Core.SurgeryFollowupReportdtlDTO
                ChildObj.RptHeadOrder = Val(CType(RptReportColumns.Items(i).FindControl("hidRPTColumnOrder"), HtmlControls.HtmlInputHidden).Value)
                ' Dynamic headers store their ID as a number through Val. Every other type is
                ' saved as a fixed column, with the ID stored as a string key.
                If CType(RptReportColumns.Items(i).FindControl("hidRPTColumnType"), HtmlControls.HtmlInputHidden).Value = "D" Then
                    ChildObj.RptHeadType = "D"
                    ChildObj.RptDynHeadSlno = Val(CType(RptReportColumns.Items(i).FindControl("hidRPTColumnID"), HtmlControls.HtmlInputHidden).Value)
                Else
                    ChildObj.RptHeadType = "S"
                    ChildObj.RptStatHeadKey = CType(RptReportColumns.Items(i).FindControl("hidRPTColumnID"), HtmlControls.HtmlInputHidden).Value
                End If
                ListCols.Add(ChildObj)

            Next
            head.ColumnsList = ListCols
            ' With no loaded or saved template ID, the template is saved as new ("N"). Otherwise
            ' it is saved as an edit ("E") of that template number.
            If hidRptTemplateID.Value.Trim.Length = 0 Then
                head.Mode = "N"
            Else
                head.RptHeadSlno = Val(hidRptTemplateID.Value)
                head.Mode = "E"
            End If

            ' A returned object counts as success. Its number is written back, so the next save
            ' edits the same template, and the template list is reloaded so it includes the saved
            ' name.
            Dim header As Cylaza.Mediware.CAS.Core.SurgeryFollowupReportHeadDTO = (New Cylaza.Mediware.CAS.Domain.SurgeryFollowupBLL).SaveReportTemplate(head)
            If Not IsNothing(header) Then
                hidRptTemplateID.Value = header.RptHeadSlno
                LoadReportTemplates()
                _genFun.RunScript(Me, "ShowError('Info','Report template saved successfully');", False)
            Else
                _genFun.RunScript(Me, "ShowError('Warning','Error on saving template');", False)
            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
            _genFun.RunScript(Me, "ShowError('Warning','Error on saving template');", False)
        End Try

    End Sub

    ''' <summary>
    ''' Lists the saved templates, using TRC_REPORTNAME as text and TR_REPNO as value.
    ''' </summary>
    Private Sub LoadReportTemplates()

        Try
            Dim DestinationDT As New DataTable
            DestinationDT = New Cylaza.Mediware.CAS.Domain.SurgeryFollowupBLL().GetAllTemplates()

            cmbTemplate.DataSource = DestinationDT
            cmbTemplate.DataTextField = "TRC_REPORTNAME"
            cmbTemplate.DataValueField = "TR_REPNO"
            cmbTemplate.DataBind()

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Loading a template sets hidRptTemplateID, so a later save edits that template rather than
    ''' creating a new one. The column table is bound as returned, without re-sorting. An empty
    ''' template list gives no SelectedItem, and the exception is logged.
    ''' </summary>
    Protected Sub btnLoadTemplate_ServerClick(sender As Object, e As EventArgs) Handles btnLoadTemplate.ServerClick

        Try
            hidRptTemplateID.Value = cmbTemplate.SelectedValue
            txtRptHeader.Value = cmbTemplate.SelectedItem.Text

            Dim DestinationDT As New DataTable
            ' A Nothing result leaves the repeater and the session copy holding the previous
            ' columns, while the ID and name above have already switched.
            DestinationDT = New Cylaza.Mediware.CAS.Domain.SurgeryFollowupBLL().GetReportColumns(cmbTemplate.SelectedValue)

            If Not IsNothing(DestinationDT) Then
                RptReportColumns.DataSource = DestinationDT
                RptReportColumns.DataBind()
                'Assign to Session Also
                Session("ReportHeads") = DestinationDT
            End If


        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the filter text boxes and their hidden values, the template name and ID (so the next
    ''' save creates a new template), the session copy, and both repeaters. The date, year, month,
    ''' department and organ selections are left as they are.
    ''' </summary>
    Protected Sub btnClear_ServerClick(sender As Object, e As EventArgs) Handles btnClear.ServerClick

        Try

            hidAnesthesia.Value = ""
            txtAnesthesia.Value = ""
            txtAnesthesiologist.Value = ""
            hidAnesthesiologist.Value = ""
            txtRptHeader.Value = ""
            txtSurgery.Value = ""
            txtSurgeon.Value = ""
            hidRptTemplateID.Value = ""
            hidSurgeon.Value = ""
            hidSurgery.Value = ""
            Session.Remove("ReportHeads")
            RptReportColumns.DataSource = New DataTable
            RptReportColumns.DataBind()
            RptRptHead.DataSource = New DataTable
            RptRptHead.DataBind()

        Catch ex As Exception
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
        End Try

    End Sub

#End Region

End Class
