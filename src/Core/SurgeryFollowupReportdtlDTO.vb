Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' One column of a report template. Type "S" is a fixed column keyed by RptStatHeadKey, type
    ''' "D" a data head keyed by RptDynHeadSlno.
    ''' </summary>
    Public Class SurgeryFollowupReportdtlDTO
        Public Property RptHeadOrder As Integer
        Public Property RptHeadType As String
        Public Property RptDynHeadSlno As Integer
        Public Property RptStatHeadKey As String
    End Class

End Namespace
