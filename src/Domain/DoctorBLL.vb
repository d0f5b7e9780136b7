Namespace Cylaza.Mediware.CAS.Domain

    Public Class DoctorBLL

        ''' <summary>
        ''' DP_CODE and DPC_DESC of every department for "", else of the department with that code.
        ''' </summary>
        Public Function GetAllDepartment(ByVal code As String) As DataTable
            Return GetTable("Department", "SELECT dp_code AS ""DP_CODE"", dpc_desc AS ""DPC_DESC"" FROM department WHERE @code = '' OR dp_code = @code ORDER BY dpc_desc", "code", code)
        End Function

    End Class

End Namespace
