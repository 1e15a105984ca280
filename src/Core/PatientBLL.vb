Namespace Cylaza.Sysatro.CAS.Core

    Public Class PatientBLL

        ''' <summary>The patients that the filter (SQL, as the caller gives it) selects, each with PtAge in whole years from PTC_DOB.</summary>
        Public Function GetPatientList(ByVal Filter As String) As DataTable
            Return GetDataTable("SELECT *, CAST(strftime('%Y', 'now') AS INTEGER) - CAST(strftime('%Y', PTC_DOB) AS INTEGER)" &
                                " - (strftime('%m-%d', 'now') < strftime('%m-%d', PTC_DOB)) AS PtAge FROM Patient WHERE " & Filter)
        End Function

    End Class

End Namespace
