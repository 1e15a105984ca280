Namespace Cylaza.Sysatro.CAS.Core

    Public Class InvestigationBLL

        ''' <summary>The lab results recorded for the patient's visit with the doctor, under the headings a reader sees.</summary>
        Public Function GetOpLabResults(ByVal PtNo As String, ByVal VisitNo As String, ByVal DoCode As String) As DataTable
            Return GetDataTable("SELECT Lr_TestName AS ""Test"", Lr_Result AS ""Result"", Lr_Unit AS ""Unit"", Lr_NormalRange AS ""Normal Range""" &
                                " FROM LabResult WHERE Lr_PtNo = @p0 AND Lr_VisitNo = @p1 AND Lr_DoCode = @p2 ORDER BY Lr_SlNo", PtNo, VisitNo, DoCode)
        End Function

        ''' <summary>The radiology reports recorded for the patient's visit with the doctor, under the headings a reader sees.</summary>
        Public Function GetOpRadiologyResults(ByVal PtNo As String, ByVal VisitNo As String, ByVal DoCode As String) As DataTable
            Return GetDataTable("SELECT Rr_StudyName AS ""Study"", Rr_Report AS ""Report""" &
                                " FROM RadiologyReport WHERE Rr_PtNo = @p0 AND Rr_VisitNo = @p1 AND Rr_DoCode = @p2 ORDER BY Rr_SlNo", PtNo, VisitNo, DoCode)
        End Function

    End Class

End Namespace
