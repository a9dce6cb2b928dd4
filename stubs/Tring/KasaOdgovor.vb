' Stand-in for the reply class of the Tring fiscal printer driver (Tring.Fiscal.Driver.dll): the
' kind of reply and its named values, filled by TringFiskalniPrinter from what it was sent.

Namespace Global.Tring.Fiscal.Driver

    Public Class KasaOdgovorStavka
        Public Property Naziv As String
        Public Property Vrijednost As Object

        Public Sub New(naziv As String, vrijednost As Object)
            Me.Naziv = naziv
            Me.Vrijednost = vrijednost
        End Sub
    End Class

    Public Class KasaOdgovor
        Public Property VrstaOdgovora As VrsteOdgovora = VrsteOdgovora.GRESKA

        Private ReadOnly _stavke As New List(Of KasaOdgovorStavka)

        ''' <summary>The reply's entries (error entries when VrstaOdgovora is GRESKA).</summary>
        Public ReadOnly Property Odgovori As List(Of KasaOdgovorStavka)
            Get
                Return _stavke
            End Get
        End Property

        ''' <summary>The same entries, as the command's reply values.</summary>
        Public ReadOnly Property OdgovorCom As List(Of KasaOdgovorStavka)
            Get
                Return _stavke
            End Get
        End Property

        Public ReadOnly Property BrojOdgovora As Integer
            Get
                Return _stavke.Count
            End Get
        End Property

        Friend Sub Dodaj(naziv As String, vrijednost As Object)
            _stavke.Add(New KasaOdgovorStavka(naziv, vrijednost))
        End Sub

        Friend Shared Function Greska(poruka As String) As KasaOdgovor
            Dim o As New KasaOdgovor With {.VrstaOdgovora = VrsteOdgovora.GRESKA}
            o.Dodaj("Greska", poruka)
            Return o
        End Function
    End Class

End Namespace
