' Stand-in for the BigInteger class library (a global-namespace BigInteger class that parses a
' number written in any radix). It keeps the value in System.Numerics.BigInteger and does the
' arithmetic there.

Namespace Global

    Public Class BigInteger

        Private ReadOnly _v As System.Numerics.BigInteger

        Public Sub New(value As Long)
            _v = New System.Numerics.BigInteger(value)
        End Sub

        ''' <summary>Parses value written in the given radix (2 to 36); a leading "-" makes it negative.</summary>
        Public Sub New(value As String, radix As Integer)
            If radix < 2 OrElse radix > 36 Then Throw New ArgumentException("Radix must be between 2 and 36.", NameOf(radix))
            Dim s = If(value, "").Trim()
            Dim negativan = s.StartsWith("-")
            If negativan Then s = s.Substring(1)
            Dim r As System.Numerics.BigInteger = System.Numerics.BigInteger.Zero
            For Each c In s.ToUpperInvariant()
                Dim d As Integer
                If c >= "0"c AndAlso c <= "9"c Then
                    d = AscW(c) - AscW("0"c)
                ElseIf c >= "A"c AndAlso c <= "Z"c Then
                    d = AscW(c) - AscW("A"c) + 10
                Else
                    d = radix
                End If
                If d >= radix Then Throw New ArithmeticException("Invalid string in constructor.")
                r = r * radix + d
            Next
            _v = If(negativan, -r, r)
        End Sub

        Public Shared Widening Operator CType(value As Long) As BigInteger
            Return New BigInteger(value)
        End Operator

        ''' <summary>The value in decimal.</summary>
        Public Overrides Function ToString() As String
            Return _v.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End Function

    End Class

End Namespace
