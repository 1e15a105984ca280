Namespace Cylaza.Sysatro.CAS.Core

    ''' <summary>
    ''' Declares no members, so an instance carries no state and offers no behaviour.
    ''' </summary>
    Public Class IPDischargeBLL
    End Class

End Namespace
