''' <summary>
''' Tax conversion between a price without tax (mdecTAXOutData) and with tax (mdecTAXInData) at
''' mintTAX percent. The tax amount is rounded to mintInKeta decimal places by mintInType: 0
''' truncate, 1 round half up, 2 round up; so converting back gives the price converted.
''' </summary>
Public Class cls共通TAX
    Public mdecTAXOutData As Decimal
    Public mdecTAXInData As Decimal
    Public mintTAX As Integer
    Public mintInType As Integer
    Public mintInKeta As Integer

    Public Sub subTAXIN()
        mdecTAXInData = mdecTAXOutData + FncRound(mdecTAXOutData * mintTAX / 100)
    End Sub

    Public Sub subTAXOut()
        mdecTAXOutData = mdecTAXInData - FncRound(mdecTAXInData * mintTAX / (100 + mintTAX))
    End Sub

    Private Function FncRound(ByVal decData As Decimal) As Decimal
        Dim decScale As Decimal = CDec(10 ^ mintInKeta)
        Dim decAbs As Decimal = Math.Abs(decData) * decScale
        Select Case mintInType
            Case 1
                decAbs = Math.Round(decAbs, MidpointRounding.AwayFromZero)
            Case 2
                decAbs = Math.Ceiling(decAbs)
            Case Else
                decAbs = Math.Truncate(decAbs)
        End Select
        Return Math.Sign(decData) * decAbs / decScale
    End Function
End Class
