Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Holds VSC_SLNO_UNIQ of the matched visit; Nothing when no visit matched.
    ''' </summary>
    Public Class VisitDto
        Public Property VisitSlNoUnique As String
    End Class
End Namespace
