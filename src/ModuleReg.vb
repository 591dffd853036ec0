' Writes registry root details to the console, and builds and checks identifier tables derived
' from a fixed or supplied eight-character string. makeCID fills tCID, makeUID fills tUID and
' rewrites the lower half of tCID, and checkID and checkXMLID look up an ID's first eight
' characters in those tables, so a builder must run before any lookup. IDtoSS and IDtoSi turn the
' first eight characters into per-group numbers, while SStoID and checkIDi reduce encoded strings
' to a short result or a pass/fail code. Every routine catches its own exceptions: functions
' report failure through sentinel return values and the two builders stop silently.
Option Strict Off
Option Explicit On 
Imports Microsoft.Win32

Namespace siwake
Module ModuleReg

    'management registry

    Dim regclasses As RegistryKey = Registry.ClassesRoot
    Dim regcurrconfig As RegistryKey = Registry.CurrentConfig
    Dim regcurruser As RegistryKey = Registry.CurrentUser
    Dim regdyndata As RegistryKey = Registry.DynData
    Dim reglocalmachine As RegistryKey = Registry.LocalMachine
    Dim regperfdata As RegistryKey = Registry.PerformanceData
    Dim regUsers As RegistryKey = Registry.Users

    ''' <summary>
    ''' Prints name, subkey count and value count for every root except ClassesRoot (only the name
    ''' for DynData), then the value names directly under the current-user root. Only if all of that
    ''' succeeds does it set CurrentUserCode and CurrentUserName and return 0; any exception returns
    ''' -1 and leaves both unchanged.
    ''' </summary>
    Public Function readreg() As Integer

        Try
            Console.WriteLine(regcurrconfig.Name)
            Console.WriteLine(regcurrconfig.SubKeyCount)
            Console.WriteLine(regcurrconfig.ValueCount)
            Console.WriteLine(regcurruser.Name)
            Console.WriteLine(regcurruser.SubKeyCount)
            Console.WriteLine(regcurruser.ValueCount)
            Console.WriteLine(regdyndata.Name)
            Console.WriteLine(reglocalmachine.Name)
            Console.WriteLine(reglocalmachine.SubKeyCount)
            Console.WriteLine(reglocalmachine.ValueCount)
            Console.WriteLine(regperfdata.Name)
            Console.WriteLine(regperfdata.SubKeyCount)
            Console.WriteLine(regperfdata.ValueCount)
            Console.WriteLine(regUsers.Name)
            Console.WriteLine(regUsers.SubKeyCount)
            Console.WriteLine(regUsers.ValueCount)
            Dim strname As String
            Dim strs As String()
            strs = Microsoft.Win32.Registry.CurrentUser.GetValueNames
            For Each strname In strs
                Console.WriteLine(strname)
            Next

            CurrentUserCode = "000"
            CurrentUserName = reglocalmachine.Name
            Return (0)
        Catch e As Exception
            Return (-1)
        End Try

    End Function

    ''' <summary>
    ''' Returns the 1-based position of the ID's first eight characters in tCID, so a hit in slot 0
    ''' returns 1; -1 means not found and 0 means the ID was empty. Characters past the eighth are
    ''' ignored, and shorter IDs are compared as they are.
    ''' </summary>
    Public Function checkID(ByVal argID As String) As Integer
        Dim wi As Integer
        Dim nwork As String
        Dim wlen As Integer

        nwork = argID
        wlen = Len(nwork)

        If wlen > 0 Then
            Try
                nwork = Left(nwork, 8)

                For wi = 0 To 255
                    If StrComp(tCID(wi), nwork) = 0 Then
                        Return (wi + 1)
                    End If
                Next
                Return (-1) 'not found

            Catch ex As Exception
                Return (-1)
            End Try
        Else
            Return (0)
        End If

    End Function

    ''' <summary>
    ''' Same lookup as checkID but against tUID, of which makeUID fills only slots 0 to 127.
    ''' </summary>
    Public Function checkXMLID(ByVal argID As String) As Integer
        Dim wi As Integer
        Dim nwork As String
        Dim wlen As Integer

        nwork = argID
        wlen = Len(nwork)

        If wlen > 0 Then
            Try
                nwork = Left(nwork, 8)

                For wi = 0 To 255
                    If StrComp(tUID(wi), nwork) = 0 Then
                        Return (wi + 1)
                    End If
                Next
                Return (-1) 'not found

            Catch ex As Exception
                Return (-1)
            End Try
        Else
            Return (0)
        End If

    End Function

    ''' <summary>
    ''' Reads the first eight characters as two groups of four, turns each group into ten hex digits
    ''' and returns both joined, or an empty string on empty or failing input.
    ''' </summary>
    Public Function IDtoSS(ByVal argID As String) As String
        Dim nhex As String
        Dim nhex2 As String

        Dim nval As Integer
        Dim nwork As String
        Dim nwork2 As String
        Dim wlen As Integer
        Dim s As Integer
        Dim s2 As Integer

        nwork = argID
        wlen = Len(nwork)

        If wlen > 0 Then
            Try

                nhex2 = ""
                For s2 = 1 To 2
                    nwork2 = ""
                    For s = 1 To 4
                        nhex = Left(nwork, 1)
                        ' Asc of an empty string throws, so an ID shorter than eight characters
                        ' ends in the Catch and returns an empty string.
                        nval = Asc(nhex)        '2Byte position
                        If (nval > 127) Then
                            nval = 0
                        End If
                        ' Each character adds three decimal digits, 000 to 127: 'A' (65) becomes
                        ' "065", so "AAAA" builds "065065065065".
                        nhex = Format(nval, "000")
                        nwork2 = nwork2 + nhex
                        nwork = Mid(nwork, 2)
                    Next s

                    ' With Option Strict Off the 12-digit text is converted to a number before
                    ' Hex; the largest, 127127127127, needs ten hex digits, so PadLeft always
                    ' yields exactly ten.
                    nhex = Hex(nwork2)
                    nhex = nhex.PadLeft(10, "0"c)
                    ' Prepending puts the second group first, so the 20-character result is group
                    ' 2's digits then group 1's.
                    nhex2 = nhex + nhex2
                Next s2
                Return (nhex2)

            Catch ex As Exception
                Return ("")
            End Try

        Else
            Return ("")
        End If

    End Function

    ''' <summary>
    ''' Repeats IDtoSS's scan but also folds each group's four values as base-128 digits and returns
    ''' the total for group argN (1 or 2). Any other argN runs both groups and falls off the end,
    ''' returning 0, as do empty IDs and IDs too short to scan.
    ''' </summary>
    Public Function IDtoSi(ByVal argID As String, ByVal argN As Integer) As Integer
        Dim nhex As String
        Dim nhex2 As String

        Dim nval As Integer
        Dim nwork As String
        Dim nwork2 As String
        Dim wlen As Integer
        Dim s As Integer
        Dim s2 As Integer

        Dim nsi As Long
        Dim nsiall(2) As Long

        nwork = argID
        wlen = Len(nwork)

        If wlen > 0 Then
            Try
                nhex2 = ""
                nsi = 0
                For s2 = 1 To 2
                    nwork2 = ""
                    nsi = 0
                    For s = 1 To 4
                        nhex = Left(nwork, 1)
                        nval = Asc(nhex)                    '2Byte position
                        ' Values below 0 or above 127 count as 0, keeping every digit within base
                        ' 128.
                        If ((nval > 127) Or (nval < 0)) Then
                            nval = 0
                        End If
                        ' Four digits top out at 127 times 2,113,665 = 268,435,455, which fits in
                        ' Integer; "AAAA" gives 65 times 2,113,665 = 137,388,225.
                        nsi = nval + nsi * 128           'total value
                        nwork2 = nwork2 + Format(nval, "000")        'character string
                        nwork = Mid(nwork, 2)
                    Next s

                    nhex = Hex(nwork2)
                    nsiall(s2 - 1) = nsi
                    nhex = nhex.PadLeft(10, "0"c)
                    nhex2 = nhex + nhex2
                    If s2 = argN Then
                        Dim rtvl As Integer = CType(nsi, Integer)
                        Return (rtvl)
                    End If
                Next s2
            Catch ex As Exception
                Return (0)
            End Try
        Else
            Return (0)
        End If

    End Function

    ''' <summary>
    ''' Splits argSS into two ten-character hex chunks and returns, as text, the last three decimal
    ''' digits of the second chunk's value: a second chunk of 00000003E9 (1001) yields "1". Empty
    ''' input returns an empty string.
    ''' </summary>
    Public Function SStoID(ByVal argSS As String) As String
        Dim nwork As String
        Dim nhex As String
        Dim npart As String

        Dim ns As String
        Dim nt As Long
        Dim nu As Integer
        Dim ms As Integer


        nwork = Right("hajImARu", 4) + Left("hajImARu", 4)

        nhex = argSS
        If nhex <> ("") Then
            Try
                For nu = 1 To 2
                    npart = Left(nhex, 10)
                    ' The "&H" prefix makes Val parse the chunk as hexadecimal; ten hex digits fit
                    ' in Long.
                    nt = Val("&H" & npart)

                    For ms = 1 To 12
                        ns = CStr(nt Mod 1000)
                    Next ms
                    nhex = Mid(nhex, 11)
                Next nu

                Return (ns)

            Catch ex As Exception
                Return ("")
            End Try

        Else
            Return ("")
        End If

    End Function

    ''' <summary>
    ''' In each of two passes, adds ten digit values read with Left(nwork, 1), then combines the
    ''' passes as first sum times 1,000,000 plus second sum. It returns 0 when that exceeds 50,000
    ''' and -1 otherwise, so any nonzero first sum passes. A non-digit makes CInt throw, giving -1;
    ''' empty input returns 1.
    ''' </summary>
    Public Function checkIDi(ByVal argSSID As String) As Integer
        Dim wlen As Integer
        Dim nsi As Long
        Dim nwork As String
        Dim nwork2 As String
        Dim s As Integer
        Dim nu As Integer

        Dim id1 As Long

        nwork = argSSID
        wlen = Len(nwork)
        nsi = 0

        If wlen > 0 Then
            Try
                id1 = 0
                For s = 1 To 2
                    nsi = 0
                    For nu = 1 To 10
                        nwork2 = Left(nwork, 1)
                        nsi = nsi + CInt(nwork2)         'total value
                        nwork = Mid(nwork, 1)
                    Next nu

                    id1 = nsi + id1 * 1000000
                Next
                If id1 > 50000 Then
                    Return (0)              '0=OK
                Else
                    Return (-1)             '-1=NG
                End If

            Catch ex As Exception
                Return (-1)                 '-1=NG
            End Try
        Else
            Return (1)

        End If

    End Function

    ''' <summary>
    ''' Builds 256 variants of the eight-character literal: the bits of j, from m1 (most
    ''' significant) to m8 (least), decide whether each character's code is lowered by 40. So
    ''' tCID(0) is the literal unchanged, tCID(1) lowers only the eighth character and tCID(255)
    ''' lowers all eight.
    ''' </summary>
    Sub makeCID()
        Dim m1, m2, m3, m4, m5, m6, m7, m8 As Integer
        Dim j As Integer

        '----------------------------------------------------

        Try
            ' PUBLIC TABLE 
            j = 0
            For m1 = 0 To 1
                For m2 = 0 To 1
                    For m3 = 0 To 1
                        For m4 = 0 To 1
                            For m5 = 0 To 1
                                For m6 = 0 To 1
                                    For m7 = 0 To 1
                                        For m8 = 0 To 1
                                            tCID(j) = Convert.ToChar(Asc(Mid("hajImARu", 1, 1)) - m1 * 40) & Convert.ToChar(Asc(Mid("hajImARu", 2, 1)) - m2 * 40) & Convert.ToChar(Asc(Mid("hajImARu", 3, 1)) - m3 * 40) & Convert.ToChar(Asc(Mid("hajImARu", 4, 1)) - m4 * 40) & Convert.ToChar(Asc(Mid("hajImARu", 5, 1)) - m5 * 40) & Convert.ToChar(Asc(Mid("hajImARu", 6, 1)) - m6 * 40) & Convert.ToChar(Asc(Mid("hajImARu", 7, 1)) - m7 * 40) & Convert.ToChar(Asc(Mid("hajImARu", 8, 1)) - m8 * 40)
                                            j = j + 1
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds tCID slots 0 to 127 from argS1 and fills tUID slots 0 to 127; m8 only takes 1,
    ''' giving 2^7 = 128 combinations, and every tCID entry's eighth character is lowered by 19.
    ''' argS1 needs eight characters, or Asc on an empty Mid throws and filling stops.
    ''' </summary>
    Sub makeUID(ByVal argS1 As String, ByVal argS2 As String)
        'argS2 => special string
        Dim m(8) As Integer
        Dim m1, m2, m3, m4, m5, m6, m7, m8 As Integer
        Dim mi, si As Integer

        Dim j As Integer

        Try
            ' Offsets go to index mi*si: 1 to 4, then 2, 4, 6, 8. If argS2 has fewer than four
            ' characters each offset is twice its index (m(6) = 12); otherwise it is argS2's si-th
            ' character code mod 16, so 'A' (65) gives 1.
            For mi = 1 To 2
                For si = 1 To 4
                    If Len(argS2) < 4 Then
                        m(mi * si) = mi * si * 2
                    Else
                        m(mi * si) = Asc(Mid(argS2, si, 1)) Mod 16
                    End If

                Next
            Next

            j = 0
            ' USER TABLE    
            For m1 = 0 To 1
                For m2 = 0 To 1
                    For m3 = 0 To 1
                        For m4 = 0 To 1
                            For m5 = 0 To 1
                                For m6 = 0 To 1
                                    For m7 = 0 To 1
                                        For m8 = 1 To 1
                                            tCID(j) = Convert.ToChar(Asc(Mid(argS1, 1, 1)) - m1 * 19) & Convert.ToChar(Asc(Mid(argS1, 2, 1)) - m2 * 19) & Convert.ToChar(Asc(Mid(argS1, 3, 1)) - m3 * 19) & Convert.ToChar(Asc(Mid(argS1, 4, 1)) - m4 * 19) & Convert.ToChar(Asc(Mid(argS1, 5, 1)) - m5 * 19) & Convert.ToChar(Asc(Mid(argS1, 6, 1)) - m6 * 19) & Convert.ToChar(Asc(Mid(argS1, 7, 1)) - m7 * 19) & Convert.ToChar(Asc(Mid(argS1, 8, 1)) - m8 * 19)

                                            ' The first character is raised by (m1+1)*m(1) and
                                            ' each later character k lowered by (mk+1)*m(k), so
                                            ' each offset applies once or twice.
                                            tUID(j) = Convert.ToChar(Asc(Mid(argS1, 1, 1)) + (m1 + 1) * m(1)) & Convert.ToChar(Asc(Mid(argS1, 2, 1)) - (m2 + 1) * m(2)) & Convert.ToChar(Asc(Mid(argS1, 3, 1)) - (m3 + 1) * m(3)) & Convert.ToChar(Asc(Mid(argS1, 4, 1)) - (m4 + 1) * m(4)) & Convert.ToChar(Asc(Mid(argS1, 5, 1)) - (m5 + 1) * m(5)) & Convert.ToChar(Asc(Mid(argS1, 6, 1)) - (m6 + 1) * m(6)) & Convert.ToChar(Asc(Mid(argS1, 7, 1)) - (m7 + 1) * m(7)) & Convert.ToChar(Asc(Mid(argS1, 8, 1)) - (m8 + 1) * m(8))
                                            j = j + 1
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next

        Catch ex As Exception

        End Try

    End Sub

End Module
End Namespace
