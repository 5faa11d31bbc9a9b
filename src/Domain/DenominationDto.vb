Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' One denomination row of a cash close: its serial, face value, type ("C" note, "P" coin) and the
    ''' counted notes and coins.
    ''' </summary>
    Public Class DenominationDto
        Public Property DenominationSerial As Integer
        Public Property DenominationValue As Decimal
        Public Property DenominationType As String
        Public Property NoOfCoin As Integer
        Public Property NoOfCurrency As Integer
    End Class
End Namespace
