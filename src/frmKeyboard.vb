' A modal on-screen numeric keypad that edits a time, distance or speed value split across digit
' text boxes. The caller passes a preformatted string and an input type through the ShowDialog
' overload, and Load then uses them to pick the visible panels, size the form, fill the fields and
' focus one of them. Digit buttons write into whichever field was last chosen (txtTemp), using
' that field's Tag as both width and upper bound. btnOK turns the fields into the public result,
' whose unit depends on the input type.
Imports System.Globalization

Public Class frmKeyboard

  Private Declare Function SetFocusAPI Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr

  Dim txtTemp As New TextBox
  Dim DecimalSeparator As String
  Dim Inputtype As Integer
  Dim Inputvalue As String

  Public result As Long

  Private Sub frmKeyboard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Dim numberFormat As NumberFormatInfo = New CultureInfo(CultureInfo.CurrentCulture.Name).NumberFormat

    ' The currency decimal separator is what splits distance and speed strings, so the caller's
    ' value must use this culture's separator.
    DecimalSeparator = numberFormat.CurrencyDecimalSeparator

    pnlForTime.Visible = False
    pnlForTime.Top = 0
    pnlForTime.Left = 0
    pnlForKm.Visible = False
    pnlForKm.Top = 0
    pnlForKm.Left = 0
    pnlForKmh.Visible = False
    pnlForKmh.Top = 0
    pnlForKmh.Left = 0

    pnlTimerfromStart.Visible = False
    ' The three input panels all sit at the top-left corner, so the optional panel goes directly
    ' below them.
    pnlTimerfromStart.Top = pnlForTime.Height
    pnlTimerfromStart.Left = 0

    pnlKey.Left = 0

    Select Case Inputtype
      Case 0 ' *** 1 1 hh:mm:ss
        ' For type 0 the hundredths column is hidden by cutting the header and field panels off
        ' where the hundredths controls begin, then centring them.
        pnlTimeHaeder.Width = lblHundredths.Left
        pnlTimeHaeder.Left = (pnlForTime.Width - pnlTimeHaeder.Width) / 2
        pnlTimer.Width = txtHundredths.Left
        pnlTimer.Left = (pnlForTime.Width - pnlTimer.Width) / 2
        pnlForTime.Visible = True
      Case 1 ' *** 2 4 1h:mm:ss:00
        pnlForTime.Visible = True
      Case 2 ' *** 3 KM
        pnlForKm.Visible = True
      Case 3 ' *** 4 KM/h
        pnlForKmh.Visible = True
      Case 4 ' *** 5 1h:mm:ss:00
        pnlTimerfromStart.Visible = True
        pnlForTime.Visible = True
        cbxTimerfromStart.Text = mLanguage.getStr("TimeFromStartTime")
      Case 5 ' *** 6 KM
        pnlTimerfromStart.Visible = True
        pnlForKm.Visible = True
        cbxTimerfromStart.Text = mLanguage.getStr("DistanceFromStart")
    End Select

    If pnlTimerfromStart.Visible = True Then
      pnlKey.Top = pnlForTime.Height + pnlTimerfromStart.Height
      Me.Height = pnlForTime.Height + pnlKey.Height + pnlTimerfromStart.Height
    Else
      pnlKey.Top = pnlForKm.Height
      Me.Height = pnlForKm.Height + pnlKey.Height
    End If

    Me.Width = pnlKey.Width

    Try
      Select Case Inputtype
        Case 0
          ' Time input is read at fixed positions as "hh:mm:ss[:uu]". Shorter input throws and
          ' leaves the "00" defaults. The keypad's field is set first, so its keys still work.
          txtTemp = txtStunde
          txtStunde.Text = Inputvalue.Substring(0, 2)
          txtMinute.Text = Inputvalue.Substring(3, 2)
          txtSecunde.Text = Inputvalue.Substring(6, 2)
          SetFocusAPI(txtStunde.Handle)
        Case 1, 4
          txtTemp = txtSecunde
          txtStunde.Text = Inputvalue.Substring(0, 2)
          txtMinute.Text = Inputvalue.Substring(3, 2)
          txtSecunde.Text = Inputvalue.Substring(6, 2)
          txtHundredths.Text = Inputvalue.Substring(9, 2)
          SetFocusAPI(txtSecunde.Handle)
        Case 2, 5
          txtTemp = txtKm
          ' The value is split at the first separator, so "12,345" with "," gives 12 and 345.
          ' Without a separator, IndexOf returns -1 and Substring throws.
          txtKm.Text = Inputvalue.Substring(0, Inputvalue.IndexOf(DecimalSeparator))
          txtm.Text = Inputvalue.Substring(Inputvalue.IndexOf(DecimalSeparator) + 1)
          SetFocusAPI(txtKm.Handle)
        Case 3
          txtTemp = txtKmh
          txtKmh.Text = Inputvalue.Substring(0, Inputvalue.IndexOf(DecimalSeparator))
          txtKmm.Text = Inputvalue.Substring(Inputvalue.IndexOf(DecimalSeparator) + 1)
          SetFocusAPI(txtKmh.Handle)
      End Select
    Catch ex As Exception
      ' After the message the form still opens, keeping any fields filled before the failure.
      MsgBox("Incorrect input format!", MsgBoxStyle.Critical)
    End Try


  End Sub

  ''' <summary>
  ''' Only this overload sets Inputtype and Inputvalue before Load runs inside MyBase.ShowDialog.
  ''' </summary>
  Overloads Function ShowDialog(ByVal Value As String, ByVal INPUT_TYPE As Integer) As DialogResult
    Inputtype = INPUT_TYPE
    Inputvalue = Value
    Return MyBase.ShowDialog()
  End Function

  Private Sub txtStunde_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSecunde.KeyPress, txtMinute.KeyPress, txtHundredths.KeyPress, txtStunde.KeyPress, txtKm.KeyPress, txtm.KeyPress, txtKmh.KeyPress, txtKmm.KeyPress
    ' Every non-digit is blocked, including control keys such as Backspace.
    If Not Char.IsDigit(e.KeyChar) Then
      e.Handled = True
    End If
  End Sub

  Private Sub txtStunde_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSecunde.Validating, txtMinute.Validating, txtHundredths.Validating, txtStunde.Validating, txtKm.Validating, txtm.Validating, txtKmh.Validating, txtKmm.Validating
    Dim result As Integer

    ' Focus stays in the field until its text parses as an integer, so an empty field cannot be
    ' left.
    If Not Integer.TryParse(DirectCast(sender, TextBox).Text, result) Then e.Cancel = True
  End Sub

  Private Sub txtStunde_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSecunde.MouseDown, txtMinute.MouseDown, txtHundredths.MouseDown, txtStunde.MouseDown, txtKm.MouseDown, txtm.MouseDown, txtKmh.MouseDown, txtKmm.MouseDown
    ' Clicking a field makes it the one the keypad buttons edit.
    txtTemp = DirectCast(sender, TextBox)
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' Each field's text is converted to Integer implicitly, so an empty field throws here.
    Dim hh As Integer = txtStunde.Text
    Dim mm As Integer = txtMinute.Text
    Dim ss As Integer = txtSecunde.Text
    Dim uu As Integer = txtHundredths.Text

    Select Case Inputtype
      Case 0
        ' For 01:02:03 this gives midnight today in ticks plus 3723 seconds in ticks. Hundredths
        ' are ignored.
        result = (Date.Today.Ticks + (ss * TimeSpan.TicksPerSecond) + (mm * TimeSpan.TicksPerMinute) + (hh * TimeSpan.TicksPerHour))
      Case 1, 4
        ' Milliseconds: 00:01:02:50 gives 500 + 2000 + 60000 = 62500.
        result = uu * 10 + ss * 1000 + mm * 60 * 1000 + hh * 3600 * 1000
      Case 2, 5
        ' The string operand is converted to a number, so "12" and "345" give 12345.
        result = txtKm.Text * 1000 + txtm.Text
      Case 3
        ' "80" and "05" give 8005.
        result = txtKmh.Text * 100 + txtKmm.Text
    End Select

  End Sub

  Private Sub btnKeyboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click, btn1.Click, btn2.Click, btn3.Click, btn4.Click, btn5.Click, btn6.Click, btn7.Click, btn8.Click, btn9.Click, btnDel.Click
    Dim btn As Button = sender
    Dim tmp As String
    ' Tag holds the field's largest allowed value, and its length is the field's width. Tag "59"
    ' means two digits.
    Dim length As Integer = CType(txtTemp.Tag, String).Length
    If btn.Text = "C" Then
      ' A button showing "C" resets the field to zeros of that width.
      txtTemp.Text = "000".Substring(0, length)
      Exit Sub
    End If
    ' With a leading zero the digit shifts in from the right: width 2, "05" plus 7 gives "0057"
    ' and keeps "57". A full field such as "57" restarts as "03" when 3 is pressed.
    If txtTemp.Text.StartsWith("0") Then
      tmp = "0" & txtTemp.Text & btn.Text
      txtTemp.Text = tmp.Substring(tmp.Length - length, length)
    Else
      txtTemp.Text = "0" & btn.Text
    End If
    ' This is a string comparison, which orders equal-width digit strings correctly. With Tag
    ' "59", typing 7 into "07" gives "75". That exceeds the limit, so the field becomes "07".
    If txtTemp.Text > txtTemp.Tag.ToString Then
      txtTemp.Text = "0" & btn.Text
    End If

  End Sub


End Class
