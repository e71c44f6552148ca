Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' A business-hours calendar: BH_SLNO is 0 for a new one. BHC_TYPE is "ALL" (24 hrs x 7 days)
    ''' or "SLD" (selected days, one ListDetailDTO entry a day).
    ''' </summary>
    Public Class CrmBusinessHoursDto
        Public Property BH_SLNO As Integer
        Public Property BHC_NAME As String
        Public Property BHC_DESC As String
        Public Property BHC_ACTIVE As String
        Public Property BHC_TYPE As String
        Public Property UserCode As String
        Public Property ListDetailDTO As List(Of CrmBusinessHoursDetailDto)
    End Class

End Namespace
