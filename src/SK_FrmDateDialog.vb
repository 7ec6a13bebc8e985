' Collects a from and to date in two masked text boxes, each mirrored by a date picker, and checks
' them against the yearfrom and yearto bounds read from the company table through G_Con. Loading
' fills both boxes with today. Changing a picker copies its value into the matching box. Leaving a
' box expands a short entry with Sk_MaskDateConversion and checks it with asCheckProperDate,
' returning focus to that box when the check fails. Pressing Enter in the second box runs the
' bound checks and hides the form if the dates pass. Most handlers use On Error Resume Next, so a
' failing statement is skipped and the next one runs.
Imports System.ComponentModel
Imports PMS_IE.SK_ModGlobal
Imports PMS_IE.Common
Imports ADODB
Public Class SK_FrmDateDialog

    ''' <summary>
    ''' The box is focused and selected again after its text is set, so the whole of today's date is
    ''' selected and the first keystroke replaces it.
    ''' </summary>
    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        MaskedTextBox1.Focus()
        MaskedTextBox1.SelectAll()

        DateTimePicker1.Value = Date.Now
        DateTimePicker2.Value = Date.Now
        MaskedTextBox1.Text = Format(Date.Now, "dd/MM/yyyy")
        MaskedTextBox2.Text = Format(Date.Now, "dd/MM/yyyy")

        MaskedTextBox1.Focus()
        MaskedTextBox1.SelectAll()
    End Sub

    ''' <summary>
    ''' Selecting everything on focus means typing overwrites the whole date instead of inserting
    ''' into it.
    ''' </summary>
    Private Sub MaskedTextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBox2.GotFocus
        On Error Resume Next
        MaskedTextBox2.SelectAll()
    End Sub

    Private Sub MaskedTextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MaskedTextBox2.KeyDown
        On Error Resume Next
        Keyb(e)
    End Sub

    Private Sub MaskedTextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MaskedTextBox2.KeyPress
        On Error Resume Next

        ' Only Enter, character 13, triggers validation; other keys pass through unchanged.
        If Asc(e.KeyChar) = 13 Then


            Dim sSql As String = "Select * from company"
            Dim rs As New ADODB.Recordset
            rs.Open(sSql, G_Con, ADODB.CursorTypeEnum.adOpenStatic)
            Dim YearFrom As Date = Nothing
            Dim YearTo As Date = Nothing
            ' The bounds come from the first row of the company table.
            YearTo = rs.Fields("yearto").Value
            ' An empty box trims to "/  /", because only the mask's literal slashes and the spaces
            ' between them remain; in that case the company's yearfrom is used as the lower bound.
            If MaskedTextBox1.Text.Trim = "/  /" Then
                YearFrom = rs.Fields("yearfrom").Value
            Else
                YearFrom = MaskedTextBox1.Text.Trim
            End If

            If MaskedTextBox2.Text.Trim <> "/  /" Then
                ' A full ten-character entry such as 15/04/2025 is checked as typed, while a
                ' shorter one is expanded first. Exiting without Hide keeps the dialog open, for
                ' example when yearto is 31/03/2025 and the entry is 15/04/2025.
                If MaskedTextBox2.Text.Trim.Length = 10 Then
                    If YearFrom > MaskedTextBox2.Text Then
                        rs.Close()
                        Exit Sub
                    End If
                    If rs.Fields("yearto").Value < CDate(MaskedTextBox2.Text) Then
                        rs.Close()
                        Exit Sub
                    End If

                    rs.Close()
                    Me.Hide()
                Else
                    ' In this branch only the upper bound is checked, against the expanded text.
                    MaskedTextBox2.Text = Sk_MaskDateConversion(MaskedTextBox2.Text)
                    If rs.Fields("yearto").Value < CDate(MaskedTextBox2.Text) Then
                        rs.Close()
                        Exit Sub
                    End If
                    rs.Close()
                    Me.Hide()
                End If
            Else
                ' An empty to-date is accepted and the dialog hides at once.
                rs.Close()
                Me.Hide()
            End If
        End If
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        On Error Resume Next
        ' Assigning the Date converts it to a string in the current culture, and the mask then
        ' fits that string into its slots.
        MaskedTextBox1.Text = DateTimePicker1.Value
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        On Error Resume Next
        MaskedTextBox2.Text = DateTimePicker2.Value
    End Sub

    Private Sub MaskedTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBox1.GotFocus
        On Error Resume Next
        MaskedTextBox1.SelectAll()
    End Sub

    Private Sub MaskedTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MaskedTextBox1.KeyDown
        On Error Resume Next
        Keyb(e)
    End Sub

    Private Sub MaskedTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MaskedTextBox1.KeyPress
        On Error Resume Next
        KeyF(e)
        KeyValidate(e)
    End Sub

    Private Sub MaskedTextBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MaskedTextBox1.Validating
    End Sub

    Private Sub MaskedTextBox2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MaskedTextBox2.Validating
    End Sub

    ''' <summary>
    ''' Returns False when a date falls outside the company year or the pair is reversed. tp 1
    ''' checks the from side, tp 2 the to side and tp 3 both. For example, with yearfrom 01/04/2023,
    ''' fDate 15/03/2023 and tp 1, the result is False.
    ''' </summary>
    Function asCheckProperDate(ByVal fDate As String, ByVal tDate As String, ByVal tp As Integer) As Boolean
        On Error Resume Next

        Dim rs As New ADODB.Recordset
        Dim sSql As String = "Select * from company"
        rs.Open(sSql, G_Con, ADODB.CursorTypeEnum.adOpenStatic)
        Dim YearFrom As Date = Nothing
        Dim YearTo As Date = Nothing
        YearFrom = rs.Fields("yearfrom").Value
        YearTo = rs.Fields("yearto").Value
        rs.Close()
        Dim vdStr As String() = Nothing
        Dim vdFrom As New Date
        vdStr = Split(fDate, "/")
        ' If a string does not parse, the skipped error leaves the variable at its New Date
        ' default.
        vdFrom = fDate
        Dim vdStr2 As String() = Nothing
        Dim vdTo As New Date
        vdStr2 = Split(tDate, "/")
        vdTo = tDate

        If tp = 1 Or tp = 3 Then
            ' Empty dates skip their checks, so two blank boxes always pass.
            If fDate.Trim <> "/  /" Then

                If vdFrom < YearFrom Then
                    Return False
                End If

                If tDate.Trim <> "/  /" Then
                    If vdFrom > vdTo Then
                        Return False
                    End If
                End If
            End If
        End If


        If tp = 2 Or tp = 3 Then

            If tDate.Trim <> "/  /" Then
                If vdTo > YearTo Then
                    Return False

                End If
                If tDate.Trim <> "/  /" Then
                    If vdTo < vdFrom Then
                        Return False
                    End If
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Expands a partial dd/MM/yyyy entry by reading day, month and year from fixed positions 1, 4
    ''' and 7. For example, "5 /3 /    " becomes 05/03 plus the current year. The original text is
    ''' returned, with a message, when the month is over 12 or the result is not a valid date.
    ''' </summary>
    Function Sk_MaskDateConversion(ByRef P_Txt As Object) As Object

        On Error Resume Next

        Dim P_Dt As String

        Dim V_D As String
        Dim V_Y As Object
        Dim V_M As String
        V_D = Mid(P_Txt, 1, 2)
        V_M = Mid(P_Txt, 4, 2)
        V_Y = Mid(P_Txt, 7, 4)
        ' Val reads "5 " as 5 and blank slots as 0, and assigning the result back stores digit
        ' strings such as "5" or "0".
        V_D = Val(V_D)
        V_M = Val(V_M)
        V_Y = Val(V_Y)
        If Val(V_M) > 12 Then
            MsgBox("Not a Valid Date ???", MsgBoxStyle.Exclamation)
            Sk_MaskDateConversion = P_Txt
            Exit Function
        End If

        ' A single-digit day or month gets a leading zero to keep the two-digit layout.
        If V_D = "1" Or V_D = "2" Or V_D = "3" Or V_D = "4" Or V_D = "5" Or V_D = "6" Or V_D = "7" Or V_D = "8" Or V_D = "9" Then
            V_D = ("0" & V_D)


        End If

        If V_M = "1" Or V_M = "2" Or V_M = "3" Or V_M = "4" Or V_M = "5" Or V_M = "6" Or V_M = "7" Or V_M = "8" Or V_M = "9" Then
            V_M = ("0" & V_M)
        End If

        ' A zero or blank day leaves the function without setting a result. A zero month takes the
        ' current month and year, and a zero year takes the current year.
        If V_D <> "0" Then
            If V_M <> "0" Then
                If V_Y <> "0" Then
                    ' The year's length decides between joining the parts as text and building the
                    ' date with DateSerial.
                    If Len(V_Y) = 4 Then
                        P_Dt = V_D & "/" & V_M & "/" & V_Y
                    Else

                        P_Dt = DateSerial(V_Y, V_M, V_D)
                    End If
                Else
                    P_Dt = V_D & "/" & V_M & "/" & Format(Date.Now, "yyyy")
                End If
            Else
                P_Dt = V_D & "/" & Format(Date.Now, "MM/yyyy")
            End If
        Else
            Exit Function
        End If

        ' IsDate rejects combinations such as 31/02, and the caller then keeps the original text.
        If IsDate(P_Dt) = False Then
            MsgBox("Not a Valid Date ???", MsgBoxStyle.Exclamation)
            Sk_MaskDateConversion = P_Txt
        Else

            Sk_MaskDateConversion = P_Dt

        End If
    End Function

    Private Sub MaskedTextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBox1.LostFocus
    End Sub
    ''' <summary>
    ''' Treats the box as blank when its trimmed text is four characters and the two characters
    ''' after the first slash read as zero, which is what "/  /" gives.
    ''' </summary>
    Private Function IsMaskDateBlank(ByRef target As Object) As Boolean

        On Error Resume Next

        If (Len(LTrim(RTrim(target.Text))) <> 4) Or (Len(LTrim(RTrim(target.Text))) = 4 And (Val(Mid(LTrim(RTrim(target.Text)), 2, 2)) > 0)) Then

            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Counts any one-character trimmed text as blank, because Mid from position 2 of such text is
    ''' empty and Val gives 0.
    ''' </summary>
    Private Function IsMaskDateBlankExp(ByRef target As Object) As Boolean

        On Error Resume Next

        If (Len(LTrim(RTrim(target.Text))) <> 1) Or (Len(LTrim(RTrim(target.Text))) = 1 And (Val(Mid(LTrim(RTrim(target.Text)), 2, 4)) > 0)) Then

            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Applies the same one-character test to a plain value instead of a control's Text.
    ''' </summary>
    Private Function IsMaskDateBlankExpValue(ByRef target As Object) As Boolean

        On Error Resume Next

        If (Len(LTrim(RTrim(target))) <> 1) Or (Len(LTrim(RTrim(target))) = 1 And (Val(Mid(LTrim(RTrim(target)), 2, 4)) > 0)) Then

            Return False
        Else
            Return True
        End If

    End Function
    Private Sub MaskedTextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBox1.Leave
        On Error Resume Next
        ' Only entries shorter than ten characters are expanded; a complete date is left as typed.
        If MaskedTextBox1.Text.Trim <> "/  /" Then
            If MaskedTextBox1.Text.Trim.Length < 10 Then
                MaskedTextBox1.Text = Sk_MaskDateConversion(MaskedTextBox1.Text)

            End If
        End If

        Dim isBlank As Boolean = IsMaskDateBlank(MaskedTextBox1)
        If isBlank = False Then
            ' Failing the from-side check returns focus to this box, so the user cannot move on
            ' with an out-of-range date.
            Dim isProper As Boolean = asCheckProperDate(MaskedTextBox1.Text.Trim, MaskedTextBox2.Text.Trim, 1)
            If isProper = False Then
                MaskedTextBox1.Focus()
                MaskedTextBox1.SelectAll()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the first box's Leave handler but checks the to side with tp 2. It has no On Error
    ''' Resume Next, so an exception here is not skipped.
    ''' </summary>
    Private Sub MaskedTextBox2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBox2.Leave
        If MaskedTextBox2.Text.Trim <> "/  /" Then
            If MaskedTextBox2.Text.Trim.Length < 10 Then
                MaskedTextBox2.Text = Sk_MaskDateConversion(MaskedTextBox2.Text)
            End If
        End If

        Dim isBlank As Boolean = IsMaskDateBlank(MaskedTextBox2)
        If isBlank = False Then
            Dim isProper As Boolean = asCheckProperDate(MaskedTextBox1.Text.Trim, MaskedTextBox2.Text.Trim, 2)
            If isProper = False Then
                MaskedTextBox2.Focus()
                MaskedTextBox2.SelectAll()

            Else
            End If
        Else
        End If

    End Sub

    Private Sub MaskedTextBox2_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MaskedTextBox2.MaskInputRejected

    End Sub

End Class
