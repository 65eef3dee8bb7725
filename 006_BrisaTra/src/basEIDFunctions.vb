Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Module basEIDFunctions
    ''' <summary>
    ''' Joins a 15-digit decimal EID into one value: the first 3 digits are shifted left 38 bits and
    ''' added to the last 12. The result is written as "8000" plus 12 zero-padded hex digits.
    ''' Example: "000000000000001" → "8000000000000001". Any other length is only padded to 20.
    ''' </summary>
    Public Function ConvertDecimalEIDToHex(ByVal DecEID As String) As String
        'Check if RFID is 15 digits, if so convert to 20 character hex string
        'Electronic Tag values saved as UKnnnmmmmmmmmmmm 
        If Len(DecEID) = 15 Then
            Dim npart As Long
            npart = Val(Mid(DecEID, Len(DecEID) - 11, 12))
            Dim mpart As Long
            mpart = Val(Mid(DecEID, Len(DecEID) - 14, 3))
            ' Long is 64-bit, so shifting a three-digit prefix by 38 bits cannot overflow.
            mpart = mpart << 38
            npart = npart + mpart
            ConvertDecimalEIDToHex = LSet("8000" & Replace(RSet(Hex(npart), 12), " ", "0"), 20)
        Else
            ConvertDecimalEIDToHex = LSet(DecEID, 20)
        End If
    End Function
    Public Function ConvertEIDToUKNumber(ByVal EID As String, ByVal ReaderType As Short) As String
        'Determine suitable conversion from EID to UKnnnnnnnnnnn Ear number
        If ReaderType > 19 Then 'Easyscan Dual ID Reader Case
            ' Mid from position 4 drops the first three decimal digits, and "UK" takes their
            ' place.
            ConvertEIDToUKNumber = LSet("UK" & Mid(ConvertHexToDecimalEID(Trim(EID)), 4, 20), 20)
        Else 'Datamars Reader Case
            ConvertEIDToUKNumber = LSet("UK" & Mid(EID, 4, 20), 20)
        End If
    End Function
    ''' <summary>
    ''' Rewrites Electronic Tag in place in four tables. ReaderFlag 20–29 converts to hex; any other
    ''' value converts to decimal. Each converter only pads values already in the target length, so
    ''' repeating the run leaves them as they are.
    ''' </summary>
    Public Sub ConvertElectronicTags()

        'This function decodes the 2001 Update EIDs into a UKnnnnnnnnnnn Syntax
        'if a standard Datamars reader is used. Other readers store EIDs in Hex format
        Dim i As Short
        Dim K As Integer
        Dim SQL As String
        Dim rsTable As New ADODB.Recordset
        Dim TableArray() As String

        TableArray = New String() {"Cow Records", "Calf Records", "Bull Records", "Anilog Tag Bucket"}

        For i = 0 To 3

            K = 0

            SQL = "SELECT * FROM [" & TableArray(i) & "] ORDER BY [Ear Number] ASC"
            ' Static cursor (3) with optimistic locking (3). The static cursor gives a usable
            ' RecordCount for the status display.
            rsTable.Open(SQL, cn, 3, 3)

            Show_Status("Processing " & TableArray(i), "Animal Records", rsTable.RecordCount, False)

            'Loop to convert EIDs
            While rsTable.EOF = False

                'Hex values are stored for greater than 19, less than 30
                If (ReaderFlag > 19) And (ReaderFlag < 30) Then
                    rsTable.Fields("Electronic Tag").Value = ConvertDecimalEIDToHex(Trim(CStr(rsTable.Fields("Electronic Tag").Value)))
                Else
                    rsTable.Fields("Electronic Tag").Value = ConvertHexToDecimalEID(Trim(CStr(rsTable.Fields("Electronic Tag").Value)))
                End If

                'update the record
                rsTable.Update()
                rsTable.MoveNext()
                K = K + 1
                Update_Status(K)

            End While

            rsTable.Close()

        Next i

        frmMessage.Dispose()

    End Sub

    ''' <summary>
    ''' The inverse of ConvertDecimalEIDToHex. Characters 5–16 are read as hex, bits above 38 become
    ''' the 3-digit prefix, and the rest becomes 12 digits. Example: "8000000000000001" →
    ''' "000000000000001". Other input is only padded to 20.
    ''' </summary>
    Public Function ConvertHexToDecimalEID(ByVal HexEID As String) As String
        Dim knnn As Long
        Dim npart As Long
        Dim mpart As Long

        'Check if RFID is in Hex format, if so convert to UKnnnmmmmmmmmmmm
        'Standard electronic Tag number values are 15 digits long and have a syntax UKnnnmmmmmmmmmmm
        If (Len(HexEID) = 16) And (InStr(1, HexEID, " ") = 0) Then

            npart = Val("&H" & Mid(HexEID, 5, 12))
            knnn = npart >> 38
            npart = npart - (knnn << 38)
            ConvertHexToDecimalEID = LSet(Format(knnn, "000") & Format(npart, "000000000000"), 20)

        Else
            ConvertHexToDecimalEID = LSet(HexEID, 20)
        End If
    End Function

    ''' <summary>
    ''' Replaces the two-character "UK" prefix with "826" before any conversion.
    ''' </summary>
    Public Function ConvertUKNumberToEID(ByVal EarTag As String, ByVal ReaderType As Short) As String
        'code expects only UKnnnmmmmmmmm format

        EarTag = "826" & Mid(EarTag, 3, 20)

        'Downgraded from Dual ID Easyscan Reader case (not supported V6.8.1 onwards)
        If ReaderType > 19 Then 'Easyscan Dual ID Reader Case
            ConvertUKNumberToEID = ConvertDecimalEIDToHex(Trim(EarTag))
        Else
            ConvertUKNumberToEID = LSet(EarTag, 20)
        End If

    End Function

End Module
