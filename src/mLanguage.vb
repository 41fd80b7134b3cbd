' Loads the translation table for the current culture and answers text lookups by key. Initialize
' picks the German, Italian or English resource, splits it on carriage returns and stores each
' key=value line in mpLang. getStr then returns the first stored value whose trimmed key matches,
' turning each backslash into a line break. Initialize has to run first, or getStr finds nothing
' and returns an empty string.
Imports System.Globalization

Module mLanguage

	Public Language As String
	Public DecimalSeparator As String
	Private lst As String()
	Private tmp As String
	Private str As String()
    Private mpLang As New List(Of LangItem)

	Sub Initialize()

		Dim cultureName As String = CultureInfo.CurrentCulture.Name

		Select Case cultureName

			Case "de-DE"
                Language = "de_"
                lst = My.Resources.lang_de.Split(vbCr(0))

			Case "it-IT"
                Language = "it_"
                lst = My.Resources.lang_it.Split(vbCr(0))

			Case Else
                Language = "en_"
                lst = My.Resources.lang_en.Split(vbCr(0))

		End Select

        ' Taken from the culture's currency format, not its number format.
        DecimalSeparator = New System.Globalization.CultureInfo(cultureName).NumberFormat.CurrencyDecimalSeparator

        For i As Integer = 0 To lst.Length - 1
            tmp = lst(i)
            str = tmp.Split("="c)
            If str.Length = 2 Then
                AddItem(str(0), str(1))
            ElseIf str.Length > 2 Then
                ' A line with several "=" keeps everything after the first one as its value.
                AddItem(str(0), tmp.Substring(tmp.IndexOf("=") + 1))
            End If
        Next
	End Sub


	Public Function getStr(ByVal Key As String) As String

		Dim lstItem As String()
        Dim b As New System.Text.StringBuilder


		lstItem = GetItem(Key).Split("\"c)

        For i As Integer = 0 To lstItem.Length - 1
            b.Append(lstItem(i))
            If i < lstItem.Length - 1 Then
                b.Append(vbCrLf)
            End If
        Next

		Return b.ToString
	End Function

	Private Function GetItem(ByRef key As String) As String
        For Each l As LangItem In mpLang
            ' Only the stored key is trimmed, so leftover whitespace such as a line feed after a
            ' carriage-return split still matches. The lookup key is compared as given.
            If l.key.Trim = key Then
                Return l.Value
            End If
        Next
        Return ""
	End Function


    Private Sub AddItem(ByVal key As String, ByVal Value As String)
        Dim lg As New LangItem
        lg.key = key
        lg.Value = Value
        mpLang.Add(lg)
    End Sub

    Public Class LangItem
        Public key As String
        Public Value As String
    End Class


End Module
