' Converts between Decimal amounts and text written with Chinese capital digits, in both
' directions. FormatAmount handles zero, sign and an upper limit, then splits the number at the
' decimal point: BuildDigits cuts the integer part into four-digit sections for FormatUnitGroups
' to spell out, and FormatFraction spells the first two fractional digits. ParseAmount runs the
' reverse path: it strips the sign and the trailing marker, splits at 元, and adds the results of
' ParseWholeNumber and ParseCents. Parsing reads the digit and unit tables that the shared
' constructor fills after EnsureInitialized has run. FormatNumericText parses a string and then
' formats it.
Namespace ChineseCapitalNumerals
    Partial Friend Class CapitalAmountConverter
        ''' <summary>
        ''' Maps each of the ten capital digit characters, 零 through 玖, to its value 0 to 9; both
        ''' ParseWholeNumber and ParseCents look characters up here.
        ''' </summary>
        Private Shared ReadOnly DigitValues As Dictionary(Of Char, Integer)
        ''' <summary>
        ''' Multiplier for each unit text. ParseWholeNumber looks keys up with a one-character
        ''' string, so only single-character keys can match.
        ''' </summary>
        Private Shared ReadOnly UnitValues As Dictionary(Of String, Long)

        ''' <summary>
        ''' EnsureInitialized is called before the tables are built, so it has run before any
        ''' parsing reads them.
        ''' </summary>
        Shared Sub New()
            EnsureInitialized()
            DigitValues = New Dictionary(Of Char, Integer) From {
                {"零"c, 0},
                {"壹"c, 1},
                {"贰"c, 2},
                {"叁"c, 3},
                {"肆"c, 4},
                {"伍"c, 5},
                {"陆"c, 6},
                {"柒"c, 7},
                {"捌"c, 8},
                {"玖"c, 9}
            }
            ' The values fall into three kinds that ParseWholeNumber treats differently: 1 flushes
            ' the current section, 10 to 1000 scale the pending digit, and 10000 or more close a
            ' whole section.
            UnitValues = New Dictionary(Of String, Long) From {
                {ResourceStrings.ckb(2072), 1L},
                {ResourceStrings.ckb(2078), 10L},
                {ResourceStrings.ckb(2084), 100L},
                {ResourceStrings.ckb(2090), 10L},
                {ResourceStrings.ckb(2096), 100L},
                {ResourceStrings.ckb(2102), 1000L},
                {ResourceStrings.ckb(2108), 10000L},
                {ResourceStrings.ckb(2114), 100000000L}
            }
        End Sub

        Public Sub New()
            EnsureInitialized()
            aat(Me)
        End Sub

        Public Shared Function FormatAmount(ByVal amount As Decimal) As String
            Dim result As String
            ' Zero and the limit case return fixed texts, so only positive values below 10^12
            ' reach the digit splitting.
            If amount = Decimal.Zero Then
                result = ResourceStrings.ckb(2120)
            ElseIf amount < Decimal.Zero Then
                ' Recurses only once, because Math.Abs gives a positive value that cannot enter
                ' this branch again.
                result = ResourceStrings.ckb(2130) & FormatAmount(Math.Abs(amount))
            ElseIf amount >= 1000000000000D Then
                result = ResourceStrings.ckb(2136)
            Else
                ' Invariant culture makes the decimal separator always ".", which the split on the
                ' next line relies on.
                Dim text As String = amount.ToString(ResourceStrings.ckb(2184), Globalization.CultureInfo.InvariantCulture)
                Dim parts() As String = text.Split(New Char() {"."c})
                Dim integerPart As String = parts(0)
                Dim fractionPart As String
                If parts.Length > 1 Then
                    fractionPart = parts(1)
                Else
                    fractionPart = ResourceStrings.ckb(2192)
                End If
                ' Because the amount is below 10^12, the integer part has at most 12 digits, so
                ' BuildDigits forms at most three sections.
                Dim integerText As String = BuildDigits(integerPart)
                Dim fractionText As String = FormatFraction(fractionPart)
                ' An empty integer text means a value below one, so only the fraction text is
                ' shown. An empty fraction text gets the ckb(2200) suffix that ParseAmount strips
                ' again.
                If String.IsNullOrEmpty(integerText) Then
                    result = fractionText
                ElseIf String.IsNullOrEmpty(fractionText) Then
                    result = integerText & ResourceStrings.ckb(2200)
                Else
                    result = integerText & fractionText
                End If
            End If
            Return result
        End Function

        Public Shared Function ParseAmount(ByVal value As Object) As Decimal
            ' Nothing, an empty string or whitespace gives zero without any further parsing.
            If String.IsNullOrWhiteSpace(DirectCast(value, String)) Then
                Return Decimal.Zero
            End If

            Dim text As String = NormalizeText(value)
            Dim negative As Boolean = False
            ' Undoes the prefix that FormatAmount adds for negatives by dropping one leading
            ' character and remembering the sign.
            If text.StartsWith(ResourceStrings.ckb(2130)) Then
                negative = True
                text = text.Substring(1)
            End If
            If text.EndsWith(ResourceStrings.ckb(2200)) Then
                text = text.Substring(0, text.Length - 1)
            End If

            Dim integerText As String = ""
            Dim fractionText As String = ""
            ' The literal 元 separates whole units from the fractional part. Without it, text
            ' holding either fractional unit is read entirely as a fraction, and any other text as
            ' a whole number.
            Dim yuanIndex As Integer = text.IndexOf("元"c)
            If yuanIndex >= 0 Then
                integerText = text.Substring(0, yuanIndex)
                fractionText = text.Substring(yuanIndex + 1)
            ElseIf text.Contains(ResourceStrings.ckb(2078)) OrElse text.Contains(ResourceStrings.ckb(2072)) Then
                fractionText = text
            Else
                integerText = text
            End If

            Dim wholeValue As Long = ParseWholeNumber(integerText)
            Dim cents As Integer = ParseCents(fractionText)
            ' For example, a whole value of 12 and 53 cents gives 12 + 53/100 = 12.53.
            Dim result As Decimal = New Decimal(wholeValue) + New Decimal(cents) / 100D
            If negative Then
                result = -result
            End If
            Return result
        End Function

        ''' <summary>
        ''' Removes two marker texts and rewrites every ckb(2218) to ckb(2084) before the sign and
        ''' suffix checks run.
        ''' </summary>
        Private Shared Function NormalizeText(ByVal text As String) As String
            text = text.Replace(ResourceStrings.ckb(2206), "").Replace(ResourceStrings.ckb(2212), "")
            text = text.Replace(ResourceStrings.ckb(2218), ResourceStrings.ckb(2084))
            text = text.Replace(ResourceStrings.ckb(2218), ResourceStrings.ckb(2084))
            Return text
        End Function

        ''' <summary>
        ''' Reads the number left to right, using a pending digit, a running section below the large
        ''' units, and a total.
        ''' </summary>
        Private Shared Function ParseWholeNumber(ByVal text As String) As Long
            If String.IsNullOrEmpty(text) Then
                Return 0L
            End If
            If text = ResourceStrings.ckb(2224) Then
                Return 0L
            End If

            Dim total As Long = 0L
            Dim section As Long = 0L
            Dim digit As Long = 0L
            Dim lastIndex As Integer = text.Length - 1
            For i As Integer = 0 To lastIndex
                Dim c As Char = text(i)
                If DigitValues.ContainsKey(c) Then
                    ' A digit only sets the pending value. A 零 resets it to zero, and characters
                    ' found in neither table are skipped.
                    digit = DigitValues(c)
                Else
                    Dim key As String = c.ToString()
                    If UnitValues.ContainsKey(key) Then
                        Dim unit As Long = UnitValues(key)
                        ' A large unit closes the section. For example, for 3, 10000, 5: section
                        ' (0+3)*10000 = 30000 is added to total, and the trailing 5 later brings
                        ' it to 30005.
                        If unit >= 10000L Then
                            section = (section + digit) * unit
                            total = total + section
                            section = 0L
                            digit = 0L
                        ElseIf unit >= 10L Then
                            ' A unit of 10 to 1000 with no digit before it counts as one of that
                            ' unit, so a bare ten-unit adds 10.
                            If digit = 0L Then
                                digit = 1L
                            End If
                            section = section + digit * unit
                            digit = 0L
                        Else
                            section = section + digit
                            total = total + section
                            section = 0L
                            digit = 0L
                        End If
                    End If
                End If
            Next
            ' Flushes the last section together with any digit that had no unit after it, which
            ' counts as ones: 3, 100, 5 gives 300 + 5 = 305.
            total = total + (section + digit)
            Return total
        End Function

        ''' <summary>
        ''' Counts only digits that are directly followed by 角 (tens of cents) or 分 (cents). A digit
        ''' with no marker after it adds nothing.
        ''' </summary>
        Private Shared Function ParseCents(ByVal text As String) As Integer
            If String.IsNullOrEmpty(text) Then
                Return 0
            End If

            Dim cents As Integer = 0
            Dim lastIndex As Integer = text.Length - 1
            Dim i As Integer = 0
            While i <= lastIndex
                Dim c As Char = text(i)
                If DigitValues.ContainsKey(c) Then
                    Dim digit As Integer = DigitValues(c)
                    Dim nextChar As Char
                    If i < text.Length - 1 Then
                        nextChar = text(i + 1)
                    Else
                        ' At the last character a NUL stands in for the next character, so a
                        ' trailing digit matches neither marker.
                        nextChar = ChrW(0)
                    End If
                    If nextChar = "角"c Then
                        cents = cents + digit * 10
                        ' Skips the marker, so together with the increment below the scan moves
                        ' past both the digit and its marker.
                        i += 1
                    ElseIf nextChar = "分"c Then
                        cents = cents + digit
                        i += 1
                    End If
                End If
                i += 1
            End While
            Return cents
        End Function

        Private Shared Function BuildDigits(ByVal text As String) As String
            If text = ResourceStrings.ckb(2230) Then
                Return ""
            End If

            ' Reversing and cutting every four characters groups from the low end. For "1234567",
            ' the reversed text "7654321" gives "4567" and then "123", each reversed back, so
            ' groups(0) always holds the lowest four digits.
            Dim chars() As Char = text.ToCharArray()
            Array.Reverse(chars)
            Dim pieces As New List(Of String)
            Dim groups As New List(Of String)
            Dim lastIndex As Integer = chars.Length - 1
            Dim start As Integer = 0
            While start <= lastIndex
                Dim group As New List(Of Char)
                Dim groupEnd As Integer = Math.Min(start + 3, chars.Length - 1)
                For j As Integer = start To groupEnd
                    group.Add(chars(j))
                Next
                group.Reverse()
                groups.Add(New String(group.ToArray()))
                start += 4
            End While

            ' Indexed by section position, so index 0 (the lowest four digits) gets no unit. The
            ' caller's limit keeps the index at 2 or below.
            Dim sectionUnits() As String = {"", ResourceStrings.ckb(2108), ResourceStrings.ckb(2114), ResourceStrings.ckb(2108)}
            For index As Integer = 0 To groups.Count - 1
                Dim groupText As String = FormatUnitGroups(groups(index))
                ' A section whose text comes out empty, such as "0000", adds neither digits nor
                ' its section unit. Inserting at the front puts the highest section first.
                If Not String.IsNullOrEmpty(groupText) Then
                    pieces.Insert(0, groupText & sectionUnits(index))
                End If
            Next

            Dim result As String = String.Join("", pieces)
            result = result.Replace(ResourceStrings.ckb(2236), ResourceStrings.ckb(2224))
            result = result.Replace(ResourceStrings.ckb(2244), ResourceStrings.ckb(2108))
            result = result.Replace(ResourceStrings.ckb(2252), ResourceStrings.ckb(2114))
            ' Trimming 零 from both ends removes the zero marker that padding put before the
            ' highest section, and any zero left at the end.
            result = result.Trim(New Char() {"零"c})
            If Not String.IsNullOrEmpty(result) Then
                result = result & ResourceStrings.ckb(2084)
            End If
            Return result
        End Function

        Private Shared Function FormatUnitGroups(ByVal text As String) As String
            If text = ResourceStrings.ckb(2260) Then
                Return ResourceStrings.ckb(2224)
            End If

            ' Padding to four makes each position's unit index fixed. For example, "305" becomes
            ' "0305", which gives one zero, 3 with units(2), one zero, then 5. The leading zero keeps
            ' the place of a lower section's zeros; BuildDigits trims it from the highest section.
            Dim chars() As Char = text.PadLeft(4, "0"c).ToCharArray()
            Dim parts As New List(Of String)
            Dim digits() As String = {ResourceStrings.ckb(2224), ResourceStrings.ckb(2272), ResourceStrings.ckb(2278), ResourceStrings.ckb(2284), ResourceStrings.ckb(2290), ResourceStrings.ckb(2296), ResourceStrings.ckb(2302), ResourceStrings.ckb(2308), ResourceStrings.ckb(2314), ResourceStrings.ckb(2320)}
            Dim units() As String = {"", ResourceStrings.ckb(2090), ResourceStrings.ckb(2096), ResourceStrings.ckb(2102)}
            Dim lastIndex As Integer = chars.Length - 1
            ' The unit index is 3 - i, so the leftmost of the four padded digits gets units(3) and
            ' the rightmost gets none.
            For i As Integer = 0 To lastIndex
                Dim digit As Integer = Integer.Parse(chars(i).ToString())
                If digit > 0 Then
                    parts.Add(digits(digit) & units(chars.Length - 1 - i))
                ElseIf parts.Count = 0 OrElse parts(parts.Count - 1) <> ResourceStrings.ckb(2224) Then
                    parts.Add(ResourceStrings.ckb(2224))
                End If
            Next

            ' Removes a trailing zero marker so that sections ending in zeros do not end with 零.
            If parts.Count > 0 AndAlso parts(parts.Count - 1) = ResourceStrings.ckb(2224) Then
                parts.RemoveAt(parts.Count - 1)
            End If
            Return String.Join("", parts)
        End Function

        ''' <summary>
        ''' Spells at most the first two fractional digits: tenths with ckb(2078) and hundredths
        ''' with ckb(2072). Any digits after those are ignored.
        ''' </summary>
        Private Shared Function FormatFraction(ByVal text As String) As String
            If String.IsNullOrEmpty(text) OrElse text = ResourceStrings.ckb(2192) Then
                Return ""
            End If

            Dim parts As New List(Of String)
            Dim digits() As String = {ResourceStrings.ckb(2224), ResourceStrings.ckb(2272), ResourceStrings.ckb(2278), ResourceStrings.ckb(2284), ResourceStrings.ckb(2290), ResourceStrings.ckb(2296), ResourceStrings.ckb(2302), ResourceStrings.ckb(2308), ResourceStrings.ckb(2314), ResourceStrings.ckb(2320)}
            Dim tenths As Integer = Integer.Parse(text(0).ToString())
            ' A zero digit is left out, so "05" yields only the hundredths part.
            If tenths > 0 Then
                parts.Add(digits(tenths) & ResourceStrings.ckb(2078))
            End If
            If text.Length > 1 Then
                Dim hundredths As Integer = Integer.Parse(text(1).ToString())
                If hundredths > 0 Then
                    parts.Add(digits(hundredths) & ResourceStrings.ckb(2072))
                End If
            End If
            Return String.Join("", parts)
        End Function

        Public Shared Function FormatNumericText(ByVal value As Object) As String
            Dim amount As Decimal = Decimal.Zero
            ' TryParse uses the current culture, unlike the invariant formatting inside
            ' FormatAmount. Text that does not parse gives the fixed ckb(2326) text.
            If Decimal.TryParse(DirectCast(value, String), amount) Then
                Return FormatAmount(Decimal.Parse(DirectCast(value, String)))
            Else
                Return ResourceStrings.ckb(2326)
            End If
        End Function

        ''' <summary>
        ''' Both constructors call this first, and it does nothing itself except forward to
        ''' Bootstrapper.cml.
        ''' </summary>
        Friend Shared Sub EnsureInitialized()
            Bootstrapper.cml()
        End Sub
    End Class
End Namespace
