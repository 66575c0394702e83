Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>Business layer of housekeeping. The page only creates it.</summary>
    Public Class HouseKeepingBLL
    End Class
End Namespace
