Imports AppMessage2.eThreadMode

Public Class frm_main

    ''' <summary>
    ''' The Clipboard calls in the copy and paste handlers need a single-threaded apartment.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(New frm_main)
    End Sub

    Dim WithEvents objApp As AppMessage2.cAppMessager

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        AddHandler MyBase.Load, AddressOf frm_main_Load
    End Sub

    Private Sub frm_main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        objApp = New AppMessage2.cAppMessager
        objApp.Register("proxcode", CreatingThread)
        ' The Designer places the window off-screen.
        CenterToScreen()
    End Sub

    'clear the screen when new site code is entered
    Private Sub cmd_new_calculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_new_calculate.Click
        'Calculation button and all functions
        Label6.Text = ""
        Dim Numeric_Result As Long

        Dim binary_site_code As String
        Dim binary_card_number As String


        Dim result As String
        Dim HexResult As String


        Dim flag, leading_parity, trailing_parity As String
        If txt_Site_code.Text = "" Then
            result = "Please enter the Site Code"
        ElseIf txt_card_number.Text = "" Then
            result = "Please enter the Keypad Pin"
        ElseIf txt_Site_code.ToString.Length <> 39 Then
            result = "Site Code must be 3 Characters"
        ElseIf txt_card_number.ToString.Length <> 41 Then
            result = "Keypad Pin must be 5 Characters"
        End If
        ' make sure site code is between 0 - 255

        If txt_Site_code.Text = "" Or txt_card_number.Text = "" Then
            ' An empty box keeps its own message from above.
        ElseIf Not IsNumeric(txt_Site_code.Text) Or Not IsNumeric(txt_card_number.Text) Then
            result = "Please use numbers only."
        Else
            ' With late binding, comparing Text to a number converts the text to a number.
            ' IsNumeric above has already ensured it will convert.
            If txt_Site_code.Text > 743 And txt_Site_code.Text < 1000 Then
                ' Site codes 744 to 999 are replaced by 999 minus the value, 255 down to 0, and the
                ' box is rewritten with the new code. For example, 900 becomes 99 and is shown as 099.
                txt_Site_code.Text = CStr(999 - txt_Site_code.Text)
                Label6.Text = "The site code has been changed."
                'this is for entering the site code between 1000 and 999 09/09/97
                If txt_Site_code.Text < 100 Then
                    txt_Site_code.Text = ("0" & txt_Site_code.Text & "")
                End If
            ElseIf txt_Site_code.Text > 255 Then
                result = "Site code should be less than 255"
                'this is for entering the site code of 0 - 255 above the 999 is not allowed 09/09/97
            ElseIf txt_Site_code.Text = "0" Or txt_Site_code.Text = "00" Or txt_Site_code.Text = "000" Or txt_Site_code.Text = "0000" Then
                flag = "YES"
            ElseIf txt_Site_code.Text <= 0 Then
                result = "Site code should be > than 255"
            End If
            If txt_card_number.Text > 65535 Then result = "Keypad Pin should be less than 65536"
        End If

        ' result stays Nothing when no check set a message, and VB's = treats Nothing as equal to
        ' "", so this branch runs only for accepted input.
        If result = "" Then
            If flag = "YES" Then
                ' A zero site code is spelled out here as 8 zero bits.
                binary_site_code = "00000000"
            Else
                binary_site_code = DecToBin(txt_Site_code.Text, 1)
                ' this has been changed from BinTo Dec to DecToBin as it was causing the wrong binary for the 
                ' pin.
            End If
            ' The parity loops below index positions 0 to 15 of this 16-bit padded string.
            binary_card_number = DecToBin(txt_card_number.Text, 2)

            Dim counter As Integer
            counter = 0
            Dim OneCount As Integer
            OneCount = 0

            ' The leading bit is even parity over the 8 site bits and the top 4 card bits. It is 1
            ' when those 12 bits hold an odd number of ones.
            Do While counter < 8
                If binary_site_code.Substring(counter, 1) = "1" Then OneCount = OneCount + 1
                counter = counter + 1
            Loop

            counter = 0
            Do While counter < 4
                If binary_card_number.Substring(counter, 1) = "1" Then OneCount = OneCount + 1
                counter = counter + 1
            Loop
            If OneCount Mod 2 <> 0 Then
                leading_parity = "1"
            Else
                leading_parity = "0"
            End If

            ' The trailing bit is odd parity over the low 12 card bits. It is 1 when they hold an
            ' even number of ones, so those 13 bits always have an odd count.
            counter = 4
            OneCount = 0
            Do While counter < 16
                If binary_card_number.Substring(counter, 1) = "1" Then OneCount = OneCount + 1
                counter = counter + 1
            Loop
            If OneCount Mod 2 <> 0 Then
                trailing_parity = "0"
            Else
                trailing_parity = "1"
            End If
            ' The layout is parity, 8 site bits, 16 card bits, then parity: 26 bits when the site
            ' fits 8 bits and the card 16. Example: site 243 and card 45457 give 1 11110011
            ' 1011000110010001 1, which is hex 3E76323 and is shown as 03E763230000.
            result = "" & leading_parity + "" + binary_site_code + "" + binary_card_number + "" + trailing_parity + ""
            Numeric_Result = BinaryToLong(result)
            ' ToString("X") gives no leading zeros. A 26-bit value is at most 3FFFFFF, 7 digits,
            ' so the padding below gives one leading 0, the 7 digits and four trailing zeros, 12
            ' digits in all.
            HexResult = Numeric_Result.ToString("X")
            ' --this is the code for the fake number of 0000 which starts the number 
            ' the length of the final number will always be 8 digits + the Fake 0000 making a total length of 12.
            ' the code below will make sure that the numbers are always with the correct size n 
            ' make up by adding the 0s.
            If HexResult.Length = 8 Then HexResult = "" & HexResult & "0000"
            If HexResult.Length = 7 Then HexResult = "0" & HexResult & "0000"
            If HexResult.Length = 6 Then HexResult = "00" & HexResult & "0000"
            If HexResult.Length = 5 Then HexResult = "000" & HexResult & "0000"
            If HexResult.Length = 4 Then HexResult = "0000" & HexResult & "0000"
            If HexResult.Length = 3 Then HexResult = "00000" & HexResult & "0000"
            If HexResult.Length = 2 Then HexResult = "000000" & HexResult & "0000"
            If HexResult.Length = 1 Then HexResult = "0000000" & HexResult & "0000"
            txt_m1_usercode.Text = HexResult
        Else
            txt_m1_usercode.Text = result

        End If
    End Sub

    Private Sub btn_Calculate_Card_Number_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Calculate_Card_Number.Click
        Label12.Text = ""
        sc.Text = ""
        cn.Text = ""
        Label6.Text = ""
        Dim site_code, card_number As String
        Dim NewCard As String
        site_code = 0
        ' 48 is the 36-character "System.Windows.Forms.TextBox, Text: " prefix of m1.ToString plus
        ' the 12 digits of the code.
        If m1.ToString.Length <> 48 Then
            Label12.Text = "The M1 User Code must be 12 digits long, no space!"
            Exit Sub
        End If
        ' The 26-bit value is read from digits 2 to 8, skipping the leading padding zero and the
        ' trailing 0000.
        If m1.Text.Substring(0, 1) = "0" Then
            NewCard = m1.Text.Substring(1, 7)
            ' - this band code 12 digits no space.
        Else
            Label12.Text = "The M1 User Code must start with 0!"
            Exit Sub
        End If
        If m1.Text.Substring(0, 1) = "0" And m1.Text.Substring(1, 1) = "0" Then
            NewCard = m1.Text.Substring(1, 7)
        End If
        Dim hexadecimal_string As String
        ' first trime and convert to upper case

        hexadecimal_string = UCase(Trim(NewCard))

        ' remove &H prefix if present
        If hexadecimal_string.StartsWith("&H") Then hexadecimal_string = hexadecimal_string.Substring(2)
        Dim numeric_result As Long
        If Not Long.TryParse(hexadecimal_string, Globalization.NumberStyles.HexNumber, Nothing, numeric_result) Then
            Label12.Text = "The M1 User Code must hold only the digits 0 to 9 and A to F!"
            Exit Sub
        End If
        NewCard = LongToBinary(numeric_result)
        ' LongToBinary returns "&B" plus 64 bits with a space after every 8, so bit i of the value
        ' sits at index 2 + i + i \ 8. The 26 meaningful bits are bits 38 to 63. Index 45 starts
        ' the 8 site bits (9 characters with one space), and 54 starts the 16 card bits (18
        ' characters with two spaces). The trailing parity bit at 72 is not read, and BinaryToLong
        ' drops the spaces.
        site_code = BinaryToLong(NewCard.Substring(45, 9))
        If site_code < 100 And site_code > 9 Then
            site_code = "0" & site_code & ""
        ElseIf site_code < 10 Then
            site_code = "00" & site_code & ""
        End If
        sc.Text = site_code
        card_number = BinaryToLong(NewCard.Substring(54, 18))
        If card_number < 10000 And card_number > 999 Then
            card_number = "0" & card_number & ""
        ElseIf card_number < 1000 And card_number > 99 Then
            card_number = "00" & card_number & ""
        ElseIf card_number < 100 And card_number > 9 Then
            card_number = "000" & card_number & ""
        ElseIf card_number < 10 Then
            card_number = "0000" & card_number & ""
        End If
        cn.Text = card_number
    End Sub


    Private Sub btn_end_software_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_end_software.Click
        End
    End Sub
    ''' <summary>
    ''' Converts a whole number to its binary digits, most significant first. b = 1 left-pads to 8
    ''' digits and b = 2 to 16. Longer results are returned unpadded. Example: DecToBin(243, 1)
    ''' gives 11110011.
    ''' </summary>
    Function DecToBin(ByVal d As Object, ByVal b As Object) As Object
        Dim result As String = ""
        ' The loop below never runs for 0, so 0 starts as one digit and is padded like any other.
        If d = 0 Then result = "0"
        While d > 0
            If d Mod 2 > 0 Then result = "1" + result Else result = "0" + result
            d = Int(d / 2)
        End While
        If b = 1 Then
            If result.Length = 1 Then
                result = "0000000" & result & ""
            ElseIf result.Length = 2 Then
                result = "000000" & result & ""
            ElseIf result.Length = 3 Then
                result = "00000" & result & ""
            ElseIf result.Length = 4 Then
                result = "0000" & result & ""
            ElseIf result.Length = 5 Then
                result = "000" & result & ""
            ElseIf result.Length = 6 Then
                result = "00" & result & ""
            ElseIf result.Length = 7 Then
                result = "0" & result & ""
            End If
        End If
        If b = 2 Then
            If result.Length = 1 Then
                result = "000000000000000" & result & ""
            ElseIf result.Length = 2 Then
                result = "00000000000000" & result & ""
            ElseIf result.Length = 3 Then
                result = "0000000000000" & result & ""
            ElseIf result.Length = 4 Then
                result = "000000000000" & result & ""
            ElseIf result.Length = 5 Then
                result = "00000000000" & result & ""
            ElseIf result.Length = 6 Then
                result = "0000000000" & result & ""
            ElseIf result.Length = 7 Then
                result = "000000000" & result & ""
            ElseIf result.Length = 8 Then
                result = "00000000" & result & ""
            ElseIf result.Length = 9 Then
                result = "0000000" & result & ""
            ElseIf result.Length = 10 Then
                result = "000000" & result & ""
            ElseIf result.Length = 11 Then
                result = "00000" & result & ""
            ElseIf result.Length = 12 Then
                result = "0000" & result & ""
            ElseIf result.Length = 13 Then
                result = "000" & result & ""
            ElseIf result.Length = 14 Then
                result = "00" & result & ""
            ElseIf result.Length = 15 Then
                result = "0" & result & ""
            End If
        End If
        Return result
    End Function
    ''' <summary>
    ''' Accepts up to 64 binary digits, optionally prefixed by &amp;B and containing spaces. A
    ''' longer string makes the padding count negative and throws. A 1 in the 64th digit yields a
    ''' negative Long.
    ''' </summary>
    Private Function BinaryToLong(ByVal binary_value As String) As Long
        ' first remove white space and convert to upper case
        binary_value = binary_value.Trim().ToUpper()
        ' remove &B prefix if present
        If binary_value.StartsWith("&B") Then binary_value = binary_value.Substring(2)
        ' then remove all spaces
        binary_value = binary_value.Replace(" ", "")
        ' now add leading zeros as required so that we have all 64 digits
        binary_value = New String("0"c, 64 - binary_value.Length) + binary_value
        ' now create a string to be parsed - we parse it as hexadecimal
        Dim temp As String = ""
        ' here we process the string 4 characters at a time
        For c As Integer = 0 To 15
            Dim val As Integer = 1
            Dim result As Integer = 0
            ' we get the 4 binary digits corresponding to each hexadecimal digit
            For d As Integer = 3 To 0 Step -1  ' in reverse order
                ' Digit c*4+3 is the least significant of the group, and val doubles as d steps
                ' left. For example, 1011 gives 8 + 2 + 1 = 11, hex B.
                If binary_value.Substring(c * 4 + d, 1).Equals("1") Then
                    result += val
                End If
                val *= 2
            Next
            ' here we build up each hexadecimal digit
            ' in reverse order, as we will be using Long.Parse
            temp += result.ToString("X")
        Next
        ' finally we parse the hexadecimal string
        Return Long.Parse(temp, Globalization.NumberStyles.HexNumber)
    End Function
    ''' <summary>
    ''' Returns "&amp;B" and all 64 bits, most significant first. With separate_bytes the bits are
    ''' grouped in eights separated by single spaces, 73 characters in all. The offsets in
    ''' btn_Calculate_Card_Number_Click depend on this layout.
    ''' </summary>
    Private Function LongToBinary(ByVal long_value As Long, Optional ByVal separate_bytes As Boolean = True) As String
        ' first create a string to be processed of hexadecimal
        ' digits from the long value, and zero padded
        Dim temp As String = long_value.ToString("X")
        ' Left-pads to 16 hex digits so every value gives exactly 64 bits.
        temp = New String("0"c, 16 - temp.Length) + temp
        Dim result As String = ""
        ' process each digit in turn
        For c As Integer = 0 To 15
            Dim val As Integer = Integer.Parse(temp.Substring(c, 1), Globalization.NumberStyles.HexNumber)
            Dim bit As Integer = 8
            Dim temp1 As String = ""
            For d As Integer = 0 To 3
                If (val And bit) = 0 Then
                    temp1 += "0"
                Else
                    temp1 += "1"
                End If
                bit \= 2
            Next
            result += temp1
        Next
        If separate_bytes Then
            Dim temp1 As String = ""
            For i As Integer = 0 To result.Length - 8 Step 8
                temp1 += result.Substring(i, 8) + " "
            Next
            result = temp1.Substring(0, temp1.Length - 1)
        End If
        Return "&B" + result
    End Function

    Private Sub btn_paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_paste.Click
        ' Selecting all first means the overwrite prompt appears whenever m1 already holds text.
        m1.SelectAll()
        ' Declare an IDataObject to hold the data returned from the clipboard.
        ' Retrieve the data from the clipboard.
        Dim iData As IDataObject = Clipboard.GetDataObject()
        ' Check to see if the data is in a text format.
        If (iData.GetDataPresent(DataFormats.Text)) Then
            ' Check to see if any text is selected in the TextBox control.
            If (m1.SelectionLength > 0) Then
                ' If so, show a message box.
                Dim result As DialogResult = MessageBox.Show("Do you want to paste over current selection?", "Cut Example", MessageBoxButtons.YesNo)
                ' Process the dialog from the message box to determine whether the user want to
                ' paste over the selected text.
                If result = DialogResult.No Then
                    ' Set the cursor to the end of the selected text.
                    m1.SelectionStart = txt_m1_usercode.SelectionStart + m1.SelectionLength
                End If
            End If
            ' Paste current text in clipboard into the text box.
            m1.Paste()
        End If
    End Sub

    Private Sub btn_copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_copy.Click
        ' Copies the whole code; the selection is empty only when the box is empty.
        txt_m1_usercode.SelectAll()
        If (txt_m1_usercode.SelectionLength > 0) Then
            ' If text is selected, copy it to the Clipboard.
            txt_m1_usercode.Copy()
            Label6.Text = ""
        Else
            Label6.Text = "You cannot copy an empty value!"
        End If
    End Sub
    Private Sub objApp_NewMessage(ByRef FromApplication As String, ByRef MessageText As String) Handles objApp.NewMessage
        ' "exit" and "version" are checked before parsing. End stops the process at once without
        ' closing the form.
        If MessageText = "exit" Then End
        'END OF PROGRAM
        If MessageText = "version" Then
            objApp.SendAppMessage("UC", "1.0.0 0002")
        Else
            ' The conversion below repeats cmd_new_calculate_Click step for step. A change to the
            ' bit layout or padding must be made in both.
            Dim flag, binary_site_code, binary_card_number, leading_parity, trailing_parity As String
            Dim Numeric_Result As Long
            Dim result As String
            Dim HexResult As String
            ' A request is the site code in characters 1 to 3 followed by the card number in
            ' characters 4 to 8; anything after that is ignored. The values are written into the
            ' form's boxes, so the window shows the last request.
            txt_Site_code.Text = Mid(MessageText, 1, 3)
            txt_card_number.Text = Mid(MessageText, 4, 5)
            Label6.Text = ""
            If txt_Site_code.Text = "" Then
                result = "Please enter the Site Code"
            ElseIf txt_card_number.Text = "" Then
                result = "Please enter the Keypad Pin"
            ElseIf txt_Site_code.ToString.Length <> 39 Then
                result = "Site Code must be 3 Characters"
            ElseIf txt_card_number.ToString.Length <> 41 Then
                result = "Keypad Pin must be 5 Characters"
            End If
            If txt_Site_code.Text = "" Or txt_card_number.Text = "" Then
                ' An empty box keeps its own message from above.
            ElseIf Not IsNumeric(txt_Site_code.Text) Or Not IsNumeric(txt_card_number.Text) Then
                result = "Please use numbers only."
            Else
                If txt_Site_code.Text > 743 And txt_Site_code.Text < 1000 Then
                    txt_Site_code.Text = CStr(999 - txt_Site_code.Text)
                    Label6.Text = "The site code has been changed."
                    'this is for entering the site code between 1000 and 999 09/09/97
                    If txt_Site_code.Text < 100 Then
                        txt_Site_code.Text = ("0" & txt_Site_code.Text & "")
                    End If
                ElseIf txt_Site_code.Text > 255 Then
                    result = "Site code should be less than 255"
                    'this is for entering the site code of 0 - 255 above the 999 is not allowed 09/09/97
                ElseIf txt_Site_code.Text = "0" Or txt_Site_code.Text = "00" Or txt_Site_code.Text = "000" Or txt_Site_code.Text = "0000" Then
                    flag = "YES"
                ElseIf txt_Site_code.Text <= 0 Then
                    result = "Site code should be > than 255"
                End If
                If txt_card_number.Text > 65535 Then result = "Keypad Pin should be less than 65536"
            End If
            If result = "" Then
                If flag = "YES" Then
                    binary_site_code = "00000000"
                Else
                    binary_site_code = DecToBin(txt_Site_code.Text, 1)
                    ' this has been changed from BinTo Dec to DecToBin as it was causing the wrong binary for the 
                    ' pin.
                End If
                binary_card_number = DecToBin(txt_card_number.Text, 2)

                Dim counter As Integer
                counter = 0
                Dim OneCount As Integer
                OneCount = 0
                Do While counter < 8
                    If binary_site_code.Substring(counter, 1) = "1" Then OneCount = OneCount + 1
                    counter = counter + 1
                Loop
                counter = 0
                Do While counter < 4
                    If binary_card_number.Substring(counter, 1) = "1" Then OneCount = OneCount + 1
                    counter = counter + 1
                Loop
                If OneCount Mod 2 <> 0 Then
                    leading_parity = "1"

                Else
                    leading_parity = "0"
                End If
                counter = 4
                OneCount = 0
                Do While counter < 16
                    If binary_card_number.Substring(counter, 1) = "1" Then OneCount = OneCount + 1
                    counter = counter + 1

                Loop
                If OneCount Mod 2 <> 0 Then
                    trailing_parity = "0"
                Else
                    trailing_parity = "1"
                End If
                result = "" & leading_parity + "" + binary_site_code + "" + binary_card_number + "" + trailing_parity + ""
                Numeric_Result = BinaryToLong(result)
                HexResult = Numeric_Result.ToString("X")
                ' --this is the code for the fake number of 0000 which starts the number 
                ' the length of the final number will always be 8 digits + the Fake 0000 making a total length of 12.
                ' the code below will make sure that the numbers are always with the correct size n 
                ' make up by adding the 0s.
                If HexResult.Length = 8 Then HexResult = "" & HexResult & "0000"
                If HexResult.Length = 7 Then HexResult = "0" & HexResult & "0000"
                If HexResult.Length = 6 Then HexResult = "00" & HexResult & "0000"
                If HexResult.Length = 5 Then HexResult = "000" & HexResult & "0000"
                If HexResult.Length = 4 Then HexResult = "0000" & HexResult & "0000"
                If HexResult.Length = 3 Then HexResult = "00000" & HexResult & "0000"
                If HexResult.Length = 2 Then HexResult = "000000" & HexResult & "0000"
                If HexResult.Length = 1 Then HexResult = "0000000" & HexResult & "0000"
                txt_m1_usercode.Text = HexResult
            Else
                txt_m1_usercode.Text = result
                ' On a failed request the sender gets an empty reply first and then the message
                ' text from the line below.
                objApp.SendAppMessage("UC", "")
            End If
            objApp.SendAppMessage("UC", txt_m1_usercode.Text)
        End If
    End Sub
End Class
