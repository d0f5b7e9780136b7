Imports System.Globalization
Imports Cylaza.Mediware.CAS.Core
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    Public Class SurgeryFollowupBLL

        ''' <summary>
        ''' YER, FD and LD: the current year first and the nine years before it, with their first
        ''' and last day as dd/MM/yyyy.
        ''' </summary>
        Public Function GetYears() As DataTable
            Dim table As New DataTable("Year")
            table.Columns.Add("YER")
            table.Columns.Add("FD")
            table.Columns.Add("LD")
            For year As Integer = Date.Today.Year To Date.Today.Year - 9 Step -1
                table.Rows.Add(year, DayString(New Date(year, 1, 1)), DayString(New Date(year, 12, 31)))
            Next
            Return table
        End Function

        ''' <summary>
        ''' MONTHNAME, MONTHNUM, FIRSTDAY and LASTDAY of the twelve months of the year.
        ''' </summary>
        Public Function GetMonths(ByVal year As String) As DataTable
            Dim table As New DataTable("Month")
            table.Columns.Add("MONTHNAME")
            table.Columns.Add("MONTHNUM")
            table.Columns.Add("FIRSTDAY")
            table.Columns.Add("LASTDAY")
            For month As Integer = 1 To 12
                Dim firstDay As New Date(CInt(year), month, 1)
                table.Rows.Add(firstDay.ToString("MMMM", CultureInfo.InvariantCulture), month, DayString(firstDay), DayString(firstDay.AddMonths(1).AddDays(-1)))
            Next
            Return table
        End Function

        Private Function DayString(ByVal day As Date) As String
            Return day.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' TF_SLNO, TFC_DATAHEAD and ORC_NAME of the data heads of the department, for the organ
        ''' unless it is "" (every organ).
        ''' </summary>
        Public Function GetDepartmentwiseOrganwiseHeaders(ByVal department As String, ByVal organ As String) As DataTable
            Return GetTable("DataHead", "SELECT h.tf_slno AS ""TF_SLNO"", h.tfc_datahead AS ""TFC_DATAHEAD"", o.orc_name AS ""ORC_NAME"" " &
                            "FROM followup_datahead h JOIN organ o ON o.oc_code = h.tf_oc_code " &
                            "WHERE h.tf_dp_code = @department AND (@organ = '' OR h.tf_oc_code = @organ) ORDER BY h.tf_slno",
                            "department", department, "organ", organ)
        End Function

        ''' <summary>
        ''' TR_REPNO and TRC_REPORTNAME of the templates whose status is "Y".
        ''' </summary>
        Public Function GetAllTemplates() As DataTable
            Return GetTable("Template", "SELECT tr_repno AS ""TR_REPNO"", trc_reportname AS ""TRC_REPORTNAME"" FROM report_template WHERE trc_status = 'Y' ORDER BY tr_repno")
        End Function

        ''' <summary>
        ''' Mode "N" stores a new template and sets its RptHeadSlno; Mode "E" renames template
        ''' RptHeadSlno and replaces its columns. One transaction: on failure nothing is stored and
        ''' Nothing is returned.
        ''' </summary>
        Public Function SaveReportTemplate(ByVal head As SurgeryFollowupReportHeadDTO) As SurgeryFollowupReportHeadDTO
            Try
                Using con As NpgsqlConnection = Connect(), transaction As NpgsqlTransaction = con.BeginTransaction()
                    If head.Mode = "N" Then
                        head.RptHeadSlno = CInt(Command(con, "INSERT INTO report_template (trc_reportname, trc_status) VALUES (@name, @status) RETURNING tr_repno",
                                                        "name", head.ReportName, "status", head.ReportStatus).ExecuteScalar())
                    Else
                        Command(con, "UPDATE report_template SET trc_reportname = @name, trc_status = @status WHERE tr_repno = @no",
                                "name", head.ReportName, "status", head.ReportStatus, "no", head.RptHeadSlno).ExecuteNonQuery()
                        Command(con, "DELETE FROM report_template_column WHERE tr_repno = @no", "no", head.RptHeadSlno).ExecuteNonQuery()
                    End If
                    For Each column As SurgeryFollowupReportdtlDTO In head.ColumnsList
                        Command(con, "INSERT INTO report_template_column (tr_repno, trd_order, trd_type, rf_key, tf_slno) VALUES (@no, @order, @type, @key, @slno)",
                                "no", head.RptHeadSlno, "order", column.RptHeadOrder, "type", column.RptHeadType,
                                "key", If(column.RptHeadType = "S", CObj(column.RptStatHeadKey), DBNull.Value),
                                "slno", If(column.RptHeadType = "D", CObj(column.RptDynHeadSlno), DBNull.Value)).ExecuteNonQuery()
                    Next
                    transaction.Commit()
                End Using
                Return head
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' RPTColumnName, RPTColumnID, RPTColumnType and RPTColumnOrder of the template's columns in
        ''' saved order: a fixed column gives its key and caption, a data head its TF_SLNO and text.
        ''' Nothing when the query fails.
        ''' </summary>
        Public Function GetReportColumns(ByVal templateNo As Integer) As DataTable
            Try
                Return GetTable("ReportColumn", "SELECT COALESCE(f.rfc_caption, h.tfc_datahead) AS ""RPTColumnName"", COALESCE(c.rf_key, c.tf_slno::text) AS ""RPTColumnID"", " &
                                "c.trd_type AS ""RPTColumnType"", c.trd_order AS ""RPTColumnOrder"" FROM report_template_column c " &
                                "LEFT JOIN report_fixed_column f ON f.rf_key = c.rf_key LEFT JOIN followup_datahead h ON h.tf_slno = c.tf_slno " &
                                "WHERE c.tr_repno = @no ORDER BY c.trd_order, c.trd_slno", "no", templateNo)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

    End Class

End Namespace
