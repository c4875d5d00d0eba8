''' <summary>
''' Turns raw directory and registry property values into display strings, writes byte counts with
''' binary unit suffixes, and maps country names to two-letter codes. FromProperty is the entry
''' point for property values: it picks a formatter from the runtime type name, and FromArray calls
''' back into FromProperty for each element, so nested arrays, and byte arrays inside object arrays,
''' get the same treatment. The fromObj argument passes unchanged through that recursion and decides
''' the byte prefix and the list separator. FromProperty, FromBytes and FromArray return "&lt;Not
''' Set&gt;" for a missing value or one that yields no text. Every method is Shared and no state is
''' kept between calls.
''' </summary>
Public Class Converting

    ''' <summary>
    ''' One row of the country lookup table: Text holds the country name as listed and Value the
    ''' two-letter code CountryCode returns for it.
    ''' </summary>
    Private Structure CountryListItem
        Public Text As String
        Public Value As String
    End Structure
    ''' <summary>
    ''' Chooses the output style for FromProperty, FromBytes and FromArray. ActiveDirectory puts
    ''' "0x" before each byte and ";" between list items, Registry gives bare hex bytes and ";", and
    ''' RegistryEditor gives bare hex bytes and one list item per line.
    ''' </summary>
    Public Enum fromObj
        ActiveDirectory = 0
        Registry = 1
        RegistryEditor = 2
    End Enum


#Region "FromProperty routines"

    ''' <summary>
    ''' Formats any property value as text by dispatching on the full runtime type name. Nothing
    ''' gives "&lt;Not Set&gt;". For arrays the result depends on from, which is handed on to
    ''' FromBytes and FromArray, and from there back into this method for each array element.
    ''' </summary>
    Public Shared Function FromProperty(ByVal obj As Object, ByVal from As Converting.fromObj) As String
        Dim ret As String

        ret = "<Not Set>"
        If Not IsNothing(obj) Then
            ' GetType.ToString yields the full type name, such as "System.Byte[]", so each Case
            ' must match that text exactly. Only the three array types listed go to FromArray; any
            ' other type, arrays included, takes the Case Else path.
            Select Case obj.GetType.ToString
                Case "System.Byte[]"
                    ret = FromBytes(obj, from)
                Case "System.__ComObject"
                    ' Every value whose runtime type is the generic COM wrapper is treated as a
                    ' large integer. A COM object of another kind fails the conversion inside
                    ' FromLargeInteger and comes back as "???" rather than throwing.
                    ret = FromLargeInteger(obj)
                Case "System.String[]"
                    ret = FromArray(obj, from)
                Case "System.Object[]"
                    ret = FromArray(obj, from)
                Case "System.UInt16[]"
                    ret = FromArray(obj, from)
                Case Else

                    ' Strings, numbers and other plain values use their own ToString, so a string
                    ' property comes back unchanged.
                    ret = obj.ToString
            End Select
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Converts a 64-bit value held as a COM object with separate HighPart and LowPart into decimal
    ''' text. It joins the two halves as hex instead of adding them arithmetically, because LowPart
    ''' is signed and a plain HighPart * 2^32 + LowPart sum would go wrong whenever LowPart is
    ''' negative.
    ''' </summary>
    Public Shared Function FromLargeInteger(ByVal obj As Object) As String
        Dim li As ActiveDs.LargeInteger
        Dim ret As String

        ret = "<Not Set>"
        Try
            ' This conversion needs the object to support the LargeInteger interface. If it does
            ' not, the exception is caught below and "???" is returned.
            li = obj
            ' Hex of a negative Integer gives its eight-digit two's-complement form, so LowPart =
            ' -1 becomes "FFFFFFFF". Padding LowPart to eight digits keeps HighPart in the upper
            ' 32 bits: HighPart 1 and LowPart 0 give "1" & "00000000" = "100000000".
            ret = Hex(li.HighPart) & Hex(li.LowPart).PadLeft(8, "0"c)
            ' The joined hex is read back as a signed 64-bit number. "100000000" becomes
            ' 4294967296, HighPart 0 with LowPart -1 gives "0FFFFFFFF" = 4294967295, and sixteen F
            ' digits (both halves -1) give -1, so negative 64-bit values keep their sign.
            ret = Convert.ToInt64(ret, 16).ToString
        Catch
            ret = "???"
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Writes each byte as two upper-case hex digits separated by single spaces. In ActiveDirectory
    ''' style each byte gets a "0x" prefix. Example: bytes 1 and 171 give "0x01 0xAB" for
    ''' ActiveDirectory and "01 AB" for Registry or RegistryEditor.
    ''' </summary>
    Public Shared Function FromBytes(ByVal obj As Object, ByVal from As Converting.fromObj) As String
        Dim b As Byte
        Dim ret As String
        Dim s As String
        Dim ss As String

        ret = "<Not Set>"
        s = ""
        For Each b In obj
            ss = Hex(b)
            ' Hex drops leading zeros, so values below 16 are padded by hand to keep every byte
            ' two digits wide, e.g. 5 becomes "05".
            If ss.Length < 2 Then ss = "0" & ss
            Select Case from
                Case fromObj.ActiveDirectory
                    s = s & "0x" & ss & " "
                Case fromObj.Registry, fromObj.RegistryEditor
                    s = s & ss & " "
            End Select
        Next
        ' An empty array adds nothing to s, and so does a from value outside the three enum
        ' members; both cases return "<Not Set>" instead of an empty string.
        If s = "" Then Return ret
        ' Every byte appended a trailing space, so the last character is cut off.
        ret = Mid(s, 1, s.Length - 1)
        Return ret
    End Function

    ''' <summary>
    ''' Joins the formatted elements of an array into one string. Each element goes back through
    ''' FromProperty, so a Nothing element shows as "&lt;Not Set&gt;" within the list and a
    ''' byte-array element is written as hex. Example: {"a", "b"} gives "a;b" for ActiveDirectory or
    ''' Registry, and "a" and "b" on separate lines for RegistryEditor.
    ''' </summary>
    Public Shared Function FromArray(ByVal obj As Object, ByVal from As Converting.fromObj) As String
        Dim i As Integer
        Dim num As Integer
        Dim ret As String
        Dim s As String

        ret = "<Not Set>"
        s = ""
        ' Length is resolved at run time on the passed object. An empty array gives num = -1, so
        ' the loop body never runs and the result is "<Not Set>".
        num = obj.Length - 1
        For i = 0 To num
            Select Case from
                Case fromObj.ActiveDirectory
                    s = s & FromProperty(obj(i), from) & ";"
                Case fromObj.Registry
                    s = s & FromProperty(obj(i), from) & ";"
                Case fromObj.RegistryEditor
                    ' The editor style puts each value on its own line, using the two-character
                    ' CRLF pair as the separator.
                    s = s & FromProperty(obj(i), from) & vbCrLf
            End Select
        Next
        ' s is empty only when no element was appended, i.e. an empty array or an unknown from
        ' value. An array of empty strings still leaves separators behind, so {""} in
        ' ActiveDirectory style returns "" rather than "<Not Set>".
        If s = "" Then Return ret
        ' The separator removed must match the one appended: ";" is one character, while vbCrLf is
        ' two, so the editor style trims two characters.
        If from <> fromObj.RegistryEditor Then
            ret = Mid(s, 1, s.Length - 1)
        Else
            ret = Mid(s, 1, s.Length - 2)
        End If
        Return ret
    End Function

#End Region

    ''' <summary>
    ''' Writes a byte count with a two-decimal figure and a binary unit letter, using 1024-based
    ''' steps. The tests run from the largest unit down and each threshold is inclusive, so 1048576
    ''' gives "1.00 M" rather than "1024.00 K".
    ''' </summary>
    Public Shared Function Bytes(ByVal Value As Long) As String
        Dim s As String

        s = ""
        If Value >= 1073741824 Then
            ' 1073741824 is 1024^3. Dividing a Long with / gives a Double, so the fraction
            ' survives: 1610612736 gives "1.50 G". Format applies the current culture's decimal
            ' separator.
            s = Format(Value / 1073741824, "0.00") & " G"
        ElseIf Value >= 1048576 Then
            s = Format(Value / 1048576, "0.00") & " M"
        ElseIf Value >= 1024 Then
            ' 1024 is 1024^1, so 1536 gives "1.50 K".
            s = Format(Value / 1024, "0.00") & " K"
        Else
            ' Values below 1024, zero and negative numbers included, are written as plain digits
            ' with no unit, e.g. 512 gives "512".
            s = Value.ToString
        End If
        Return s
    End Function

    ''' <summary>
    ''' Looks up the two-letter code for a country name in a fixed table. The table is rebuilt on
    ''' every call and searched from the start; the first matching row wins and an unmatched name
    ''' returns "".
    ''' </summary>
    Public Shared Function CountryCode(ByVal CountryName As String) As String
        Dim i As Integer
        ' The list is local, so nothing is cached between calls; every row below is added again
        ' each time the method runs.
        Dim List As New List(Of CountryListItem)
        Dim Temp As CountryListItem
        Dim code As String

        code = ""
        ' The first row pairs an empty name with an empty code, so an empty input matches it and
        ' returns "". In a VB string comparison Nothing equals "", so a Nothing input ends the
        ' same way.
        Temp = New CountryListItem
        Temp.Text = "" : Temp.Value = ""
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Afghanistan" : Temp.Value = "AF"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Albania" : Temp.Value = "AL"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Algeria" : Temp.Value = "DZ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Andorra" : Temp.Value = "AD"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Angola" : Temp.Value = "AO"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Antigua and Barbuda" : Temp.Value = "AG"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Argentina" : Temp.Value = "AR"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Armenia" : Temp.Value = "AM"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Australia" : Temp.Value = "AU"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Austria" : Temp.Value = "AT"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Azerbaijan" : Temp.Value = "AZ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Bahamas" : Temp.Value = "BS"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Bahrain" : Temp.Value = "BH"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Bangladesh" : Temp.Value = "BD"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Barbados" : Temp.Value = "BB"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Belarus" : Temp.Value = "BY"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Belgium" : Temp.Value = "BE"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Belize" : Temp.Value = "BZ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Benin" : Temp.Value = "BJ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Bhutan" : Temp.Value = "BT"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Bolivia" : Temp.Value = "BO"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Bosnia and Herzogovina" : Temp.Value = "BA"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Botswana" : Temp.Value = "BW"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Brazil" : Temp.Value = "BR"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Brunei" : Temp.Value = "BN"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Bulgaria" : Temp.Value = "BG"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Burkina Faso" : Temp.Value = "BF"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Burundi" : Temp.Value = "BI"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Cambodia" : Temp.Value = "KH"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Cameroon" : Temp.Value = "CM"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Canada" : Temp.Value = "CA"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Cape Verde" : Temp.Value = "CV"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Central African Republic" : Temp.Value = "CF"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Chad" : Temp.Value = "TD"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Chile" : Temp.Value = "CL"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "China" : Temp.Value = "CN"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Colombia" : Temp.Value = "CO"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Comoros" : Temp.Value = "KM"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Congo (Brazzaville)" : Temp.Value = "CG"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Congo, Democratic Republic of the" : Temp.Value = "CD"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Costa Rica" : Temp.Value = "CR"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Cote DIvoire" : Temp.Value = "CI"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Croatia" : Temp.Value = "HR"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Cuba" : Temp.Value = "CU"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Cyprus" : Temp.Value = "CY"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Czech Republic" : Temp.Value = "CZ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Denmark" : Temp.Value = "DK"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Djibouti" : Temp.Value = "DJ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Dominica" : Temp.Value = "DM"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Dominican Republic" : Temp.Value = "DO"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "East Timor" : Temp.Value = "TL"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Ecuador" : Temp.Value = "EC"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Egypt" : Temp.Value = "EG"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "El Salvador" : Temp.Value = "SV"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Equatorial Guinea" : Temp.Value = "GQ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Eritrea" : Temp.Value = "ER"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Estonia" : Temp.Value = "EE"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Ethiopia" : Temp.Value = "ET"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Fiji" : Temp.Value = "FJ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Finland" : Temp.Value = "FI"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "France" : Temp.Value = "FR"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Gabon" : Temp.Value = "GA"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Gambia" : Temp.Value = "GM"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Georgia" : Temp.Value = "GE"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Germany" : Temp.Value = "DE"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Ghana" : Temp.Value = "GH"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Greece" : Temp.Value = "GR"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Grenada" : Temp.Value = "GD"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Guatemala" : Temp.Value = "GT"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Guinea" : Temp.Value = "GN"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Guinea-Bissau" : Temp.Value = "GW"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Guyana" : Temp.Value = "GY"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Haiti" : Temp.Value = "HT"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Honduras" : Temp.Value = "HN"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Hungary" : Temp.Value = "HU"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Iceland" : Temp.Value = "IS"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "India" : Temp.Value = "IN"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Indonesia" : Temp.Value = "ID"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Iran" : Temp.Value = "IR"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Iraq" : Temp.Value = "IQ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Ireland" : Temp.Value = "IE"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Israel" : Temp.Value = "IL"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Italy" : Temp.Value = "IT"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Jamaica" : Temp.Value = "JM"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Japan" : Temp.Value = "JP"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Jordan" : Temp.Value = "JO"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Kazakhstan" : Temp.Value = "KZ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Kenya" : Temp.Value = "KE"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Kiribati" : Temp.Value = "KI"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Korea, North" : Temp.Value = "KP"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Korea, South" : Temp.Value = "KR"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Kuwait" : Temp.Value = "KW"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Kyrgyzstan" : Temp.Value = "KG"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Laos" : Temp.Value = "LA"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Latvia" : Temp.Value = "LV"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Lebanon" : Temp.Value = "LB"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Lesotho" : Temp.Value = "LS"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Liberia" : Temp.Value = "LR"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Libya" : Temp.Value = "LY"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Liechtenstein" : Temp.Value = "LI"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Lithuania" : Temp.Value = "LT"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Luxembourg" : Temp.Value = "LU"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Macedonia" : Temp.Value = "MK"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Madagascar" : Temp.Value = "MG"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Malawi" : Temp.Value = "MW"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Malaysia" : Temp.Value = "MY"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Maldives" : Temp.Value = "MV"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Mali" : Temp.Value = "ML"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Malta" : Temp.Value = "MT"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Marshall Islands" : Temp.Value = "MH"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Mauritania" : Temp.Value = "MR"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Mauritius" : Temp.Value = "MU"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Mexico" : Temp.Value = "MX"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Micronesia" : Temp.Value = "FM"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Moldova" : Temp.Value = "MD"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Monaco" : Temp.Value = "MC"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Mongolia" : Temp.Value = "MN"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Morocco" : Temp.Value = "MA"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Mozambique" : Temp.Value = "MZ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Myanmar" : Temp.Value = "MM"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Namibia" : Temp.Value = "NA"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Nauru" : Temp.Value = "NR"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Nepal" : Temp.Value = "NP"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Netherlands" : Temp.Value = "NL"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "New Zealand" : Temp.Value = "NZ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Nicaragua" : Temp.Value = "NI"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Niger" : Temp.Value = "NE"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Nigeria" : Temp.Value = "NG"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Norway" : Temp.Value = "NO"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Oman" : Temp.Value = "OM"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Pakistan" : Temp.Value = "PK"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Panama" : Temp.Value = "PA"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Papua New Guinea" : Temp.Value = "PG"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Paraguay" : Temp.Value = "PY"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Peru" : Temp.Value = "PE"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Philippines" : Temp.Value = "PH"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Poland" : Temp.Value = "PL"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Portugal" : Temp.Value = "PT"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Quatar" : Temp.Value = "QA"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Romania" : Temp.Value = "RO"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Russia" : Temp.Value = "RU"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Rwanda" : Temp.Value = "RW"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Saint Kitts and Nevis" : Temp.Value = "KN"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Saint Lucia" : Temp.Value = "LC"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Saint Vincent and The Grenadines" : Temp.Value = "VC"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Samoa" : Temp.Value = "WS"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "San Marino" : Temp.Value = "SM"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Sao Tome and Principe" : Temp.Value = "ST"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Saudi Arabia" : Temp.Value = "SA"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Senegal" : Temp.Value = "SN"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Seychelles" : Temp.Value = "SC"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Sierra Leone" : Temp.Value = "SL"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Singapore" : Temp.Value = "SG"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Slovakia" : Temp.Value = "SK"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Slovenia" : Temp.Value = "SI"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Solomon Islands" : Temp.Value = "SB"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Somalia" : Temp.Value = "SO"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "South Africa" : Temp.Value = "ZA"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Spain" : Temp.Value = "ES"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Sri Lanka" : Temp.Value = "LK"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Sudan" : Temp.Value = "SD"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Suriname" : Temp.Value = "SR"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Swaziland" : Temp.Value = "SZ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Sweden" : Temp.Value = "SE"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Switzerland" : Temp.Value = "CH"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Syria" : Temp.Value = "SY"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Taiwan" : Temp.Value = "TW"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Tajikistan" : Temp.Value = "TJ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Tanzania" : Temp.Value = "TZ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Thailand" : Temp.Value = "TH"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Togo" : Temp.Value = "TG"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Trinidad and Tobago" : Temp.Value = "TT"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Tunisia" : Temp.Value = "TN"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Turkey" : Temp.Value = "TR"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Turkmenistan" : Temp.Value = "TM"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Tuvalu" : Temp.Value = "TV"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Uganda" : Temp.Value = "UG"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Ukraine" : Temp.Value = "UA"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "United Arab Emirates" : Temp.Value = "AE"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "United Kingdom" : Temp.Value = "GB"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "United States" : Temp.Value = "US"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Uruguay" : Temp.Value = "UY"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Uzbekistan" : Temp.Value = "UZ"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Vanuatu" : Temp.Value = "VU"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Vatican City" : Temp.Value = "VA"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Venezuela" : Temp.Value = "VE"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Vietnam" : Temp.Value = "VN"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Western Sahara" : Temp.Value = "EH"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Yemen" : Temp.Value = "YE"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Zambia" : Temp.Value = "ZM"
        List.Add(Temp)
        Temp = New CountryListItem
        Temp.Text = "Zimbabwe" : Temp.Value = "ZW"
        List.Add(Temp)

        ' The search stops at the first matching row because of Exit For, so if two rows had the
        ' same name, the earlier one would decide the code.
        For i = 0 To List.Count - 1
            ' Only the table side is upper-cased, so the caller must pass the name in upper case.
            ' With binary comparison "CANADA" returns "CA" but "Canada" matches nothing. The names
            ' must also match the table's spelling exactly, including punctuation such as "Congo
            ' (Brazzaville)".
            If List(i).Text.ToUpper = CountryName Then
                code = List(i).Value : Exit For
            End If
        Next
        ' code starts as "", so an unknown name returns an empty string rather than Nothing or an
        ' error.
        Return code
    End Function

End Class
