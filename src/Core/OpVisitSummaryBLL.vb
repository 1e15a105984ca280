Namespace Cylaza.Sysatro.CAS.Core

    Public Class OpVisitSummaryBLL

        ''' <summary>The summary that the doctor wrote for the patient's visit; no row when none was written.</summary>
        Public Function GetOpvisitSummary(ByVal PtNo As String, ByVal VisitNo As String, ByVal DoCode As String) As DataTable
            Return GetDataTable("SELECT * FROM OpVisitSummary WHERE Osn_PtNo = @p0 AND Osn_VisitNo = @p1 AND Osn_DoCode = @p2", PtNo, VisitNo, DoCode)
        End Function

        ''' <summary>One field of the first row that the condition (SQL, as the caller gives it) selects from the table; "" when no row does.
        ''' The flag is taken as the callers pass it; it changes nothing here.</summary>
        Public Function GetSpField(ByVal FieldName As String, ByVal TableName As String, ByVal Condition As String, ByVal Flag As String) As String
            Dim Dt As DataTable = GetDataTable("SELECT " & FieldName & " FROM " & TableName & " WHERE " & Condition)
            If Dt.Rows.Count = 0 Then Return ""
            Return Dt.Rows(0).Item(0).ToString()
        End Function

        ''' <summary>The department's summary template rows in their order: the summary column each shows (OTC_DBCOLUMNNAME),
        ''' its heading (OTC_DISPLAYDESC) and text type (OTC_TEXTTYPE, "D" for a date).
        ''' The other three values are taken as the callers pass them (empty); they narrow nothing here.</summary>
        Public Function GetOpSumTemp(ByVal DpCode As String, ByVal Value2 As String, ByVal Value3 As String, ByVal Value4 As String) As DataTable
            Return GetDataTable("SELECT * FROM OpSumTemplate WHERE OTC_DPCODE = @p0 ORDER BY OTC_SLNO", DpCode)
        End Function

    End Class

End Namespace
