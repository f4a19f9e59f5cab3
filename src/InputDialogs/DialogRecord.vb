' Holds one dialog's record: scalar input and return properties, two timestamps, and an array of
' small lookup tables whose keys and values come from ResourceStrings.ckb. The constructor calls
' RefreshSources and InitializeInstance before it reads any resource string, then fills every
' field. BuildSummary walks the tables and joins two entries from each table that passes a filter.
' Describe renders the scalar properties as labelled lines. The shared helpers below wrap
' late-bound casts, Hashtable access and string routines so the instance code can work on Object
' values.
Namespace InputDialogs
Friend Partial Class DialogRecord

    Public HeaderText As Object
    Public FooterText As Object
    Public SeparatorText As Object
    ''' <summary>
    ''' Declared as Object, so indexing it and reading Length are resolved at run time; after
    ''' construction it holds a Hashtable array.
    ''' </summary>
    Public Sections As Object

    Private createdAt As Date
    Private updatedAt As Date

    Public Property RecordId As Long
    Public Property DuiHuaKuangMingCheng As String
    Public Property ShuRuCanShu1 As String
    Public Property ShuRuCanShu2 As Long
    Public Property ShuRuCanShu3 As Decimal
    Public Property FanHuiCanShu1 As String
    Public Property FanHuiCanShu2 As Long
    Public Property FanHuiCanShu3 As Decimal

    Public Sub New()
        ' Runs before any ResourceStrings.ckb call in this constructor, so whatever setup it does
        ' is in place first.
        RefreshSources()
        InitializeInstance(Me)

        HeaderText = ResourceStrings.ckb(5138)
        FooterText = ResourceStrings.ckb(5350)
        SeparatorText = ResourceStrings.ckb(5442)
        ' The 7 is the upper index, not the count, so this makes eight slots, 0 through 7, and
        ' each one is filled below.
        Sections = New Hashtable(7) {}

        RecordId = 0
        DuiHuaKuangMingCheng = ""
        ShuRuCanShu1 = ""
        ShuRuCanShu2 = 0
        ShuRuCanShu3 = 0D
        FanHuiCanShu1 = ""
        FanHuiCanShu2 = 0
        FanHuiCanShu3 = 0D
        ' The current time is formatted to text and parsed back, so the stored value keeps only
        ' the parts that this format string emits.
        createdAt = ParseDate(FormatValue(CurrentTime(), ResourceStrings.ckb(5792)))
        updatedAt = ParseDate(FormatValue(CurrentTime(), ResourceStrings.ckb(5792)))

        ' Each table gets the same five keys in the same order, and AddEntry throws on a repeated
        ' key, so each key appears once per table. All eight tables map the key ckb(3834) to
        ' ckb(3844), which is the value BuildSummary filters on, so as built every table is
        ' included in the summary.
        Sections(0) = New Hashtable()
        AddEntry(Sections(0), ResourceStrings.ckb(3794), ResourceStrings.ckb(3802))
        AddEntry(Sections(0), ResourceStrings.ckb(3810), ResourceStrings.ckb(3802))
        AddEntry(Sections(0), ResourceStrings.ckb(3818), ResourceStrings.ckb(3826))
        AddEntry(Sections(0), ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        AddEntry(Sections(0), ResourceStrings.ckb(3850), ResourceStrings.ckb(3844))

        Sections(1) = New Hashtable()
        AddEntry(Sections(1), ResourceStrings.ckb(3794), ResourceStrings.ckb(5834))
        AddEntry(Sections(1), ResourceStrings.ckb(3810), ResourceStrings.ckb(5878))
        AddEntry(Sections(1), ResourceStrings.ckb(3818), ResourceStrings.ckb(3876))
        AddEntry(Sections(1), ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        AddEntry(Sections(1), ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))

        Sections(2) = New Hashtable()
        AddEntry(Sections(2), ResourceStrings.ckb(3794), ResourceStrings.ckb(5892))
        AddEntry(Sections(2), ResourceStrings.ckb(3810), ResourceStrings.ckb(5920))
        AddEntry(Sections(2), ResourceStrings.ckb(3818), ResourceStrings.ckb(3876))
        AddEntry(Sections(2), ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        AddEntry(Sections(2), ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))

        Sections(3) = New Hashtable()
        AddEntry(Sections(3), ResourceStrings.ckb(3794), ResourceStrings.ckb(5934))
        AddEntry(Sections(3), ResourceStrings.ckb(3810), ResourceStrings.ckb(5962))
        AddEntry(Sections(3), ResourceStrings.ckb(3818), ResourceStrings.ckb(3826))
        AddEntry(Sections(3), ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        AddEntry(Sections(3), ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))

        Sections(4) = New Hashtable()
        AddEntry(Sections(4), ResourceStrings.ckb(3794), ResourceStrings.ckb(5976))
        AddEntry(Sections(4), ResourceStrings.ckb(3810), ResourceStrings.ckb(6004))
        AddEntry(Sections(4), ResourceStrings.ckb(3818), ResourceStrings.ckb(6018))
        AddEntry(Sections(4), ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        AddEntry(Sections(4), ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))

        Sections(5) = New Hashtable()
        AddEntry(Sections(5), ResourceStrings.ckb(3794), ResourceStrings.ckb(6026))
        AddEntry(Sections(5), ResourceStrings.ckb(3810), ResourceStrings.ckb(6056))
        AddEntry(Sections(5), ResourceStrings.ckb(3818), ResourceStrings.ckb(3876))
        AddEntry(Sections(5), ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        AddEntry(Sections(5), ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))

        Sections(6) = New Hashtable()
        AddEntry(Sections(6), ResourceStrings.ckb(3794), ResourceStrings.ckb(6070))
        AddEntry(Sections(6), ResourceStrings.ckb(3810), ResourceStrings.ckb(6100))
        AddEntry(Sections(6), ResourceStrings.ckb(3818), ResourceStrings.ckb(3826))
        AddEntry(Sections(6), ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        AddEntry(Sections(6), ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))

        Sections(7) = New Hashtable()
        AddEntry(Sections(7), ResourceStrings.ckb(3794), ResourceStrings.ckb(6114))
        AddEntry(Sections(7), ResourceStrings.ckb(3810), ResourceStrings.ckb(6144))
        AddEntry(Sections(7), ResourceStrings.ckb(3818), ResourceStrings.ckb(6018))
        AddEntry(Sections(7), ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        AddEntry(Sections(7), ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))
    End Sub

    ''' <summary>
    ''' Returns an empty string when no table matches. Otherwise each matching table adds the value
    ''' under ckb(3794), then ckb(3906), then the value under ckb(3810), with ckb(3900) placed
    ''' before each match after the first.
    ''' </summary>
    Public Function BuildSummary() As String
        Dim summary As String = ""
        Dim i As Integer
        For i = 0 To Sections.Length - 1
            ' The comparison is Binary, so case counts. If a table lacks a key, GetEntry returns
            ' Nothing and the ToString call throws.
            If CompareText(GetEntry(Sections(i), ResourceStrings.ckb(3834)).ToString(), ResourceStrings.ckb(3844), False) = 0 Then
                ' Example: if tables 0 and 1 match with values A, B and C, D, table 0 yields
                ' A+ckb(3906)+B, and table 1 then appends ckb(3900)+C+ckb(3906)+D.
                If GetLength(summary) > 0 Then
                    summary = CStr(JoinParts(New String() {summary, ResourceStrings.ckb(3900), GetEntry(Sections(i), ResourceStrings.ckb(3794)).ToString(), ResourceStrings.ckb(3906), GetEntry(Sections(i), ResourceStrings.ckb(3810)).ToString()}))
                Else
                    summary = CStr(JoinThree(GetEntry(Sections(i), ResourceStrings.ckb(3794)).ToString(), ResourceStrings.ckb(3906), GetEntry(Sections(i), ResourceStrings.ckb(3810)).ToString()))
                End If
            End If
        Next
        Return summary
    End Function

    ''' <summary>
    ''' Each of the eight properties gets its own ResourceStrings label, then its value, then
    ''' Environment.NewLine, so the text ends with a newline. Long and Decimal values are rendered
    ''' with the current culture.
    ''' </summary>
    Public Function Describe() As String
        Return CStr(JoinParts(New String() {ResourceStrings.ckb(6158), RecordId.ToString(), CStr(GetNewLine()), ResourceStrings.ckb(6168), CStr(ToText(DuiHuaKuangMingCheng)), CStr(GetNewLine()), ResourceStrings.ckb(6184), CStr(ToText(ShuRuCanShu1)), CStr(GetNewLine()), ResourceStrings.ckb(6200), ShuRuCanShu2.ToString(), CStr(GetNewLine()), ResourceStrings.ckb(6216), ShuRuCanShu3.ToString(), CStr(GetNewLine()), ResourceStrings.ckb(6232), CStr(ToText(FanHuiCanShu1)), CStr(GetNewLine()), ResourceStrings.ckb(6248), FanHuiCanShu2.ToString(), CStr(GetNewLine()), ResourceStrings.ckb(6264), FanHuiCanShu3.ToString(), CStr(GetNewLine())}))
    End Function

    Public Function GetCreatedAt() As Date
        Return createdAt
    End Function

    Public Sub SetCreatedAt(value As Date)
        createdAt = value
    End Sub

    Public Function GetUpdatedAt() As Date
        Return updatedAt
    End Function

    Public Sub SetUpdatedAt(value As Date)
        updatedAt = value
    End Sub

    ''' <summary>
    ''' Called first in the constructor, before any resource lookup.
    ''' </summary>
    Friend Shared Sub RefreshSources()
        Bootstrapper.cml()
    End Sub

    Friend Shared Function CurrentTime() As Date
        Return Now
    End Function

    Friend Shared Function FormatValue(value As Object, style As Object) As Object
        Return Format(value, CStr(style))
    End Function

    ''' <summary>
    ''' CDate reads the text using the current culture and throws InvalidCastException on text it
    ''' can't parse.
    ''' </summary>
    Friend Shared Function ParseDate(text As Object) As Date
        Return CDate(CStr(text))
    End Function

    ''' <summary>
    ''' Hashtable.Add throws ArgumentException when the key already exists, whereas indexed
    ''' assignment would replace the value.
    ''' </summary>
    Friend Shared Sub AddEntry(table As Object, key As Object, value As Object)
        DirectCast(table, Hashtable).Add(key, value)
    End Sub

    Friend Shared Function ReturnTrue() As Boolean
        Return True
    End Function

    Friend Shared Function ReturnFalse() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' A missing key gives Nothing rather than an exception, so callers that call ToString on the
    ''' result fail at that point instead.
    ''' </summary>
    Friend Shared Function GetEntry(table As Object, key As Object) As Object
        Return DirectCast(table, Hashtable)(key)
    End Function

    ''' <summary>
    ''' StrComp returns 0 for equal strings. True selects the case-insensitive Text comparison and
    ''' False the case-sensitive Binary one.
    ''' </summary>
    Friend Shared Function CompareText(left As Object, right As Object, textCompare As Boolean) As Integer
        Return StrComp(CStr(left), CStr(right), If(textCompare, CompareMethod.Text, CompareMethod.Binary))
    End Function

    Friend Shared Function GetLength(text As Object) As Integer
        Return CStr(text).Length
    End Function

    ''' <summary>
    ''' parts must be a String array, or DirectCast throws; Nothing elements are concatenated as
    ''' empty text.
    ''' </summary>
    Friend Shared Function JoinParts(parts As Object) As Object
        Return String.Concat(DirectCast(parts, String()))
    End Function

    Friend Shared Function JoinThree(first As Object, second As Object, third As Object) As Object
        Return String.Concat(CStr(first), CStr(second), CStr(third))
    End Function

    Friend Shared Function GetNewLine() As Object
        Return Environment.NewLine
    End Function

    ''' <summary>
    ''' Describe passes each String property through here before joining.
    ''' </summary>
    Friend Shared Function ToText(value As Object) As Object
        Return CStr(value).ToString()
    End Function

End Class

End Namespace
