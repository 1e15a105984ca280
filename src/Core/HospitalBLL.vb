Namespace Cylaza.Sysatro.CAS.Core

    Public Class HospitalBLL

        ''' <summary>The hospital's name, address lines, phone and email.</summary>
        Public Function RetrieveAsDt() As DataTable
            Return GetDataTable("SELECT * FROM Hospital")
        End Function

    End Class

End Namespace
