''' <summary>
''' Formats elapsed times as clock-style strings, detects the current culture's decimal separator,
''' parses a brace-wrapped key=value text into a clsMap, and finds or moves PanelWatch entries by
''' the RaceNumber of the RaceProperty in each Tag. Most of the time formatters read the value as
''' TimeSpan ticks and drop the sign. getConvertTickToHHmmsszs instead reads milliseconds and keeps
''' a leading minus. The race lookups return one-based positions, unlike the list's zero-based
''' indexes.
''' </summary>
Module mBBL


    Public Function getConvertTickToHHmmss(ByVal time As Long) As String
        Dim t As Long = Math.Abs(time)
        ' The value is taken as 100-nanosecond ticks. Hours is only the 0 to 23 component, so
        ' whole days are dropped and 25 hours prints as 01:00:00.
        Dim tspn As New TimeSpan(t)
        Return String.Format("{0:00}:{1:00}:{2:00}", tspn.Hours, tspn.Minutes, tspn.Seconds)
    End Function

    Public Function getConvertTickTo_zs(ByVal t As Long) As String
        Dim t1 As Long = Math.Abs(t)
        Dim tspn As New TimeSpan(t1)
        ' Hundredths of a second. Integer division with \ cuts the rest, so 459 ms gives 45.
        Return String.Format("{0:00}", tspn.Milliseconds \ 10)
    End Function


    Public Function getConvertTickToHHmmsszs(ByVal time As Long) As String

        Dim Stunden, Minuten, Sekunden, Hundertstel As Integer
        Dim ss As String = ""
        Dim t As Long = Math.Abs(time)

        If time < 0 Then
            ss = "-"
        End If

        ' Here the value is read as milliseconds. 3723450 gives hundredths 372345 Mod 100 = 45,
        ' seconds 3723 Mod 60 = 3, minutes 62 Mod 60 = 2 and hours 1, so the result is
        ' "01:02:03.45". Mod 24 drops whole days.
        Hundertstel = CInt(Fix(t / 10) Mod 100)
        Sekunden = CInt(Fix(t / 1000) Mod 60)
        Minuten = CInt(Fix(t / 60000) Mod 60)
        Stunden = CInt(Fix(t / 3600000) Mod 24)

        Return ss & Stunden.ToString("00") & ":" & Minuten.ToString("00") & ":" & Sekunden.ToString("00") & "." & Hundertstel.ToString("00")

    End Function

    Public Function getConvertTickTo_mmss(ByVal time As Long) As String
        Dim t As Long = Math.Abs(time)
        Dim tspn As New TimeSpan(t)
        Return String.Format("{0:00}:{1:00}", tspn.Minutes, tspn.Seconds)
    End Function

    Public Function getConvertTickTo_mssz(ByVal time As Long) As String
        Dim t As Long = Math.Abs(time)
        Dim tspn As New TimeSpan(t)
        ' Milliseconds \ 100 gives tenths padded to two digits, so 399 ms gives 03.
        Return String.Format("{0:00}:{1:00}.{2:00}", tspn.Minutes, tspn.Seconds, tspn.Milliseconds \ 100)
    End Function

    Public Function DezTrennzeichen() As String
        Dim t As Double = 1.1
        ' CStr formats with the current culture, so the second character of 1.1 is the separator.
        If Mid(CStr(t), 2, 1) = "," Then '//Dezimaltrennzeichen 
            Return ","
        Else
            Return "."
        End If
    End Function


    Public Function ConvertStringToMap(ByVal str As String) As clsMap

        '//String wird so aufgebaut
        '{A=2BT, B=Test, C=OK}

        Dim mp As New clsMap

        If str <> "" Then

            ' Drops the first and last characters, the braces. The length comes from the trimmed
            ' text, so surrounding spaces shift the cut.
            str = str.Substring(1, str.Trim.Length - 2)

            Dim t As String() = str.Split(","c)

            For i As Integer = 0 To t.Length - 1
                Dim s As String() = t(i).Split("="c)
                ' A part with no "=" or with more than one gets an empty value. "{A=2BT, B=Test}"
                ' gives A → 2BT and B → Test, and a value cannot hold a comma.
                If s.Length = 2 Then
                    mp.Put(s(0).Trim, s(1).Trim)
                Else
                    mp.Put(s(0).Trim, "")
                End If

            Next

        End If

        Return mp
    End Function

    Public Function getIndexRaceMin(ByVal lst As List(Of PanelWatch), ByVal RaceNumber As Integer) As Integer
        For i As Integer = 0 To lst.Count - 1
            If CType(lst(i).Tag, RaceProperty).RaceNumber = RaceNumber Then
                ' One-based position of the first match, or -1 when no panel carries the number.
                Return i + 1
            End If
        Next

        Return -1

    End Function

    Public Function getIndexRaceMax(ByVal lst As List(Of PanelWatch), ByVal RaceNumber As Integer) As Integer
        Dim wert As Integer
        For i As Integer = 0 To lst.Count - 1
            If CType(lst(i).Tag, RaceProperty).RaceNumber = RaceNumber Then
                ' Keeps overwriting, so the result is the one-based position of the last match, or
                ' 0 when none matches.
                wert = i + 1
            End If
        Next

        Return wert


    End Function

    Public Function getMaxRaceNumber(ByVal lst As List(Of PanelWatch)) As Integer
        Dim wert As Integer
        For i As Integer = 0 To lst.Count - 1
            ' Counts upward whenever the tag's number differs from the running value, so a list
            ' ordered 1,1,2,3,3 yields 3.
            If CType(lst(i).Tag, RaceProperty).RaceNumber <> wert Then
                wert += 1
            End If
        Next

        Return wert
    End Function


    Public Sub MoveItem(lst As List(Of PanelWatch), index As Integer, destIndex As Integer)
        If index >= 0 Then
            Dim p As PanelWatch = lst(index)
            ' destIndex refers to the list after the removal. A negative index leaves the list
            ' unchanged.
            lst.RemoveAt(index)
            lst.Insert(destIndex, p)
        End If
    End Sub

End Module
