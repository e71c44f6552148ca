Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' One working day of a calendar: the day code (SUN to SAT), its start and end as
    ''' "dd/MM/yyyy HH:mm" text, and its duration in hours and minutes.
    ''' </summary>
    Public Class CrmBusinessHoursDetailDto
        Public Property BDC_DAY As String
        Public Property BDD_STARTINGHOUR As String
        Public Property BDD_ENDINGHOUR As String
        Public Property BDN_DURATIONHRS As Integer
        Public Property BDN_DURATIONMINS As Integer
    End Class

End Namespace
