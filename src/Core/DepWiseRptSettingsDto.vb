Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' One row of the department-wise report settings: the department and speciality codes, the
    ''' report file name and the HTML file name.
    ''' </summary>
    Public Class DepWiseRptSettingsDto
        Public Property Dpcode As String
        Public Property SpCode As String
        Public Property CrstlRptname As String
        Public Property HtmlRptName As String
    End Class
End Namespace
