Namespace Cylaza.Sysatro.CAS.Core

    Public Class InvestigationBLL
    End Class

End Namespace
