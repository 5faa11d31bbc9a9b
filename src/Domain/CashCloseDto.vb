Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' One cash close as the page hands it to CashCloseBLL.Save. StartDate keeps Date's default value
    ''' when the page showed no start-date entry.
    ''' </summary>
    Public Class CashCloseDto
        Public Property DenominationList As List(Of DenominationDto)
        Public Property StartDate As Date
        Public Property UserCode As String
        Public Property MultiHospitalCode As String
    End Class
End Namespace
