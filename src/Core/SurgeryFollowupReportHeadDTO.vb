Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' A report template: its name, status and columns. Mode is "N" for a new template and "E"
    ''' for an edit of template RptHeadSlno.
    ''' </summary>
    Public Class SurgeryFollowupReportHeadDTO
        Public Property RptHeadSlno As Integer
        Public Property ReportName As String
        Public Property ReportStatus As String
        Public Property Mode As String
        Public Property ColumnsList As List(Of SurgeryFollowupReportdtlDTO)
    End Class

End Namespace
