Imports System.Web
Imports System.Web.SessionState

''' <summary>
''' Stands in, in the test site only, for the EMR's report that reads the chosen columns: it answers
''' the rows of Session("ReportHeads"), "name|id|type|order" a line. run.sh serves it as
''' /ReportHeads.axd.
''' </summary>
Public Class ReportHeadsHandler
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim heads As DataTable = context.Session("ReportHeads")
        If heads Is Nothing Then Return
        For Each row As DataRow In heads.Rows
            context.Response.Write(String.Join("|", row.ItemArray) & vbLf)
        Next
    End Sub

End Class
