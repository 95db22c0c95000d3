Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Collections
Imports System.Data.OleDb

Namespace SETS
Module Lib2

    ''' <summary>
    ''' The child count is read once, when the loop starts. Each pass disposes whichever child is
    ''' active at that moment rather than indexing MdiChildren, so the array shrinking as children
    ''' go does not shift the loop.
    ''' </summary>
    Public Sub Close_All_Mdi_Children(ByRef ParentForm As System.Windows.Forms.Form)
        Dim i As Integer

        'loops through all the MDI children of this parent form
        'and closes/disposes each one-
        'stops when it encounters an MDI child that won't unload-

        For i = 1 To ParentForm.MdiChildren.Length

            'the "Dispose" method is basically the Unload command (it releases the resources that were used by the form)-



            ParentForm.ActiveMdiChild.Dispose()


        Next i

    End Sub
    Public Sub ErrorMessageBox(ByVal strMessage As String, ByVal Caption As String)
        MessageBox.Show(strMessage, Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub
    ''' <summary>
    ''' CloseForm is always overwritten. Only Yes gives True, and any other result gives False.
    ''' </summary>
    Public Sub CancelConfirmationMessageBox(ByVal Message As String, ByVal Caption As String, ByRef CloseForm As Boolean)
        Dim result As DialogResult = MessageBox.Show(Message, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            CloseForm = True
        Else
            CloseForm = False
        End If

    End Sub
    ''' <summary>
    ''' DeleteItems is always overwritten. Only Yes gives True.
    ''' </summary>
    Public Sub DeleteConfirmation_YesNo(ByVal Message As String, ByVal Caption As String, ByRef DeleteItems As Boolean)
        Dim result As DialogResult = MessageBox.Show(Message, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            DeleteItems = True
        Else
            DeleteItems = False
        End If


    End Sub
    ''' <summary>
    ''' The raw DialogResult is passed back so the caller can tell Cancel apart from No.
    ''' </summary>
    Public Sub DeleteConfirmation_YesNoCancel(ByVal Message As String, ByVal Caption As String, ByRef Result As DialogResult)
        Result = MessageBox.Show(Message, Caption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

    End Sub
    ''' <summary>
    ''' Only indexes 1 to NumberOfControls are read, so index 0 is never touched and
    ''' NumberOfControls must be at least 1. Widths must be final before the call. For example, LB =
    ''' 0, UB = 300, widths 50 and 70 with gap 10 give a span of 130, lefts of 85 and 145.
    ''' </summary>
    Public Sub CenterControls_Left(ByRef ControlArray() As System.Windows.Forms.Control, ByVal LB As Integer, ByVal UB As Integer, ByVal gap As Integer, ByVal NumberOfControls As Integer)
        'Instructions: When dealing with LEFT coordinates,
        'drop this bottom LEFT text box on the form (any place will do), set its Name to tbBottomLeft, and set its A text property to the bottom left coordinate.
        'Place the upper right text box wherever it is that you like, name it tbUpperRight, set its text property to the UPPER right coordinate (sig_ceiling).
        'Call this subroutine

        Dim TotalLength As Integer
        Dim i As Integer
        'The caller of this subroutine must define the controls beforehand
        'and must set them equal to the forms controls

        TotalLength = (NumberOfControls - 1) * gap
        ' The span starts at the total of the gaps between controls, then each width is added to
        ' it.
        For i = 1 To NumberOfControls
            TotalLength = TotalLength + ControlArray(i).Width
        Next

        'Set the left most one..
        ControlArray(1).Left = LB + (UB - LB - TotalLength) / 2

        ' Controls are laid out in array order, each one gap to the right of the one before. If
        ' the span is wider than UB - LB, the first control starts left of LB.
        For i = 2 To NumberOfControls
            ControlArray(i).Left = ControlArray(i - 1).Left + ControlArray(i - 1).Width + gap
        Next

    End Sub
    ''' <summary>
    ''' This is the vertical twin of CenterControls_Left, with the same rules. Only indexes 1 to
    ''' NumberOfControls are used, and heights must be final before the call.
    ''' </summary>
    Public Sub CenterControls_Top(ByRef ControlArray() As System.Windows.Forms.Control, ByVal LB As Integer, ByVal UB As Integer, ByVal gap As Integer, ByVal NumberOfControls As Integer)
        'Instructions: When dealing with TOP coordinates,
        'drop this bottom UPPER text box on the form (any place will do), set its Name to tbB, and set its A text property to the bottom upper coordinate.
        'Place the LOWER text box wherever it is that you like, name it tbh, set its text property to the LOWER  coordinate (sig_ceiling).
        'Call this subroutine

        Dim TotalHeight As Integer
        Dim i As Integer
        'The caller of this subroutine must define the controls beforehand
        'and must set them equal to the forms controls

        TotalHeight = (NumberOfControls - 1) * gap
        For i = 1 To NumberOfControls
            TotalHeight = TotalHeight + ControlArray(i).Height
        Next

        'Set the top most one..
        ControlArray(1).Top = LB + (UB - LB - TotalHeight) / 2

        ' Controls are stacked in array order, each one gap below the one before.
        For i = 2 To NumberOfControls
            ControlArray(i).Top = ControlArray(i - 1).Top + ControlArray(i - 1).Height + gap
        Next

    End Sub
    Public Sub cw(ByVal str As String)
        Console.WriteLine(str)
    End Sub
    ''' <summary>
    ''' The match is exact, and only the first matching entry is renamed. The new text is inserted
    ''' at the old entry's position before the old entry is removed, so the item keeps its place.
    ''' SelectedIndex is saved before the list changes and written back afterwards.
    ''' </summary>
    Public Sub RenameComboBoxItem(ByVal myComboBox As System.Windows.Forms.ComboBox, ByVal strCurrentItem As String, ByVal strNewItem As String)
        Dim Index As Integer

        If myComboBox.Items.Contains(strCurrentItem) Then

            Index = myComboBox.SelectedIndex

            myComboBox.Items.Insert(myComboBox.Items.IndexOf(strCurrentItem), strNewItem)

            myComboBox.Items.Remove(strCurrentItem)

            myComboBox.SelectedIndex = Index
        End If

    End Sub
    Public Sub AddNewLabel(ByVal frm As Form, ByVal NewLabel As System.Windows.Forms.Label, ByVal pos_left As Integer, ByVal pos_top As Integer, ByVal strText As String)
        frm.Controls.Add(NewLabel)
        NewLabel.Left = pos_left
        NewLabel.Top = pos_top
        NewLabel.Text = strText
        NewLabel.AutoSize = True
    End Sub
    ''' <summary>
    ''' Converts an OLE colour integer with red in the low byte, so cc(255) gives pure red.
    ''' </summary>
    Public Function cc(ByVal ac As Integer) As System.Drawing.Color

        Return System.Drawing.ColorTranslator.FromOle(ac)
    End Function
    ''' <summary>
    ''' Inverse of cc, and the alpha channel is dropped. ToOle(Color.Red) gives 255.
    ''' </summary>
    Public Function ToOle(ByVal MyColor As System.Drawing.Color) As Integer
        Return System.Drawing.ColorTranslator.ToOle(MyColor)
    End Function
    ''' <summary>
    ''' The range test is on the packed OLE integer (blue * 65536 + green * 256 + red), not on
    ''' brightness, so blue dominates the ordering. Mid grey 128,128,128 packs to 8421504. Both
    ''' bounds are inclusive.
    ''' </summary>
    Public Function DetermineForeColor(ByVal back_color As System.Drawing.Color, ByVal RGB_lb As Integer, ByVal RGB_ub As Integer)
        'RGB values below are current RGB color dialog box values that mimic the Windows95 standard method of shading in which
        'the font turns black if the background is lighter; and it turns white if the background is darker.  However, if the
        'background color is grey, for example at 50%, then the font color is grey at 20%.
        'I will use these values ("128", "105"), to determine the fore color to be used.. I know it is weird,
        'but it's the only way I can get the colors to be the best looking..
        If RGB_lb <= ToOle(back_color) And ToOle(back_color) <= RGB_ub Then
            Return System.Drawing.Color.White
        Else
            Return System.Drawing.Color.Black
        End If

    End Function
    ''' <summary>
    ''' Accepts digits, at most one ".", and "-" only as the first character. Spaces, "+", commas
    ''' and exponents are rejected. Because the loop never runs on an empty string, "" returns True,
    ''' and so do "-" and "." alone.
    ''' </summary>
    Public Function IsNumber(ByVal n As String) As Boolean
        Dim char_code As Integer
        Dim char_pos As Integer
        Dim DecimalAlreadyFound As Boolean
        Dim result As Boolean

        DecimalAlreadyFound = False
        result = True
        For char_pos = 1 To Len(n)
            char_code = Asc(Mid(n, char_pos, 1))
            If char_code < 48 Or char_code > 57 Then 'if not a number
                If char_code = 46 And Not DecimalAlreadyFound Then
                    DecimalAlreadyFound = True
                ElseIf char_code = 45 And char_pos = 1 Then 'if this is a leading minus sign
                Else
                    result = False
                    Exit For
                End If
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' Val turns "", "-" and "." into 0, so these pass IsNumber but fail here.
    ''' </summary>
    Public Function IsPositiveNumber(ByVal n As String) As Boolean
        Dim result As Boolean
        result = True
        If Not IsNumber(n) Then
            result = False
        ElseIf Val(n) <= 0 Then
            result = False
        End If
        Return result
    End Function
    ''' <summary>
    ''' Drops the file name and the backslash before it. "C:\data\a.txt" has 13 characters and a
    ''' 5-character name, so 13 - 5 - 1 = 7 gives "C:\data". A name with no backslash makes the
    ''' length -1, which Mid rejects with an exception.
    ''' </summary>
    Public Function PathWithoutFilename(ByVal FilenameWithPath As String) As String

        Return Mid(FilenameWithPath, 1, Len(FilenameWithPath) - Len(FilenameWithoutPath(FilenameWithPath)) - 1)

    End Function
    ''' <summary>
    ''' Keeps the text after the last backslash, so a path ending in "\" gives "". The system's own
    ''' separator counts as a backslash, so "/" splits the paths that dialogs return under Mono.
    ''' </summary>
    Public Function FilenameWithoutPath(ByVal FilenameWithPath As String) As String
        Dim strTemp As String

        strTemp = Replace(FilenameWithPath, IO.Path.DirectorySeparatorChar, "\")
        While InStr(strTemp, "\") > 0
            strTemp = Mid(strTemp, InStr(strTemp, "\") + 1, Len(strTemp))
        End While

        Return strTemp
    End Function
    ''' <summary>
    ''' The path is stripped first so dots in folder names are ignored. The first dot in the name is
    ''' used, so "a.tar.gz" gives "tar.gz", and no dot gives "".
    ''' </summary>
    Public Function FilenameExtension(ByVal FilenameWithPath As String) As String
        Dim s_temp As String
        Dim instr_result As Integer
        Dim strResult As String

        s_temp = FilenameWithoutPath(FilenameWithPath)
        instr_result = InStr(s_temp, ".")

        If instr_result > 0 Then strResult = Mid(s_temp, instr_result + 1, Len(s_temp)) Else strResult = ""


        Return strResult

    End Function
    Public Function files_equal(ByVal file1 As String, ByVal file2 As String) As Boolean
        Dim fileNum1 As Integer
        Dim s1 As String
        Dim s2 As String
        Dim fileNum2 As Integer
        Dim file_equal As Boolean
        Dim line_eof_one As Boolean
        Dim line_eof_two As Boolean


        ' FreeFile returns the lowest unused number, so the first file must be opened before
        ' asking for the second number, or both would get the same one.
        fileNum1 = FreeFile()
        FileOpen(fileNum1, file1, OpenMode.Input)
        fileNum2 = FreeFile()
        FileOpen(fileNum2, file2, OpenMode.Input)

        file_equal = True
        ' Stops at the first differing line or as soon as either file runs out. Two empty files
        ' are equal.
        While Not (EOF(fileNum1) Or EOF(fileNum2))
            s1 = LineInput(fileNum1)
            s2 = LineInput(fileNum2)
            If s1 <> s2 Then
                file_equal = False
                Exit While
            End If
        End While

        ' If every shared line matched, the files still differ when exactly one of them has lines
        ' left.
        If file_equal = True Then
            line_eof_one = EOF(fileNum1) And Not EOF(fileNum2)
            line_eof_two = Not EOF(fileNum1) And EOF(fileNum2)
            If line_eof_one = True Or line_eof_two = True Then file_equal = False
        End If

        FileClose(fileNum1)
        FileClose(fileNum2)


        Return file_equal
    End Function
    'Given a number, rounds that number up to a significant figure
    'i.e. sig_ceiling(2.034, 2) returns 4
    Public Function sig_ceiling(ByVal x As Single, ByVal sig As Integer) As Integer
        ' Rounds x up to the next multiple of sig: sig_ceiling(6, 2) stays 6, and sig_ceiling(-3,
        ' 2) gives -2. A negative sig shows the error box and then returns 0, the Integer default.
        If sig < 0 Then
            ErrorMessageBox("Variable sig can not be negative in Function sig_ceiling.", "Error!")
        ElseIf sig = 0 Then
            Return (0)
        Else
            Return ((Math.Ceiling(x / sig)) * sig)
        End If

    End Function
    Public Function num2str(ByVal x As Double, ByVal post_num As Integer, Optional ByVal pre_num As Integer = 0, Optional ByVal ch As Char = Nothing) As String
        'This function attempts to mimick microsoft access's scientific function: Format
        'i.e.    num2str(2.98766, 4)      returns 2.9877
        '        num2str(2.999909, 4)     returns 3.000 <---- fixed (this one has not yet been tested as I am not yet 100% sure that the function Format handles the problem this way [i.e. rolling over], but it is likely that it does.)
        '        num2str(2, 4)            returns 2.0000
        '        num2str(2, 0)            returns 2
        '        num2str(2.9999, 3, 10)   returns    2.999

        'num2str is basically formatting a number to look exactly the way that the user wants it, while maintaining scientific .5 rounding.

        'notice that num2str(3.0000189, 4) returns 3.0000 <---- fixed (I used to return 3.0001)

        '*** NOTE ***
        '    ******
        '    WARNING: This function has been tested for positive ("x") numbers, but has yet to be
        '    tested carefully for negative ("x") numbers

        'Note: If the decimal portion of the input number "x" is less than "post_num", then num2str pads the result with appropriate zeros
        'Note: pre_num by default is always at least 1 character longer than x.. That is to allow for the decimal point. (i.e. when post_num = 0)

        Dim str_num As String
        Dim inst_res As Integer
        Dim str_fraction As String
        Dim ch1 As Char
        Dim char_pos As Integer
        Dim lenResult As Integer
        Dim str_right As String

        ' The digits come from x's invariant text, located by ".", not from arithmetic. Only
        ' the first dropped digit decides rounding, and a 5 rounds up.
        If post_num > 0 Then
            str_num = x.ToString(Globalization.CultureInfo.InvariantCulture)
            inst_res = InStr(str_num, ".")
            If inst_res = 0 Then 'a decimal was NOT found
                ' No fraction in the text, so the result is padded with zeros: num2str(7, 2) gives
                ' "7.00".
                num2str = Int(x).ToString & "." & zeros(post_num)
            Else
                str_fraction = Mid(str_num, inst_res + 1, Len(str_num))
                ' Too few digits are padded with zeros: num2str(2.5, 3) gives "2.500".
                If Len(str_fraction) <= post_num Then
                    num2str = Int(x).ToString & "." & str_fraction & zeros(post_num - Len(str_fraction))
                Else
                    str_right = Mid(str_fraction, 1, post_num)
                    ch1 = Mid(str_fraction, post_num + 1, 1)
                    If ch1 < "5" Then 'The pre-number is rounded down in size
                        num2str = Int(x).ToString & "." & str_right
                    ElseIf Not (Mid(str_right, post_num, 1) = "9") Then 'Simply increment the end number to round the pre-number up in size
                        ' The last kept digit is not 9, so it is bumped alone: 2.98766 with 4
                        ' places keeps "9876", sees "6", and gives "2.9877".
                        str_right = Mid(str_right, 1, post_num - 1) & (CDbl(Mid(str_right, post_num, 1)) + 1)
                        num2str = Int(x).ToString & "." & str_right
                    Else
                        ' Counts trailing 9s from the right. For 2.12996 with 4 places, "99" is
                        ' counted, "2" becomes "3" and two zeros follow, giving "2.1300".
                        For char_pos = post_num To 1 Step -1
                            If Mid(str_right, char_pos, 1) <> "9" Then Exit For
                            lenResult = lenResult + 1
                        Next
                        If lenResult = post_num Then
                            ' Every kept digit is 9, so the carry goes into the integer part:
                            ' 2.99996 with 4 places gives "3.0000".
                            num2str = cbCINT(x).ToString & "." & zeros(post_num)
                        Else
                            num2str = Int(x).ToString & "." & Mid(str_right, 1, post_num - lenResult - 1) & (CDbl(Mid(str_right, post_num - lenResult, 1)) + 1) & zeros(lenResult)
                        End If
                    End If
                End If
            End If
        ElseIf post_num = 0 Then
            ' A negative post_num returns "error" and skips the padding below.
            num2str = cbCINT(x).ToString()
        Else
            Return ("error")
        End If

        'Now if we want to round the pre_num, we can do so by passing that value to this function
        If pre_num > 0 Then
            ' Pads only the integer part on the left, to pre_num characters, and never truncates
            ' it: num2str(2.5, 2, 4) gives "   2.50". With pre_num of 0 or less, the value already
            ' in num2str is returned.
            inst_res = InStr(num2str, ".")
            ' A Char left as Nothing is Chr(0), so a Chr(0) pad cannot be requested and space is
            ' used instead.
            If ch = Nothing Then ch = " "c
            If inst_res = 0 Then
                Return (num2str.PadLeft(pre_num, ch))
            Else
                Return (Mid(num2str, 1, inst_res - 1).PadLeft(pre_num, ch) & Mid(num2str, inst_res, Len(num2str)))
            End If
        End If

    End Function
    ''' <summary>
    ''' For num_zeros of 0 or less the loop does not run and the result is Nothing, which VB
    ''' concatenation treats as an empty string.
    ''' </summary>
    Public Function zeros(ByVal num_zeros As Integer) As String
        'This function has been made only for the function num2str as this function does not handle negative numbers
        'and the function num2str has already handled the checking of the sign of the input or No input values,
        'and the return values are based on the signs of these 2 values.

        'i.e. zeros(000)  = ""
        'i.e. zeros(001)  = "0"
        'i.e. zeros(097)  = "00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000"
        'i.e. zeros(-00005) = "00000" .. <---  Don't do this, negative numbers not allowed..

        Dim i As Integer
        Dim ch1 As String = Nothing

        For i = 1 To num_zeros
            ch1 = ch1 & "0"
        Next

        Return ch1

    End Function
    Public Function cbCINT(ByVal x As Double) As Integer

        'since cint uses banker's rounding, we need to develop our own function..

        Dim decimal_part As Double
        Dim ch As String

        ' The fraction is in [0, 1), so its text starts with "0." and the third character is its
        ' first decimal digit. A fraction of 0 gives "0", whose third character is "", which
        ' counts as below "5".
        decimal_part = x - Int(x)
        ch = Mid(decimal_part.ToString, 3, 1)
        ' Halves round toward positive infinity: 2.5 gives 3 and -2.5 gives -2, because Int floors
        ' -2.5 to -3 and leaves 0.5.
        If ch >= "5" Then
            Return (Int(x) + 1)
        Else
            Return (Int(x))
        End If


    End Function
    ''' <summary>
    ''' The match ignores case and uses each item's ToString. An empty list returns False. With
    ''' items present, str must not be Nothing.
    ''' </summary>
    Public Function cmbBoxContains1(ByVal cmb As System.Windows.Forms.ComboBox, ByVal str As String) As Boolean
        'True if the string "str" is contained inside "cmb"
        Dim array1 As New ArrayList
        Dim result As Boolean
        Dim i As Integer

        result = False

        For i = 0 To cmb.Items.Count - 1
            array1.Add(cmb.Items(i))
        Next

        For i = 0 To cmb.Items.Count - 1
            If VB.UCase(array1(i).ToString) = str.ToUpper Then
                result = True
                Exit For
            End If
        Next

        Return result
    End Function
    ''' <summary>
    ''' index is -1 when nothing matches, otherwise the first case-insensitive match.
    ''' </summary>
    Public Sub cmbBoxContains(ByVal cmb As System.Windows.Forms.ComboBox, ByVal str As String, ByRef index As Integer)
        'Determines whether the string "str" is contained inside "cmb"
        'If it is the arraylist, the function returns the index, otherwise it returns -1

        Dim array1 As New ArrayList
        Dim i As Integer
        index = -1

        For i = 0 To cmb.Items.Count - 1
            array1.Add(cmb.Items(i))
        Next

        For i = 0 To cmb.Items.Count - 1
            If VB.UCase(array1(i).ToString) = str.ToUpper Then
                index = i
                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' Both corners are inclusive, so x1 = 10 and x2 = 19 fill 10 units wide.
    ''' </summary>
    Public Sub cbFillRectangle(ByVal g As System.Drawing.Graphics, ByVal fill_color As Color, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        'x1 MUST always be less than x2
        'y1 MUST always be less than y2
        Dim myBrush As New System.Drawing.SolidBrush(fill_color)
        Dim width_, height_ As Single
        width_ = x2 - x1 + 1
        height_ = y2 - y1 + 1
        g.FillRectangle(myBrush, x1, y1, width_, height_)
        myBrush.Dispose()
    End Sub

End Module
End Namespace
