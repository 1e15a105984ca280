Namespace Cylaza.Sysatro.CAS.Core

    Public Class DischargeSummaryBLL

        ''' <summary>The department (dp_code) of the doctor; no row for an unknown doctor.</summary>
        Public Function GetDepartmentCode(ByVal DoCode As String) As DataTable
            Return GetDataTable("SELECT dp_code FROM Doctor WHERE do_code = @p0", DoCode)
        End Function

    End Class

End Namespace
