' Parses color text into System.Drawing.Color values, accepting hex forms with a leading '#' and
' scRGB forms beginning "sc#". The first characters pick the branch, and then the length or the
' comma count picks the layout. Each unrecognized shape ends in an exception or in Color.Empty,
' depending on throwOnFail, so callers that pass False must treat Color.Empty as "no color".
Imports System.Drawing

Public Class PublicFcts

    ''' <summary>Converts a string to a Color.</summary>
    ''' <param name="c">
    '''  The string to convert. #ARGB, #RGB, #RRGGBB, #AARRGGBB and
    '''  sc#[scA,]scR,scG,scB format strings are supported.
    ''' </param>
    ''' <param name="throwOnFail">If True, throws an exception if conversion fails.</param>
    ''' <returns>The Color.</returns>
    ''' <exception cref="System.FormatException">
    '''  When c is in a not recognized format and throwOnFail is True.
    ''' </exception>
    Public Shared Function StringToColor(c As String, throwOnFail As Boolean) As Color
        ' Handle null and empty strings.
        If String.IsNullOrEmpty(c) = True Then
            ' Null or empty input raises ArgumentException here, not the FormatException used for
            ' malformed text.
            If throwOnFail Then
                Throw New ArgumentException("Invalid color string.", "c")
            Else
                Return Color.Empty
            End If
        End If
        ' Handle #ARGB, #RGB, #RRGGBB and #AARRGGBB format strings.
        If c(0) = "#"c Then
            ' With a leading '#', the total length including the '#' picks the layout (9, 7, 5 or
            ' 4 characters), and any other length is rejected.
            Select Case c.Length
                Case 9 ' #AARRGGBB
                    ' Example: "#80FF0000" parses to &H80FF0000, which the shifts and masks below
                    ' split into alpha 128, red 255, green 0 and blue 0.
                    Dim argb As UInt32 = Convert.ToUInt32(c.Substring(1), 16)
                    Dim a As Byte = CByte(argb >> 24)
                    Dim r As Byte = CByte((argb >> 16) And &HFF)
                    Dim g As Byte = CByte((argb >> 08) And &HFF)
                    Dim b As Byte = CByte(argb And &HFF)
                    Return Color.FromArgb(a, r, g, b)
                Case 7 ' #RRGGBB
                    Dim argb As UInt32 = Convert.ToUInt32(c.Substring(1), 16)
                    Dim r As Byte = CByte((argb >> 16) And &HFF)
                    Dim g As Byte = CByte((argb >> 08) And &HFF)
                    Dim b As Byte = CByte(argb And &HFF)
                    ' The six-digit form carries no alpha, so the color is fully opaque.
                    Return Color.FromArgb(255, r, g, b)
                Case 5 ' #ARGB
                    Dim argb As UInt16 = Convert.ToUInt16(c.Substring(1), 16)
                    ' Each hex digit is a 4-bit nibble, isolated by shifting it to the bottom and
                    ' masking with &HF.
                    Dim a As Byte = CByte(((argb >> 12) And &HF))
                    Dim r As Byte = CByte(((argb >> 08) And &HF))
                    Dim g As Byte = CByte(((argb >> 04) And &HF))
                    Dim b As Byte = CByte((argb And &HF))
                    ' Copying the nibble into the high half scales 0..15 onto 0..255, so &HA
                    ' becomes &HAA (170) and &HF becomes &HFF (255).
                    a = CByte(a << 4) Or a
                    r = CByte(r << 4) Or r
                    g = CByte(g << 4) Or g
                    b = CByte(b << 4) Or b
                    Return Color.FromArgb(a, r, g, b)
                Case 4 ' #RGB
                    ' Example: "#1C3" gives &H1C3, so red 1, green C and blue 3 expand to &H11,
                    ' &HCC and &H33, with alpha fixed at 255.
                    Dim rgb As UInt16 = Convert.ToUInt16(c.Substring(1), 16)
                    Dim r As Byte = CByte(((rgb >> 08) And &HF))
                    Dim g As Byte = CByte(((rgb >> 04) And &HF))
                    Dim b As Byte = CByte((rgb And &HF))
                    r = CByte(r << 4) Or r
                    g = CByte(g << 4) Or g
                    b = CByte(b << 4) Or b
                    Return Color.FromArgb(255, r, g, b)
                Case Else
                    If throwOnFail Then
                        Throw New FormatException([String].Format("The {0} string passed in the c argument is not a recognized Color format.", c))
                    Else
                        Return Color.Empty
                    End If
            End Select
        End If
        ' Handle sc#[scA,]scR,scG,scB format strings.
        If c.Length > 3 AndAlso c(0) = "s"c AndAlso c(1) = "c"c AndAlso c(2) = "#"c Then
            ' Splitting on commas gives four parts when alpha is present and three when it is not.
            ' The "sc#" prefix stays on the first part and is stripped with Substring(3).
            Dim values As String() = c.Split(New Char() {","c})
            If values.Length = 4 Then
                ' Components are parsed with the invariant culture, so '.' is the decimal
                ' separator whatever the locale.
                Dim a As Double = Double.Parse(values(0).Substring(3), CultureInfo.InvariantCulture)
                Dim r As Double = Double.Parse(values(1), CultureInfo.InvariantCulture)
                Dim g As Double = Double.Parse(values(2), CultureInfo.InvariantCulture)
                Dim b As Double = Double.Parse(values(3), CultureInfo.InvariantCulture)
                ' Each component is scaled by 255 and converted with CByte, which rounds to the
                ' nearest integer (ties to even) and throws OverflowException outside 0..255, so
                ' components must lie in 0..1. Example: "sc#0.5,1,0,0" gives alpha 128 (127.5
                ' rounds to even), red 255, green 0 and blue 0.
                Return Color.FromArgb(CByte(a * 255), CByte(r * 255), CByte(g * 255), CByte(b * 255))
            ElseIf values.Length = 3 Then
                Dim r As Double = Double.Parse(values(0).Substring(3), CultureInfo.InvariantCulture)
                Dim g As Double = Double.Parse(values(1), CultureInfo.InvariantCulture)
                Dim b As Double = Double.Parse(values(2), CultureInfo.InvariantCulture)
                Return Color.FromArgb(255, CByte(r * 255), CByte(g * 255), CByte(b * 255))
            Else
                If throwOnFail Then
                    Throw New FormatException([String].Format("The {0} string passed in the c argument is not a recognized Color format (sc#[scA,]scR,scG,scB).", c))
                Else
                    Return Color.Empty
                End If
            End If
        End If
        ' Text starting with neither '#' nor "sc#" ends here: FormatException when throwOnFail
        ' is True, otherwise Color.Empty.
        If throwOnFail Then
            Throw New FormatException([String].Format("The {0} string passed in the c argument is not a recognized Color format.", c))
        End If
        Return Color.Empty
    End Function

End Class
