Namespace Cylaza.Mediware.CAS.Domain

    Public Class DepartmentWiseSurgeryFollowUpMasterBLL

        ''' <summary>
        ''' OC_CODE and ORC_NAME of every organ for "", else of the organ with that code.
        ''' </summary>
        Public Function GetAllOrgans(ByVal code As String) As DataTable
            Return GetTable("Organ", "SELECT oc_code AS ""OC_CODE"", orc_name AS ""ORC_NAME"" FROM organ WHERE @code = '' OR oc_code = @code ORDER BY orc_name", "code", code)
        End Function

    End Class

End Namespace
