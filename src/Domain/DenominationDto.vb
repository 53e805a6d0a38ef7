Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' One denomination's counts for a save: (NoOfCurrency + NoOfCoin) × DenominationValue gives
    ''' the stored amount, and adUserCode gives the row's us_code.
    ''' </summary>
    Public Class DenominationDto
        Public Property DenominationSerial As Integer
        Public Property DenominationValue As Decimal
        Public Property DenominationType As Char
        Public Property NoOfCoin As Integer
        Public Property NoOfCurrency As Integer
        Public Property adUserCode As String
    End Class
End Namespace
