Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>Business layer of employees. The page only creates it.</summary>
    Public Class EmployeeBL
    End Class
End Namespace
