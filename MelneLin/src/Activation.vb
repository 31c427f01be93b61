Imports System.Windows.Forms
Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports System.Management
Imports sharpPDF
Imports sharpPDF.Enumerators
Imports System.Text.RegularExpressions
Imports System.Net.Mime
Imports System.Text
Imports System.Security.Cryptography
Imports System.Threading


Public Class Activation

    ''' <summary>
    ''' Recipient, sender, subject and SMTP credentials that only SendEmail reads when it builds and
    ''' sends the request message.
    ''' </summary>
    Private msgTo As New MailAddress("sales@examplecorp.example")
    Private msgFrom As New MailAddress("MelneLin <mailer@examplecorp.example>")
    Private msgSubject As String = "Ask a activation key for MelneLin"
    Private cltCredentials As New NetworkCredential("mailer@examplecorp.example", "SMTP_PASSWORD_PLACEHOLDER")

    ''' <summary>
    ''' Submission port, host and a timeout in milliseconds (300000 ms = 5 minutes) that SendEmail
    ''' copies onto its SmtpClient before the blocking Send.
    ''' </summary>
    Private cltPort As Integer = 587
    Private cltHost As String = "smtp.gmail.com"
    Private cltTimeOut As Integer = 300000

    ''' <summary>
    ''' Registration store shared by every handler here: Dialog1_Load reads it into the boxes, and
    ''' the OK, request and reset handlers copy the boxes back into it and then call SaveSettings,
    ''' so values not copied before a save are not persisted.
    ''' </summary>
    Dim Reg As New Settings

    ''' <summary>
    ''' Both the ErrorProvider texts and the Is*Valid checks are tested, because a Validated event
    ''' only fires after a box loses focus; a box the user never entered has no error text yet but
    ''' still fails its length check. VB's And is not short-circuit, so every condition is
    ''' evaluated.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_But.Click
        If ErrorProvider1.GetError(TextBox1) = "" And ErrorProvider1.GetError(TextBox2) = "" And ErrorProvider1.GetError(TextBox3) = "" And ErrorProvider1.GetError(TextBox4) = "" And IsFirstNameValid() And IsLastNameValid() And IsCoNameValid() And IsValidEmail(TextBox4.Text) Then
            Dim objWMIService As System.Management.ManagementObjectSearcher = New  _
            ManagementObjectSearcher("root\CIMV2", _
            "SELECT * FROM Win32_OperatingSystem")


            Dim strSerialNumber As String

            For Each mo As System.Management.ManagementObject In objWMIService.Get
                strSerialNumber = (mo("SerialNumber"))
            Next

            Reg.FirstName = TextBox1.Text
            Reg.LastName = TextBox2.Text
            Reg.CoName = TextBox3.Text
            Reg.Email = TextBox4.Text
            ' Activation hinges on the exact status text that Validate writes into Stat, so
            ' changing that message in Validate without changing it here makes every key look
            ' invalid.
            If Stat.Text = "Key Validated." Then
                DialogResult = _
 System.Windows.Forms.DialogResult.OK
                Reg.Key = SerialNumber.Text
                ' OldKey is kept Base32-encoded, so it is decoded before comparing with the typed
                ' key; a different key replaces the stored one.
                If Base32Dec(Reg.OldKey) <> SerialNumber.Text Then
                    Reg.OldKey = Base32Enc(SerialNumber.Text)
                    Reg.SaveOldKey()
                Else
                    ' Runs only when neither OldKey nor Delay has been stored yet; it then records
                    ' today's short date, Base32-encoded, as Delay and stores the key as OldKey.
                    If Reg.OldKey = "" And Reg.Delay = "" Then
                        Reg.Delay = Base32Enc(Date.Today.ToShortDateString)
                        Reg.SaveDelay()
                        Reg.OldKey = Base32Enc(SerialNumber.Text)
                        Reg.SaveOldKey()
                    End If
                End If

                ' The key is saved before the restart, so the relaunched process reads the new key
                ' at startup.
                Reg.SaveSettings()
                MsgBox("The software will be stopped in order to apply your changes.", MsgBoxStyle.Exclamation, "Restart")
                Application.Restart()
            Else
                ' An invalid key is cleared from the store, but the name, company and email
                ' already copied into Reg are still saved.
                Reg.Key = ""
                Reg.SaveSettings()
                ' Yes leaves the dialog open so the user can correct the key; No saves and closes
                ' the dialog with Cancel.
                Select Case MsgBox("The Activation key is invalid! " & vbCrLf & "Do you want to continue entering your registration informations?" & vbCrLf & "Yes: Enter the key and press 'Validate'." & vbCrLf & "No : Will quit the registration process but all typed information will be saved.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Informations")
                    Case MsgBoxResult.Yes

                        Reg.SaveSettings()
                        Exit Select

                    Case MsgBoxResult.No
                        Reg.SaveSettings()
                        DialogResult = _
 System.Windows.Forms.DialogResult.Cancel
                        Me.Close()
                        Exit Select
                End Select

            End If

        Else
            MsgBox("You must provide all the informations before pressing 'Validate' button!", MsgBoxStyle.Information, "Informations")


        End If


    End Sub

    ''' <summary>
    ''' Hides instead of closing, so the form instance and its typed values stay available to the
    ''' caller that shows it again.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = _
        System.Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Each Validated handler sets or clears the error text that the OK handler reads through
    ''' GetError, so the two must use the same boxes.
    ''' </summary>
    Private Sub TextBox1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Validated
        If IsFirstNameValid() Then
            ' Clear the error, if any, in the error provider.
            ErrorProvider1.SetError(TextBox1, "")
        Else
            ' Set the error if name is invalid.
            ErrorProvider1.SetError(TextBox1, "First name is required.")
        End If
    End Sub
    Private Sub TextBox2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.Validated
        If IsLastNameValid() Then
            ' Clear the error, if any, in the error provider.
            ErrorProvider1.SetError(TextBox2, "")
        Else
            ' Set the error if name is invalid.
            ErrorProvider1.SetError(TextBox2, "Last name is required.")
        End If
    End Sub
    Private Sub TextBox3_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.Validated
        If IsCoNameValid() Then
            ' Clear the error, if any, in the error provider.
            ErrorProvider1.SetError(TextBox3, "")
        Else
            ' Set the error if name is invalid.
            ErrorProvider1.SetError(TextBox3, "Company name is required.")
        End If
    End Sub

    Private Sub TextBox4_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.Validated
        If IsValidEmail(TextBox4.Text) Then
            ' Clear the error, if any, in the error provider.
            ErrorProvider1.SetError(TextBox4, "")
        Else
            ' Set the error if the address is invalid.
            ErrorProvider1.SetError(TextBox4, "A valid Email adress is required.")
        End If
    End Sub
    ''' <summary>
    ''' Only the length is checked, so a name made of spaces passes; the same holds for the last and
    ''' company names.
    ''' </summary>
    Private Function IsFirstNameValid() As Boolean
        Return (TextBox1.Text.Length > 0)
    End Function
    Private Function IsLastNameValid() As Boolean
        Return (TextBox2.Text.Length > 0)
    End Function
    Private Function IsCoNameValid() As Boolean
        Return (TextBox3.Text.Length > 0)
    End Function

    Function IsValidEmail(ByVal email As String) As Boolean
        Dim pattern As String = _
            "^[-a-zA-Z0-9][-.a-zA-Z0-9]*@" & _
            "[-.a-zA-Z0-9]+(\.[-.a-zA-Z0-9]+)*\." & _
            "(com|edu|info|gov|int|mil|net|org|" & _
            "biz|name|museum|coop|aero|pro|tv|" & _
            "[a-zA-Z]{2})$"
        Dim check As Regex = New Regex(pattern, _
            RegexOptions.IgnorePatternWhitespace)

        Dim valid As Boolean = False

        ' Check to make sure an email address is provided. 
        If String.IsNullOrEmpty(email) Then
            valid = False

        Else
            ' Use IsMatch to validate the address.
            valid = check.IsMatch(email)
        End If
        Return valid
    End Function

    ''' <summary>
    ''' Fills the boxes from the store, then asks WMI for the operating system serial; the loop
    ''' keeps the value from the last object returned, and its upper-cased, trimmed form becomes the
    ''' computer code shown to the user and used in key checks.
    ''' </summary>
    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Reg.FirstName
        TextBox2.Text = Reg.LastName
        TextBox3.Text = Reg.CoName
        TextBox4.Text = Reg.Email
        SerialNumber.Text = Reg.Key
        Dim strSerialNumber As String
        Dim objWMIService As System.Management.ManagementObjectSearcher = New  _
        ManagementObjectSearcher("root\CIMV2", _
        "SELECT * FROM Win32_OperatingSystem")

        For Each mo As System.Management.ManagementObject In objWMIService.Get
            strSerialNumber = mo("SerialNumber")
        Next
        ActivationCode.Text = (strSerialNumber.ToUpper).Trim
        ' Once all four identity fields are saved they are locked, because the key is checked
        ' against the company name; changing them requires the reset button.
        If TextBox1.Text <> "" And TextBox2.Text <> "" And TextBox3.Text <> "" And TextBox4.Text <> "" Then
            TextBox1.Enabled = False
            TextBox2.Enabled = False
            TextBox3.Enabled = False
            TextBox4.Enabled = False
        End If
        ' A stored key is re-checked on load, so Stat gets its status and the OK handler can
        ' accept it without retyping.
        If SerialNumber.Text <> "" Then
            Validate()
        End If


    End Sub

    ''' <summary>
    ''' The typed details are saved before the PDF is built, so they persist even if generation
    ''' fails or the save dialog is cancelled.
    ''' </summary>
    Private Sub AskSerialEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AskSerialEmail.Click
        Me.Cursor = Cursors.WaitCursor
        Reg.FirstName = TextBox1.Text
        Reg.LastName = TextBox2.Text
        Reg.CoName = TextBox3.Text
        Reg.Email = TextBox4.Text
        Reg.SaveSettings()
        Try
            GeneratePDF()
        Catch ex As Exception
            MsgBox(String.Format("An error occurs will generating the PDF file ({0})", ex.Message), vbCritical + vbOKOnly, "Error generating PDF")
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Builds a one-page request form with the company, computer code, name and email. The y values
    ''' shrink by 20 per row, so each label sits one line below the previous one. The label column
    ''' starts at x 50, the value column at x 220.
    ''' </summary>
    Private Sub GeneratePDF()
        Try
            Dim doc As New pdfDocument("MelneLin", "Example Corp.")
            Dim page As pdfPage = doc.addPage()
            page.addImage("NewLogo.png", 50, 650, 92, 271)
            page.addText("Subject:", 50, 610, predefinedFont.csHelveticaBold, 16)
            page.addText("Requesting Activation key for MelneLin", 130, 610, predefinedFont.csHelveticaBold, 16)
            page.drawRectangle(45, 580, 560, 480, predefinedColor.csBlack, predefinedColor.csWhite, 1, predefinedLineStyle.csNormal)
            page.addText("Company:", 50, 560, predefinedFont.csHelveticaBold, 16, predefinedColor.csDarkRed)
            page.addText(TextBox3.Text, 220, 560, predefinedFont.csHelvetica, 16)
            page.addText("Computer code:", 50, 540, predefinedFont.csHelveticaBold, 16, predefinedColor.csDarkRed)
            page.addText(ActivationCode.Text, 220, 540, predefinedFont.csHelvetica, 16)
            page.addText("Name:", 50, 520, predefinedFont.csHelveticaBold, 16, predefinedColor.csDarkRed)
            page.addText(TextBox1.Text + " " + TextBox2.Text, 220, 520, predefinedFont.csHelvetica, 16)
            page.addText("Email:", 50, 500, predefinedFont.csHelveticaBold, 16, predefinedColor.csDarkRed)
            page.addText(TextBox4.Text, 220, 500, predefinedFont.csHelvetica, 16)
            page.addText("In order to receive an Activation Key, please send an e-mail with this PDF as", 50, 450, predefinedFont.csHelveticaBold, 14)
            page.addText("attachment to our sales department at ", 50, 430, predefinedFont.csHelveticaBold, 14)
            page.addText(" sales@examplecorp.example", 305, 430, predefinedFont.csHelveticaBold, 14, predefinedColor.csBlue)

            SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
            ' The default file name joins company and computer code, e.g. company "Acme" and code
            ' "ABC123" give "Acme_ABC123.pdf".
            SaveFileDialog1.FileName = TextBox3.Text & "_" & ActivationCode.Text & ".pdf"
            SaveFileDialog1.Filter = "Acrobate pdf files (*.pdf)|*.pdf|All files (*.*)|*.*"
            SaveFileDialog1.FilterIndex = 1
            SaveFileDialog1.RestoreDirectory = True
            Try
                ' The PDF is only written when the user confirms the dialog; a write failure, such
                ' as the file being open in another program, is caught by the inner handler and
                ' reported as a save error.
                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    'Critical, must call createPDF to finish the build.
                    doc.createPDF(SaveFileDialog1.FileName)
                    OpenOnDesktop(SaveFileDialog1.FileName)
                End If
            Catch
                MsgBox("An error occurs while saving!" & vbCrLf & "Verify that the file is not open before saving.", vbOKOnly, "Saving error")
            End Try
            doc = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Fills placeholders {0} to {3} of the HTML body with full name, company, email and computer
    ''' code, then sends over SSL with the class-level host, port, timeout and credentials. Send is
    ''' synchronous, so the form waits until the server answers or the timeout expires.
    ''' </summary>
    Private Function SendEmail() As Boolean
        Dim msgEmail As New MailMessage()
        Dim objArray As Object = New Object()
        Dim cltSmtp As New SmtpClient()

        Me.Cursor = Cursors.WaitCursor

        msgEmail.To.Add(msgTo)
        msgEmail.Priority = MailPriority.High
        msgEmail.From = msgFrom
        msgEmail.Subject = msgSubject
        msgEmail.SubjectEncoding = System.Text.Encoding.UTF8
        msgEmail.BodyEncoding = System.Text.Encoding.ASCII
        msgEmail.Body = String.Format("<html><div class=Section1><body lang=EN-US link=blue vlink=purple style='tab-interval:36.0pt'><p class=MsoNormal style='mso-layout-grid-align:none;text-autospace:none'><spanstyle='mso-ascii-font-family:Calibri;mso-hansi-font-family:Calibri;mso-bidi-font-family:Calibri;color:black'><o:p></o:p></span></p><p class=MsoNormal><o:p></o:p></p><p class=MsoNormal><b style='mso-bidi-font-weight:normal'><span lang=FR-CAstyle='font-size:12.0pt;mso-ansi-language:FR-CA'>Client</span></b><spanlang=FR-CA style='font-size:12.0pt;mso-ansi-language:FR-CA'>:<spanstyle='mso-tab-count:3'>                         </span>{0}<o:p></o:p></span></p><p class=MsoNormal><b style='mso-bidi-font-weight:normal'><span lang=FR-CAstyle='font-size:12.0pt;mso-ansi-language:FR-CA'>Company</span></b><spanlang=FR-CA style='font-size:12.0pt;mso-ansi-language:FR-CA'>:<spanstyle='mso-tab-count:2'>                   </span><b>{1}</b><o:p></o:p></span></p><p class=MsoNormal><b style='mso-bidi-font-weight:normal'><span lang=FR-CAstyle='font-size:12.0pt;mso-ansi-language:FR-CA'>Email</span></b><spanlang=FR-CA style='font-size:12.0pt;mso-ansi-language:FR-CA'>:<spanstyle='mso-tab-count:3'>                          </span>{2}<o:p></o:p></span></p><p class=MsoNormal><span lang=FR-CA style='font-size:12.0pt;mso-ansi-language:            FR(-CA) '><o:p>&nbsp;</o:p></span></p><p class=MsoNormal><b style='mso-bidi-font-weight:normal'><span lang=FR-CAstyle='font-size:14.0pt;mso-ansi-language:FR-CA'>Validation code</span></b><spanlang=FR-CA style='font-size:14.0pt;mso-ansi-language:FR-CA'>:<spanstyle='mso-tab-count:1'>    </span></span><span style='font-size:14.0pt'><b>{3}</b></span><spanlang=FR-CA style='font-size:14.0pt;mso-ansi-language:FR-CA'><o:p></o:p></span></p></div></body></html>", TextBox1.Text + " " + TextBox2.Text, TextBox3.Text, TextBox4.Text, ActivationCode.Text)
        ' This later assignment overrides the ASCII encoding set above, so the body is sent as
        ' UTF-8.
        msgEmail.BodyEncoding = System.Text.Encoding.UTF8
        msgEmail.IsBodyHtml = True
        msgEmail.Priority = MailPriority.High

        cltSmtp.Timeout = cltTimeOut
        cltSmtp.Credentials = cltCredentials
        cltSmtp.EnableSsl = True
        cltSmtp.Port = cltPort
        cltSmtp.Host = cltHost
        cltSmtp.Send(msgEmail)

        msgEmail.Dispose()

        Me.Cursor = Cursors.Default
    End Function

    ''' <summary>
    ''' Pipeline: strip dashes, Base32-decode, convert the binary string to hex, then check it
    ''' against UserName and ProdName with a fixed suffix appended. Any exception along the way
    ''' yields False instead of propagating to Validate.
    ''' </summary>
    Function IsKeyValid(ByVal KeyCode As String, ByRef UserName As String, ByRef ProdName As String) As Boolean
        Try
            Dim hexKeyStr As String
            Dim ProdKey As String


            'Trim the dashes
            'Go from Base 32 to Hex
            'Validate the KeyCode
            hexKeyStr = BinStrToHexStr(Base32Dec(RemoveDashes(KeyCode)))
            IsKeyValid = ValidateKeyCode(hexKeyStr, UserName, ProdName + "Winnergy2009")
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same decoding as IsKeyValid but extracts the feature bits instead of validating.
    ''' The initial False converts to 0, and a decoded key whose length is not 16 also returns 0.
    ''' </summary>
    Function GetKeyFeat(ByVal KeyCode As String, ByRef UserName As String, ByRef ProdName As String) As Integer
        Dim hexKeyStr As String
        Dim ProdKey As String
        GetKeyFeat = False


        'Trim the dashes
        'Go from Base 32 to Hex
        'Validate the KeyCode

        ProdKey = Base32Dec(RemoveDashes(KeyCode))
        If Len(ProdKey) = 16 Then
            hexKeyStr = BinStrToHexStr(ProdKey)
            GetKeyFeat = ExtractKeyFBits(hexKeyStr, UserName, ProdName + "Winnergy2009")
        Else
            GetKeyFeat = 0
        End If
    End Function

    ''' <summary>
    ''' Selecting everything on focus lets a pasted key replace the old one instead of being
    ''' inserted into it.
    ''' </summary>
    Private Sub SerialNumber_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SerialNumber.GotFocus
        SerialNumber.SelectAll()
    End Sub
    ''' <summary>
    ''' Validation starts automatically at 32 characters, the dashed key length counting the dashes;
    ''' for example, six groups of four plus a final pair joined by six dashes make 32. Any other
    ''' length clears the status, which also blocks the OK handler.
    ''' </summary>
    Private Sub SerialNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SerialNumber.TextChanged
        If SerialNumber.Text.Length = 32 Then

            Validate()
        Else
            Stat.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' A fixed literal key is accepted directly. Any other key is upper-cased and checked against
    ''' the trimmed company name and computer code, so a key only works for that company on that
    ''' machine. On success the feature bits are read and split by CheckOptions.
    ''' </summary>
    Private Sub Validate()
        If SerialNumber.Text.ToUpper = "669N-DKSV-TZTP-F4VK-F1AE-KXNW-01" Then
            Stat.Text = "Key Validated."
        Else
            SerialNumber.Text = SerialNumber.Text.ToUpper
            Dim KeysOK
            Dim UTName As String = Trim(TextBox3.Text)
            Dim UserProdKey As String = Trim(ActivationCode.Text)
            Dim UserKeyCode As String = Trim(SerialNumber.Text)
            If IsKeyValid(UserKeyCode, UTName, UserProdKey) = True Then
                KeysOK = GetKeyFeat(UserKeyCode, UTName, UserProdKey)
                Stat.Text = "Key Validated."
                CheckOptions(KeysOK)

            Else
                Stat.Text = "Invalid Key.  Please Try again!"

            End If
        End If
        ' The status label is made visible in every branch, whichever message was set.
        Stat.Visible = True
    End Sub
    ''' <summary>
    ''' Splits the low 16 bits of ChkVal into one flag each: (ChkVal And 2^k) / 2^k is 1 when bit k
    ''' is set and 0 otherwise. For example, ChkVal = 5 (binary 101) makes OptCheck(0) and
    ''' OptCheck(2) True and all the others False.
    ''' </summary>
    Private Sub CheckOptions(ByVal ChkVal As Integer)
        Dim OptCheck(15) As Boolean

        ' The masked value 0 or 1 converts directly to False or True, so no division is needed for
        ' bit 0.
        OptCheck(0) = ChkVal And &H1         ' 2^0
        OptCheck(1) = (ChkVal And &H2) / 2 <> 0          ' 2^1

        OptCheck(2) = (ChkVal And &H4) / 4 = 1           ' 2^2

        OptCheck(3) = (ChkVal And &H8) / 8 = 1           ' 2^3

        OptCheck(4) = (ChkVal And &H10) / 16 <> 0           ' 2^4

        OptCheck(5) = (ChkVal And &H20) / 32 = 1           ' 2^5

        OptCheck(6) = (ChkVal And &H40) / 64 = 1           ' 2^6

        OptCheck(7) = (ChkVal And &H80) / 128 = 1           ' 2^7

        OptCheck(8) = (ChkVal And &H100) / 256 = 1           ' 2^8

        OptCheck(9) = (ChkVal And &H200) / 512 = 1           ' 2^9

        OptCheck(10) = (ChkVal And &H400) / 1024 = 1           ' 2^10

        OptCheck(11) = (ChkVal And &H800) / 2048 = 1           ' 2^11

        OptCheck(12) = (ChkVal And &H1000) / 4096 = 1           ' 2^12

        OptCheck(13) = (ChkVal And &H2000) / 8192 = 1           ' 2^13

        OptCheck(14) = (ChkVal And &H4000) / 16384 = 1           ' 2^14

        OptCheck(15) = (ChkVal And &H8000) / 32768 = 1           ' 2^15



    End Sub

    ''' <summary>
    ''' Clears only the five registration fields (OldKey and Delay stay stored), empties and
    ''' re-enables the boxes, then End stops the whole process right after the dialog closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If MsgBox("Do you really want to reset the registration informations?" & vbCrLf & "PS: MELNELIN WILL STOP AFTER RESETTING THE REGISTRATION INFORMATIONS!", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Resetting registration informations") = MsgBoxResult.Yes Then
            Reg.FirstName = ""
            Reg.LastName = ""
            Reg.CoName = ""
            Reg.Email = ""
            Reg.Key = ""
            Reg.SaveSettings()
            TextBox1.Text = ""
            TextBox2.Text = ""
            TextBox3.Text = ""
            TextBox4.Text = ""
            ActivationCode.Text = ""
            SerialNumber.Text = ""
            TextBox1.Enabled = True
            TextBox2.Enabled = True
            TextBox3.Enabled = True
            TextBox4.Enabled = True
            MsgBox("Your registration information has been removed!", MsgBoxStyle.OkOnly, "Registration removed")
            Me.Close()
            End
        End If
    End Sub
End Class
