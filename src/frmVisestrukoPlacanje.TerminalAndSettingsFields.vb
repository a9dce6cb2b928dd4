Partial Public Class frmVisestrukoPlacanje

    ' What the card terminal sends on the serial port is gathered in inputData until the ETX; the
    ' fields of an approved card payment are kept as the text they arrived as.
    Private inputData As String = ""
    Private NazKart As String = ""
    Private BrKart As String = ""
    Private NaplIzn As String = ""
    Private BrPotvrde As String = ""
    Private BrOdobrenja As String = ""
    Private BrRata As String = ""
    Private Odgoda As String = ""

    ' The central-office payment settings handed to the form, as frmRacunSplit_1024 keeps them.
    Private myCentTipCijene As Integer
    Private myCentPovecanjeCijene As Decimal
    Private myCentUnosUkup As Boolean
    Private myCentDefIznos As Decimal
    Private myCentObaveznaIdentifikacija As Boolean
    Private myCentZabranjenaPlacanja As String

End Class
