' Stand-in for the document classes of the Tring fiscal printer driver (Tring.Fiscal.Driver.dll):
' a receipt with its customer, items and payments, as the program fills them before it sends
' the receipt to TringFiskalniPrinter.

Namespace Global.Tring.Fiscal.Driver

    Public Enum VrstePlacanja
        Gotovinsko
        Kartice
        Virman
        OstaliOblici
        PLACANJE_GOTOVINA
    End Enum

    Public Enum VrstePoreskihStopa
        RedovniPDV_23Posto
    End Enum

    Public Enum VrsteOdgovora
        ODGOVOR_OK
        GRESKA
    End Enum

    Public Class Kupac
        Public Property Naziv As String = ""
        Public Property Adresa As String = ""
        Public Property PostanskiBroj As String = ""
        Public Property Grad As String = ""
        Public Property PDVbroj As String = ""
        Public Property IDbroj As String = ""
    End Class

    Public Class Artikal
        Public Property Sifra As String = ""
        Public Property Naziv As String = ""
        Public Property JM As String = ""
        Public Property Stopa As VrstePoreskihStopa
        Public Property Cijena As Decimal
    End Class

    Public Class RacunStavka
        Public Property Artikal As Artikal
        Public Property Kolicina As Decimal
        ''' <summary>Discount in percent of the line value.</summary>
        Public Property Rabat As Decimal

        Friend ReadOnly Property Iznos As Decimal
            Get
                If Artikal Is Nothing Then Return 0D
                Return Math.Round(Kolicina * Artikal.Cijena * (1D - Rabat / 100D), 2, MidpointRounding.AwayFromZero)
            End Get
        End Property
    End Class

    Public Class Racun
        Public Property BrojRacuna As String = ""
        Public Property Napomena As String = ""
        Public Property Kupac As Kupac

        Friend ReadOnly Stavke As New List(Of RacunStavka)
        Friend ReadOnly Placanja As New List(Of KeyValuePair(Of VrstePlacanja, Decimal))

        Public Sub DodajStavkuRacuna(stavka As RacunStavka)
            Stavke.Add(stavka)
        End Sub

        Public Sub DodajVrstuPlacanja(vrsta As VrstePlacanja, iznos As Decimal)
            Placanja.Add(New KeyValuePair(Of VrstePlacanja, Decimal)(vrsta, iznos))
        End Sub
    End Class

End Namespace
