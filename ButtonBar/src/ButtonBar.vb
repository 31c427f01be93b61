''' <summary>
''' Wraps seven image buttons and two language buttons into one bar that re-raises their clicks as
''' named events for the host. Each image button cycles its picture through resource images: one set
''' on every mouse move, one on mouse down, one restored on leave, and a normal or disabled image
''' chosen whenever its Enabled value changes. The four Enabled properties store a flag and push it
''' into the matching button, and that button's EnabledChanged handler then swaps the image. The
''' language pair shows the active choice in black and the other in light gray, set by a user click
''' (which also raises LanguageChanged) or by ResetLanguage (which does not).
''' </summary>
Public Class ButtonBar
    ''' <summary>
    ''' Each click event passes on the inner button as sender and its MouseEventArgs as e, so a
    ''' handler's sender is the clicked button, not this ButtonBar.
    ''' </summary>
    Public Event NewClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event OpenClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SaveClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event PrintClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event MeasureClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event HelpClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event CloseClick(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Carries a culture-style code, "En-US" or "Fr-CA" when raised by the language buttons below.
    ''' </summary>
    Public Event LanguageChanged(ByVal Language As String)
    ''' <summary>
    ''' Backing flags for the four settable buttons; each holds the value last assigned through its
    ''' property, not a live read of the button.
    ''' </summary>
    Private VarSaveEnabled As Boolean
    Private VarPrintEnabled As Boolean
    Private VarUnitsEnabled As Boolean
    Private VarHelpEnabled As Boolean
    Public Property SaveEnabled As Boolean
        Get
            Return VarSaveEnabled
        End Get
        Set(value As Boolean)
            VarSaveEnabled = value
            ' Assigning Enabled raises btn3.EnabledChanged only when the value actually changes,
            ' and that handler is what swaps in the Save or SaveDisabled image.
            btn3.Enabled = VarSaveEnabled
        End Set
    End Property
    Public Property PrintEnabled As Boolean
        Get
            Return VarPrintEnabled
        End Get
        Set(value As Boolean)
            VarPrintEnabled = value
            btn4.Enabled = VarPrintEnabled
        End Set
    End Property

    ''' <summary>
    ''' Stored in VarUnitsEnabled and applied to btn5.
    ''' </summary>
    Public Property MeasureEnabled As Boolean
        Get
            Return VarUnitsEnabled
        End Get
        Set(value As Boolean)
            VarUnitsEnabled = value
            btn5.Enabled = VarUnitsEnabled
        End Set
    End Property
    Public Property HelpEnabled As Boolean
        Get
            Return VarHelpEnabled
        End Get
        Set(value As Boolean)
            VarHelpEnabled = value
            btn6.Enabled = VarHelpEnabled
        End Set
    End Property
    ''' <summary>
    ''' Each EnabledChanged handler picks the image from the new Enabled value; for example, setting
    ''' SaveEnabled to False makes btn3 show SaveDisabled.
    ''' </summary>
    Private Sub btn1_EnabledChanged(sender As Object, e As EventArgs) Handles btn1.EnabledChanged
        If btn1.Enabled = True Then
            btn1.Image = My.Resources.New_
        Else
            btn1.Image = My.Resources.NewDisabled
        End If
        ' Repaints the bar itself so the new image shows straight away.
        Me.Invalidate()
    End Sub
    Private Sub btn2_EnabledChanged(sender As Object, e As EventArgs) Handles btn2.EnabledChanged
        If btn2.Enabled = True Then
            btn2.Image = My.Resources.Open
        Else
            btn2.Image = My.Resources.OpenDisabled
        End If
        Me.Invalidate()
    End Sub
    Private Sub btn3_EnabledChanged(sender As Object, e As EventArgs) Handles btn3.EnabledChanged
        If btn3.Enabled = True Then
            btn3.Image = My.Resources.Save
        Else
            btn3.Image = My.Resources.SaveDisabled
        End If
        Me.Invalidate()
    End Sub
    Private Sub btn4_EnabledChanged(sender As Object, e As EventArgs) Handles btn4.EnabledChanged
        If btn4.Enabled = True Then
            btn4.Image = My.Resources.Print
        Else
            btn4.Image = My.Resources.PrintDisabled
        End If
        Me.Invalidate()
    End Sub
    Private Sub btn5_EnabledChanged(sender As Object, e As EventArgs) Handles btn5.EnabledChanged
        If btn5.Enabled = True Then
            btn5.Image = My.Resources.Measure1
        Else
            btn5.Image = My.Resources.MeasureDisabled
        End If
        Me.Invalidate()
    End Sub
    Private Sub btn6_EnabledChanged(sender As Object, e As EventArgs) Handles btn6.EnabledChanged
        If btn6.Enabled = True Then
            btn6.Image = My.Resources.Help
        Else
            btn6.Image = My.Resources.HelpDisabled
        End If
        Me.Invalidate()
    End Sub
    Private Sub btn7_EnabledChanged(sender As Object, e As EventArgs) Handles btn7.EnabledChanged
        If btn7.Enabled = True Then
            btn7.Image = My.Resources.Close
        Else
            btn7.Image = My.Resources.CloseDisabled
        End If
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' MouseClick fires for any mouse button, so a right click also raises NewClick, while
    ''' activating the button from the keyboard does not.
    ''' </summary>
    Private Sub btn1_MouseClick(sender As Object, e As MouseEventArgs) Handles btn1.MouseClick
        RaiseEvent NewClick(sender, e)
    End Sub
    ''' <summary>
    ''' This handles MouseMove, so the image is reassigned on every pointer movement over the
    ''' button, including while a mouse button is held after MouseDown.
    ''' </summary>
    Private Sub btn1_MouseHover(sender As Object, e As EventArgs) Handles btn1.MouseMove
        btn1.Image = My.Resources.NewClick
    End Sub
    Private Sub btn1_MouseLeave(sender As Object, e As EventArgs) Handles btn1.MouseLeave
        btn1.Image = My.Resources.New_
    End Sub
    Private Sub btn1_MouseDown(sender As Object, e As EventArgs) Handles btn1.MouseDown
        btn1.Image = My.Resources.NewDown
    End Sub

    Private Sub btn2_MouseClick(sender As Object, e As MouseEventArgs) Handles btn2.MouseClick
        RaiseEvent OpenClick(sender, e)
    End Sub
    Private Sub btn2_MouseHover(sender As Object, e As EventArgs) Handles btn2.MouseMove
        btn2.Image = My.Resources.OpenClick
    End Sub
    Private Sub btn2_MouseLeave(sender As Object, e As EventArgs) Handles btn2.MouseLeave
        btn2.Image = My.Resources.Open
    End Sub
    Private Sub btn2_MouseDown(sender As Object, e As MouseEventArgs) Handles btn2.MouseDown
        btn2.Image = My.Resources.OpenDown
    End Sub

    Private Sub btn3_MouseClick(sender As Object, e As MouseEventArgs) Handles btn3.MouseClick
        RaiseEvent SaveClick(sender, e)
    End Sub
    Private Sub btn3_MouseHover(sender As Object, e As EventArgs) Handles btn3.MouseMove
        btn3.Image = My.Resources.SaveClick
    End Sub
    Private Sub btn3_MouseLeave(sender As Object, e As EventArgs) Handles btn3.MouseLeave
        ' This leave handler picks the image by Enabled, so a disabled btn3 returns to
        ' SaveDisabled after the pointer leaves; IIf evaluates both resource arguments before
        ' choosing one.
        btn3.Image = IIf(btn3.Enabled = True, My.Resources.Save, My.Resources.SaveDisabled)
    End Sub
    Private Sub btn3_MouseDown(sender As Object, e As EventArgs) Handles btn3.MouseDown
        btn3.Image = My.Resources.SaveDown
    End Sub

    Private Sub btn4_MouseClick(sender As Object, e As MouseEventArgs) Handles btn4.MouseClick
        RaiseEvent PrintClick(sender, e)
    End Sub
    Private Sub btn4_MouseHover(sender As Object, e As EventArgs) Handles btn4.MouseMove
        btn4.Image = My.Resources.PrintClick
    End Sub
    Private Sub btn4_MouseLeave(sender As Object, e As EventArgs) Handles btn4.MouseLeave
        btn4.Image = My.Resources.Print
    End Sub
    Private Sub btn4_MouseDown(sender As Object, e As EventArgs) Handles btn4.MouseDown
        btn4.Image = My.Resources.PrintDown
    End Sub

    Private Sub btn5_MouseClick(sender As Object, e As MouseEventArgs) Handles btn5.MouseClick
        RaiseEvent MeasureClick(sender, e)
    End Sub
    Private Sub btn5_MouseHover(sender As Object, e As EventArgs) Handles btn5.MouseMove
        btn5.Image = My.Resources.MeasureClick1
    End Sub
    Private Sub btn5_MouseLeave(sender As Object, e As EventArgs) Handles btn5.MouseLeave
        btn5.Image = My.Resources.Measure1
    End Sub
    Private Sub btn5_MouseDown(sender As Object, e As EventArgs) Handles btn5.MouseDown
        btn5.Image = My.Resources.MeasureDown
    End Sub

    Private Sub btn6_MouseClick(sender As Object, e As MouseEventArgs) Handles btn6.MouseClick
        RaiseEvent HelpClick(sender, e)
    End Sub
    Private Sub btn6_MouseHover(sender As Object, e As EventArgs) Handles btn6.MouseMove
        btn6.Image = My.Resources.HelpClick
    End Sub
    Private Sub btn6_MouseLeave(sender As Object, e As EventArgs) Handles btn6.MouseLeave
        btn6.Image = My.Resources.Help
    End Sub
    Private Sub btn6_MouseDown(sender As Object, e As EventArgs) Handles btn6.MouseDown
        btn6.Image = My.Resources.HelpDown
    End Sub


    Private Sub btn7_MouseClick(sender As Object, e As MouseEventArgs) Handles btn7.MouseClick
        RaiseEvent CloseClick(sender, e)
    End Sub
    Private Sub btn7_MouseHover(sender As Object, e As EventArgs) Handles btn7.MouseMove
        btn7.Image = My.Resources.CloseClick
    End Sub
    Private Sub btn7_MouseLeave(sender As Object, e As EventArgs) Handles btn7.MouseLeave
        btn7.Image = My.Resources.Close
    End Sub
    Private Sub btn7_MouseDown(sender As Object, e As EventArgs) Handles btn7.MouseDown
        btn7.Image = My.Resources.CloseDown
    End Sub


    ''' <summary>
    ''' The framework reads this when it creates the window handle; the base values are kept and one
    ''' more extended-style bit is ORed in, so no style set by the base class is lost.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or &H2000000
            Return cp
        End Get
    End Property
    ''' <summary>
    ''' Handles Click rather than MouseClick, so keyboard activation of this button also switches
    ''' the language.
    ''' </summary>
    Private Sub btnEnglish_MouseClick(sender As Object, e As MouseEventArgs) Handles btnEnglish.Click
        btnEnglish.ForeColor = Color.Black
        ' Light gray (RGB 224, 224, 224, fully opaque) marks the inactive language and black marks
        ' the active one.
        btnFrench.ForeColor = Color.FromArgb(255, 224, 224, 224)
        RaiseEvent LanguageChanged("En-US")
    End Sub
    Private Sub btnFrench_MouseClick(sender As Object, e As MouseEventArgs) Handles btnFrench.Click
        btnEnglish.ForeColor = Color.FromArgb(255, 224, 224, 224)
        btnFrench.ForeColor = Color.Black
        RaiseEvent LanguageChanged("Fr-CA")
    End Sub
    ''' <summary>
    ''' Sets the highlight to match a language chosen elsewhere without raising LanguageChanged, so
    ''' a host can call it from its own LanguageChanged handler without starting a loop.
    ''' </summary>
    Public Sub ResetLanguage(Lang As String)
        ' Upper-casing makes the match case-insensitive: "fr-ca" and "Fr-CA" both hit the first
        ' case, any other code leaves both colors as they were, and a Nothing argument throws on
        ' ToUpper.
        Select Case Lang.ToUpper
            Case "FR-CA"
                btnEnglish.ForeColor = Color.FromArgb(255, 224, 224, 224)
                btnFrench.ForeColor = Color.Black
            Case "EN-US"
                btnEnglish.ForeColor = Color.Black
                btnFrench.ForeColor = Color.FromArgb(255, 224, 224, 224)
        End Select
    End Sub
End Class
