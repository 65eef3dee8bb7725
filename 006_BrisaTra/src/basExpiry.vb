' Stores a licence expiry date and decodes activation keys. Check_Expiry keeps an encoded expiry
' month in two registry values under REG_KEY, writes them on first run, and marks the licence
' expired once that month has passed. Check_Serial passes a key to Check_Key. Check_Key places the
' key's characters into slots through a position table, then checks the checksum characters and
' decodes the expiry, options, product and serial from the slots. Months and serials are stored as
' two base-62 characters that To_Base writes and From_Base reads, and Set_Opt records the option
' level in OPT_FLAG.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Module basExpiry
    Public Function Check_Expiry(ByVal aKey As String, Optional ByRef expDateStr As String = "") As Boolean

        Dim test_ar(10) As String
        Dim reg_ar() As String = {"", "", "", ""}
        Dim regkey As RegistryKey


        ' The key is opened writable so that ID can later be set to "E". A missing key is created
        ' and then treated as a first run.
        regkey = Registry.CurrentUser.OpenSubKey(REG_KEY, True)

        If regkey Is Nothing Then
            regkey = Registry.CurrentUser.CreateSubKey(REG_KEY)
        Else
            reg_ar(1) = regkey.GetValue("ID", "")
            reg_ar(2) = regkey.GetValue("D1", "")
            reg_ar(3) = regkey.GetValue("D2", "")
        End If

        ' An empty ID means no expiry is stored yet. A blank key gets two months from today;
        ' otherwise App_ExpDate is used, which Check_Key fills when Check_Serial has run first.
        If reg_ar(1) = "" Then

            Dim exp_da As Date
            If aKey = "" Then
                exp_da = DateAdd(DateInterval.Month, 2, Today)
            Else
                exp_da = App_ExpDate
            End If

            Set_Expiry(exp_da, test_ar, 5, 6)

            reg_ar(1) = "X"
            ' Values are padded to 70 characters when stored and trimmed back before they are
            ' decoded.
            reg_ar(2) = LSet(test_ar(5), 70)
            reg_ar(3) = LSet(test_ar(6), 70)

            regkey.SetValue("ID", reg_ar(1))
            regkey.SetValue("D1", reg_ar(2))
            regkey.SetValue("D2", reg_ar(3))

        End If

        test_ar(5) = Trim(reg_ar(2))
        test_ar(6) = Trim(reg_ar(3))

        Dim k_Date As Date
        k_Date = Get_Expiry(test_ar, 5, 6)

        expDateStr = CStr(k_Date)

        ' Once ID is "E" the program stays expired whatever date is stored. The setup screen is
        ' shown, and the process ends if the user cancels there.
        If (k_Date < Today) Or (reg_ar(1) = "E") Then

            reg_ar(1) = "E"

            regkey.SetValue("ID", reg_ar(1))

            MessageBox.Show("This program has Expired. Please contact Solrevo for a new Activation Key.", PRODUCT & "data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Show_Setup(0)

            If CancelFlag Then End

        Else
            ErrorFlag = False
        End If

        ' Every path that reaches this point returns True.
        regkey.Close()

        Check_Expiry = True

    End Function

    Public Function Check_Key(ByVal aKey As String, ByVal PLow As Short, ByVal PUpp As Short, Optional ByRef serNo As String = "", Optional ByRef expDateStr As String = "", Optional ByRef mxBu As Integer = 0, Optional ByRef mxU As Integer = 0) As Boolean

        aKey = Trim(aKey)
        Dim kLen As Integer = Len(aKey)

        Dim str_Pos() As Integer = {2, 7, 3, 10, 9, 6, 4, 1, 8, 5}
        Dim key_Pos() As Integer = {8, 5, 1, 10, 15, 2, 7, 14, 9, 13, 11, 3, 6, 4, 12}

        Dim k_real As Integer
        Dim j_real As Integer

        k_real = UBound(str_Pos)
        j_real = UBound(key_Pos)

        Dim ar_Test(j_real + 1) As String
        Dim kar(j_real) As Integer

        Dim c_Max As Integer = k_real

        Dim isOK As Boolean = False
        Dim e_Date As Date

        Dim sNo As Integer = 0

        ' Only 10-character or 15-character keys are decoded; any other length leaves isOK False.
        ' A 15-character key uses key_Pos and runs checks 1 to 12, while a 10-character key uses
        ' str_Pos and runs checks 1 to 8.
        If ((kLen) = k_real + 1) OrElse ((kLen) = j_real + 1) Then

            Dim inc As Integer

            Dim getKey As Boolean = kLen = j_real + 1
            Dim limit As Integer = 8

            If getKey = True Then
                c_Max = j_real
                limit = limit + 4
            End If

            ' Character n of the key (counting from 1) goes to slot table(n-1), so the slots are
            ' filled out of order and slot 0 is never filled.
            For j_real = 0 To c_Max
                If getKey Then
                    inc = key_Pos(j_real)
                Else
                    inc = str_Pos(j_real)
                End If
                ar_Test(inc) = Mid(aKey, (j_real + 1), 1)
            Next j_real

            isOK = True

            ' The checks run in order and stop at the first failure. Steps 4, 5 and 7 only decode
            ' values and never change isOK.
            For j_real = 1 To (limit)

                If isOK = False Then Exit For

                Select Case j_real
                    ' Slot 9 must hold a base-16 digit equal to the number of 1 bits in the
                    ' character codes of slots 7 and 8.
                    Case 1 : isOK = Get_Check3(ar_Test, 7, 8) = From_Base(ar_Test(9), 16)
                    ' A checksum letter gives a bit count as its place in the alphabet, where 'A'
                    ' (65) means 1. For example, if slots 1 to 3 have 7 set bits in total, slot 7
                    ' must be 'G'.
                    Case 2 : isOK = Get_Check(ar_Test, 1, 3) = Asc(ar_Test(7)) - 64
                    Case 3 : isOK = Get_Check(ar_Test, 4, 6) = Asc(ar_Test(8)) - 64
                    Case 4 : e_Date = Get_Expiry(ar_Test, 5, 6)
                        expDateStr = CStr(e_Date)
                    Case 5 : Get_Options(ar_Test(2))
                    Case 6 : inc = Get_Product(ar_Test(1))
                        isOK = inc >= PLow And inc <= PUpp
                    Case 7 : serNo = Get_Serial(ar_Test, 3, 4)
                    Case 8, 9
                        ' Steps 8 and 9 need "-" in slots 10 and 11, which only a 15-character key
                        ' fills.
                        isOK = ar_Test(j_real + 2) = "-"
                    Case 10 : isOK = Get_Check(ar_Test, 1, 13) = Asc(ar_Test(14)) - 64
                    Case 11 : isOK = Get_Check(ar_Test, 12, 14) = Asc(ar_Test(15)) - 64

                    Case 12 : sNo = Val(Get_Serial(ar_Test, 13, 12))

                End Select

            Next j_real

            ' sNo packs the limits as units*100 + business units, so 1205 gives mxU 12 and mxBu 5.
            ' A 10-character key leaves sNo at 0, which sets both limits to 999.
            If Not sNo = 0 Then
                mxU = sNo / 100
                mxBu = sNo - 100 * mxU
            Else
                mxU = 999
                mxBu = mxU
            End If

        End If

        Check_Key = isOK

    End Function

    Public Function Check_Serial(ByVal aKey As String) As Boolean

        If Not aKey = "" Then

            ' If the key fails, the setup screen is shown; the process ends only if the user
            ' cancels there, and otherwise the function still returns True.
            If Not Check_Key(aKey, APP_NO, APP_NO, App_SerNo, App_ExpDate, App_MxBusU, App_MxUnits) Then
                Show_Setup(0)

                If CancelFlag Then End
            End If
        Else
            ' With no key, both limits become 999 and option level 5 is set.
            App_MxBusU = 999
            App_MxUnits = App_MxBusU
            Set_Opt(5)

        End If

        Check_Serial = True

    End Function
    ''' <summary>
    ''' Digits 0-9 are read as 0-9, A-Z as 10-35, and a-z as 36-61 (codes above 90 minus 61). For
    ''' example, "1A" in base 62 is 1*62+10 = 72.
    ''' </summary>
    Private Function From_Base(ByVal Item As String, ByVal Base As Short) As Short

        Dim mx_Pwr As Short
        Dim j_real As Short

        mx_Pwr = Len(Item) - 1

        From_Base = 0

        Dim kar As Short
        For j_real = 1 To Len(Item)
            kar = Asc(Mid(Item, j_real, 1))
            If kar > 90 Then
                kar = kar - 61
            ElseIf kar > 57 Then
                kar = kar - 55
            Else
                kar = kar - 48
            End If
            From_Base = From_Base + (Base ^ (mx_Pwr) * kar)
            mx_Pwr = mx_Pwr - 1
        Next j_real

    End Function

    ''' <summary>
    ''' Counts the 1 bits in the 8-bit binary form of each character code in slots Strt to NEnd. For
    ''' example, "A" (65, 01000001) adds 2.
    ''' </summary>
    Private Function Get_Check(ByVal sAr() As String, ByVal Strt As Short, ByVal NEnd As Short) As Short

        Dim i As Short
        Dim j As Short

        Get_Check = 0

        Dim Item As String
        For i = Strt To NEnd
            Item = To_Base(Asc(sAr(i)), 2, 8)
            For j = 1 To 8
                Get_Check = Get_Check + Val(Mid(Item, j, 1))
            Next j
        Next i

    End Function
    Private Function Get_Check3(ByVal sAr() As String, ByVal Strt As Short, ByVal NEnd As Short) As Short

        Dim i As Short
        Dim j As Short

        Get_Check3 = 0
        Dim Item As String

        For i = Strt To NEnd
            Item = To_Base(Asc(sAr(i)), 2, 8)
            For j = 1 To 8
                Get_Check3 = Get_Check3 + Val(Mid(Item, j, 1))
            Next j
        Next i

    End Function
    ''' <summary>
    ''' The expiry is the fixed base date plus the number of months that the two base-62 characters
    ''' give.
    ''' </summary>
    Public Function Get_Expiry(ByVal sAr() As String, ByVal e1 As Integer, ByVal e2 As Integer) As Date
        Get_Expiry = DateAdd(DateInterval.Month, From_Base(sAr(e1) & sAr(e2), 62), CDate("01/01/1990"))
    End Function


    ''' <summary>
    ''' The option character's 8-bit pattern selects level 1 to 6. Any other pattern gives 0, which
    ''' clears every flag.
    ''' </summary>
    Private Sub Get_Options(ByVal optStr As String)

        Dim opt_0 As Short
        opt_0 = 0

        Dim Item As String
        Item = To_Base(Asc(optStr), 2, 8)
        Select Case Item
            Case "01000001" : opt_0 = 1
            Case "01000111" : opt_0 = 2
            Case "01001000" : opt_0 = 3

            Case "01100001" : opt_0 = 4
            Case "01100111" : opt_0 = 5
            Case "01101000" : opt_0 = 6 '100111 signifies Rewards available -no longer used
            'number is nnnn00001111 where nnnn is same as in above codes+ 4
        End Select

        Set_Opt(opt_0)

    End Sub

    Private Function Get_Product(ByVal optStr As String) As Short

        Dim j_real As Short
        j_real = Asc(optStr)
        'J is a decoding of seeds selected +1
        'each seed added is +9 on the code

        If j_real > 90 Then j_real = j_real - 6

        ' Character codes fall into groups of three starting at 'A', so A-C give 1 and D-F give 2.
        ' Codes above 90 are first reduced by 6.
        Get_Product = Int((j_real - 65) / 3) + 1
    End Function

    Public Function Get_Serial(ByVal sAr() As String, ByVal e1 As Integer, ByVal e2 As Integer) As String
        Get_Serial = CStr(From_Base(sAr(e1) & sAr(e2), 62))
    End Function


    Public Sub Set_Expiry(ByVal X As String, ByRef sAr() As String, ByVal e1 As Integer, ByVal e2 As Integer)

        Dim i1 As Short
        If X = "31/12/2040" Then 'special Rewards code
            i1 = (Int((100 * Rnd()) + 1))  'number >0,<101
        Else
            i1 = 0
        End If

        Dim exp_Str As String

        ' The month count is written as two base-62 characters, with the high digit in sAr(e1).
        ' For example, 72 months gives "1A".
        exp_Str = To_Base(DateDiff(DateInterval.Month, CDate("01/01/1990"), CDate(X)) + i1, 62, 2)

        sAr(e1) = Left(exp_Str, 1)
        sAr(e2) = Mid(exp_Str, 2, 1)

    End Sub

    ''' <summary>
    ''' Sets OPT_FLAG(1) to OPT_FLAG(X) and clears the rest, so a level also turns on every lower
    ''' option.
    ''' </summary>
    Private Sub Set_Opt(ByVal X As Short)
        Dim i As Short

        For i = 1 To X
            OPT_FLAG(i) = True
        Next i

        For i = (X + 1) To UBound(OPT_FLAG)
            OPT_FLAG(i) = 0
        Next i

    End Sub

    Private Function To_Base(ByVal Item As Short, ByVal Base As Short, ByVal Mx As Short) As String
        Dim iRem As Short
        Dim j_real As Short
        Dim mx_Pwr As Short
        Dim kar As Short
        Dim str As String
        To_Base = ""

        iRem = Item
        mx_Pwr = Mx - 1
        For j_real = 1 To Mx

            ' Integer division takes one digit per power, starting from the highest. Digits above
            ' 35 map to lowercase letters, so 36 becomes 'a'.
            kar = iRem \ (Base ^ mx_Pwr)
            If kar > 35 Then
                str = Chr(kar + 61)
            ElseIf kar > 9 Then
                str = Chr(kar + 55)
            Else
                str = Chr(kar + 48)
            End If

            To_Base = To_Base & str

            iRem = iRem - kar * (Base ^ mx_Pwr)
            mx_Pwr = mx_Pwr - 1

        Next j_real

    End Function
End Module
