' Stand-in for the Comprobaciones library of the host program: keystroke checks.
Imports System.Globalization

Namespace Comprobaciones

    Public Class Comprobaciones
        ''' <summary>
        ''' Lets digits, control keys and, when decimales is True, one decimal separator (the
        ''' current culture's) through; any other key comes back as ControlChars.NullChar.
        ''' </summary>
        Public Function textoNumerico(tecla As Char, sender As Object, decimales As Boolean) As Char
            Dim separador As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            If Char.IsDigit(tecla) OrElse Char.IsControl(tecla) Then Return tecla
            If decimales AndAlso tecla = separador AndAlso Not CType(sender, Control).Text.Contains(separador) Then Return tecla
            Return ControlChars.NullChar
        End Function
    End Class

End Namespace
