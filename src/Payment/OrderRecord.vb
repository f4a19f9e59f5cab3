' Holds one order's data: an id, a creation date, order and code strings, payment item, amounts,
' status, a payment date, a remark and a start/end time pair, all given defaults in the
' constructor. The constructor also fills an array of eleven hashtables that share the same five
' keys and differ in their values. JoinTableEntries reads those tables and joins two values from
' each table that passes a filter into one line, while BuildReceipt writes the order fields as
' labelled text lines. The tables must be filled before they are joined, and the constructor does
' this.
Namespace Payment
Friend Class OrderRecord
    Public Sub New()
        ' Caption, Title and Hint are set here once from resource strings, and nothing else in the
        ' class reads or changes them.
        Caption = ResourceStrings.ckb(6280)
        Title = ResourceStrings.ckb(6508)
        Hint = ResourceStrings.ckb(6606)
        ' The bound 10 makes eleven slots, numbered 0 to 10, and each starts as Nothing.
        ' JoinTableEntries indexes every slot up to Tables.Length - 1, so each slot must be filled
        ' below before that method runs.
        Tables = New Collections.Hashtable(10) {}
        mOrderId = 0
        ' The current time is formatted with a resource format string and then parsed back with
        ' CDate, which uses the current culture. The stored date keeps only what that format
        ' renders, so any part it leaves out is lost. The payment date, start time and end time on
        ' the lines below get the same treatment.
        mCreatedDate = CDate(Format(Now, ResourceStrings.ckb(5792)))
        ' The text fields start as empty strings rather than Nothing, so the ToString calls in
        ' BuildReceipt work on a new record.
        mOrderNumber = ""
        mHardwareCode = ""
        mActivationCode = ""
        mPaymentItem = ""
        mPaymentAmount = ""
        mActualAmount = ""
        mPaymentStatus = ""
        mPaymentDate = CDate(Format(Now, ResourceStrings.ckb(5792)))
        mRemark = ""
        mStartTime = CDate(Format(Now, ResourceStrings.ckb(5792)))
        mEndTime = CDate(Format(Now, ResourceStrings.ckb(5792)))
        ' Every table gets the same five keys. Hashtable.Add throws ArgumentException on a
        ' duplicate key, so two of these key lookups must not resolve to the same string. In all
        ' eleven tables the key on the fourth Add maps to the same value, ckb(3844), so the
        ' JoinTableEntries filter passes every table unless a caller changes that entry.
        Tables(0) = New Collections.Hashtable
        Tables(0).Add(ResourceStrings.ckb(3794), ResourceStrings.ckb(3802))
        Tables(0).Add(ResourceStrings.ckb(3810), ResourceStrings.ckb(3802))
        Tables(0).Add(ResourceStrings.ckb(3818), ResourceStrings.ckb(3826))
        Tables(0).Add(ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        Tables(0).Add(ResourceStrings.ckb(3850), ResourceStrings.ckb(3844))
        Tables(1) = New Collections.Hashtable
        Tables(1).Add(ResourceStrings.ckb(3794), ResourceStrings.ckb(6996))
        Tables(1).Add(ResourceStrings.ckb(3810), ResourceStrings.ckb(7028))
        Tables(1).Add(ResourceStrings.ckb(3818), ResourceStrings.ckb(7040))
        Tables(1).Add(ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        Tables(1).Add(ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))
        Tables(2) = New Collections.Hashtable
        Tables(2).Add(ResourceStrings.ckb(3794), ResourceStrings.ckb(7048))
        Tables(2).Add(ResourceStrings.ckb(3810), ResourceStrings.ckb(7072))
        Tables(2).Add(ResourceStrings.ckb(3818), ResourceStrings.ckb(3876))
        Tables(2).Add(ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        Tables(2).Add(ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))
        Tables(3) = New Collections.Hashtable
        Tables(3).Add(ResourceStrings.ckb(3794), ResourceStrings.ckb(7082))
        Tables(3).Add(ResourceStrings.ckb(3810), ResourceStrings.ckb(7106))
        Tables(3).Add(ResourceStrings.ckb(3818), ResourceStrings.ckb(3876))
        Tables(3).Add(ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        Tables(3).Add(ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))
        Tables(4) = New Collections.Hashtable
        Tables(4).Add(ResourceStrings.ckb(3794), ResourceStrings.ckb(7116))
        Tables(4).Add(ResourceStrings.ckb(3810), ResourceStrings.ckb(7134))
        Tables(4).Add(ResourceStrings.ckb(3818), ResourceStrings.ckb(3876))
        Tables(4).Add(ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        Tables(4).Add(ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))
        Tables(5) = New Collections.Hashtable
        Tables(5).Add(ResourceStrings.ckb(3794), ResourceStrings.ckb(7144))
        Tables(5).Add(ResourceStrings.ckb(3810), ResourceStrings.ckb(7172))
        Tables(5).Add(ResourceStrings.ckb(3818), ResourceStrings.ckb(3876))
        Tables(5).Add(ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        Tables(5).Add(ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))
        Tables(6) = New Collections.Hashtable
        Tables(6).Add(ResourceStrings.ckb(3794), ResourceStrings.ckb(7184))
        Tables(6).Add(ResourceStrings.ckb(3810), ResourceStrings.ckb(7206))
        Tables(6).Add(ResourceStrings.ckb(3818), ResourceStrings.ckb(3876))
        Tables(6).Add(ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        Tables(6).Add(ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))
        Tables(7) = New Collections.Hashtable
        Tables(7).Add(ResourceStrings.ckb(3794), ResourceStrings.ckb(7218))
        Tables(7).Add(ResourceStrings.ckb(3810), ResourceStrings.ckb(7240))
        Tables(7).Add(ResourceStrings.ckb(3818), ResourceStrings.ckb(3876))
        Tables(7).Add(ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        Tables(7).Add(ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))
        Tables(8) = New Collections.Hashtable
        Tables(8).Add(ResourceStrings.ckb(3794), ResourceStrings.ckb(7252))
        Tables(8).Add(ResourceStrings.ckb(3810), ResourceStrings.ckb(7284))
        Tables(8).Add(ResourceStrings.ckb(3818), ResourceStrings.ckb(3876))
        Tables(8).Add(ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        Tables(8).Add(ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))
        Tables(9) = New Collections.Hashtable
        Tables(9).Add(ResourceStrings.ckb(3794), ResourceStrings.ckb(7296))
        Tables(9).Add(ResourceStrings.ckb(3810), ResourceStrings.ckb(7318))
        Tables(9).Add(ResourceStrings.ckb(3818), ResourceStrings.ckb(7040))
        Tables(9).Add(ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        Tables(9).Add(ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))
        Tables(10) = New Collections.Hashtable
        Tables(10).Add(ResourceStrings.ckb(3794), ResourceStrings.ckb(7330))
        Tables(10).Add(ResourceStrings.ckb(3810), ResourceStrings.ckb(7346))
        Tables(10).Add(ResourceStrings.ckb(3818), ResourceStrings.ckb(3876))
        Tables(10).Add(ResourceStrings.ckb(3834), ResourceStrings.ckb(3844))
        Tables(10).Add(ResourceStrings.ckb(3850), ResourceStrings.ckb(3884))
    End Sub

    ''' <summary>
    ''' The method builds one string from every table whose fourth-key entry equals ckb(3844). Each
    ''' match adds its first-key value, the ckb(3906) separator and its second-key value, and
    ''' ckb(3900) goes between matches. For example, two matches A and B give A1, sep, A2, then
    ''' ckb(3900), then B1, sep, B2. If no table matches, it returns an empty string.
    ''' </summary>
    Public Function JoinTableEntries() As String
        Dim strPrint As String = ""
        For i = 0 To Tables.Length - 1
            ' A missing key makes the Hashtable indexer return Nothing, and a slot left as Nothing
            ' has no indexer at all, so either case makes this line throw NullReferenceException.
            If Tables(i)(ResourceStrings.ckb(3834)).ToString = ResourceStrings.ckb(3844) Then
                ' Only the first match skips the leading separator, so the result never starts
                ' with ckb(3900).
                If strPrint.Length > 0 Then
                    strPrint = strPrint & ResourceStrings.ckb(3900) & Tables(i)(ResourceStrings.ckb(3794)).ToString & ResourceStrings.ckb(3906) & Tables(i)(ResourceStrings.ckb(3810)).ToString
                Else
                    strPrint = Tables(i)(ResourceStrings.ckb(3794)).ToString & ResourceStrings.ckb(3906) & Tables(i)(ResourceStrings.ckb(3810)).ToString
                End If
            End If
        Next
        Return strPrint
    End Function

    ''' <summary>
    ''' The receipt has eleven labelled lines, one per order field, and each line ends with
    ''' Environment.NewLine, including the last. Dates use Date.ToString under the current culture.
    ''' The start and end times are not included. If a String property has been set to Nothing, its
    ''' ToString call here throws.
    ''' </summary>
    Public Function BuildReceipt() As String
        Return ResourceStrings.ckb(6158) & OrderId.ToString & Environment.NewLine & ResourceStrings.ckb(7354) & ChuangJianRiQi.ToString & Environment.NewLine & ResourceStrings.ckb(7368) & DingDanHao.ToString & Environment.NewLine & ResourceStrings.ckb(7380) & YingJianMa.ToString & Environment.NewLine & ResourceStrings.ckb(7392) & ActivationCode.ToString & Environment.NewLine & ResourceStrings.ckb(7404) & ZhiFuXiangMu.ToString & Environment.NewLine & ResourceStrings.ckb(7418) & PaymentAmount.ToString & Environment.NewLine & ResourceStrings.ckb(7432) & ActualAmount.ToString & Environment.NewLine & ResourceStrings.ckb(7446) & ZhiFuZhuangTai.ToString & Environment.NewLine & ResourceStrings.ckb(7460) & PaymentDate.ToString & Environment.NewLine & ResourceStrings.ckb(7474) & Remark.ToString & Environment.NewLine
    End Function
    ''' <summary>
    ''' These are public fields, so callers can replace or change the tables and their entries,
    ''' which changes what JoinTableEntries returns.
    ''' </summary>
    Public Tables() As Collections.Hashtable
    Public Caption As Object
    Public Title As Object
    Public Hint As Object
    ''' <summary>
    ''' These backing fields hold the state shown by the properties below. Most are declared Object
    ''' but only ever receive strings, through the constructor or the String setters.
    ''' </summary>
    Private mOrderId As Long
    Private mCreatedDate As Date
    Private mOrderNumber As Object
    Private mHardwareCode As Object
    Private mActivationCode As Object
    Private mPaymentItem As Object
    Private mPaymentAmount As Object
    Private mActualAmount As Object
    Private mPaymentStatus As Object
    Private mPaymentDate As Date
    Private mRemark As Object
    ''' <summary>
    ''' The start and end times are read and written only through the Get and Set method pairs
    ''' below, not through properties. They start at the construction time and are not part of
    ''' BuildReceipt.
    ''' </summary>
    Private mStartTime As Date
    Private mEndTime As Date
    Public Function GetStartTime() As Date
        Return mStartTime
    End Function
    Public Sub SetStartTime(ByVal value As Date)
        mStartTime = value
    End Sub
    Public Function GetEndTime() As Date
        Return mEndTime
    End Function
    Public Sub SetEndTime(ByVal value As Date)
        mEndTime = value
    End Sub
    ''' <summary>
    ''' The order id is 0 until a caller sets it, and BuildReceipt prints it on its first line.
    ''' </summary>
    Public Property OrderId() As Long
        Get
            Return mOrderId
        End Get
        Set(ByVal value As Long)
            mOrderId = value
        End Set
    End Property
    Public Property ChuangJianRiQi() As Date
        Get
            Return mCreatedDate
        End Get
        Set(ByVal value As Date)
            mCreatedDate = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the Object backing field as a String through implicit conversion. The
    ''' String properties below follow the same pattern.
    ''' </summary>
    Public Property DingDanHao() As String
        Get
            Return mOrderNumber
        End Get
        Set(ByVal value As String)
            mOrderNumber = value
        End Set
    End Property
    Public Property YingJianMa() As String
        Get
            Return mHardwareCode
        End Get
        Set(ByVal value As String)
            mHardwareCode = value
        End Set
    End Property
    Public Property ActivationCode() As String
        Get
            Return mActivationCode
        End Get
        Set(ByVal value As String)
            mActivationCode = value
        End Set
    End Property
    Public Property ZhiFuXiangMu() As String
        Get
            Return mPaymentItem
        End Get
        Set(ByVal value As String)
            mPaymentItem = value
        End Set
    End Property
    Public Property PaymentAmount() As String
        Get
            Return mPaymentAmount
        End Get
        Set(ByVal value As String)
            mPaymentAmount = value
        End Set
    End Property
    Public Property ActualAmount() As String
        Get
            Return mActualAmount
        End Get
        Set(ByVal value As String)
            mActualAmount = value
        End Set
    End Property
    Public Property ZhiFuZhuangTai() As String
        Get
            Return mPaymentStatus
        End Get
        Set(ByVal value As String)
            mPaymentStatus = value
        End Set
    End Property
    ''' <summary>
    ''' The payment date starts at the construction time, cut down by the same format round trip as
    ''' the other dates, until a caller sets it.
    ''' </summary>
    Public Property PaymentDate() As Date
        Get
            Return mPaymentDate
        End Get
        Set(ByVal value As Date)
            mPaymentDate = value
        End Set
    End Property
    Public Property Remark() As String
        Get
            Return mRemark
        End Get
        Set(ByVal value As String)
            mRemark = value
        End Set
    End Property
End Class
End Namespace
