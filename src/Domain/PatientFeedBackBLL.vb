Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>Business layer of patient feedback. The page only creates it.</summary>
    Public Class PatientFeedBackBLL
    End Class
End Namespace
