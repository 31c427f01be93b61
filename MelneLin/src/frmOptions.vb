''' <summary>
''' Lets the user view, fetch and save CAD-to-USD and CAD-to-EUR exchange rates kept in application
''' settings. On load the text boxes show the saved values, and a BackgroundWorker probes the rate
''' service. Its completion handler enables the fetch button, and hides the warning label, only when
''' the probe succeeds. A second timer reruns the probe whenever the worker is idle. Fetching fills
''' both boxes and enables Save, which writes them to the settings; any edit to either box
''' re-enables Save.
''' </summary>
Public Class frmOptions
    Dim exchUSD As String = ""
    Dim ExchEUR As String = ""
    ''' <summary>
    ''' Written by DoWork on the worker thread and read in RunWorkerCompleted on the UI thread,
    ''' which runs only after DoWork has finished.
    ''' </summary>
    Dim Result As Boolean = False


    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TextBox1.Text = My.Settings.ExchUSD
        TextBox2.Text = My.Settings.ExchEUR
        Label3.Text = ""
        ' Until this first probe completes, Button1 keeps whatever enabled state it already had.
        BGW.RunWorkerAsync()
        Me.Opacity = 99
    End Sub

    Private Sub TitleBarVista1_ClosePressed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Disabled before the blocking downloads so a second fetch cannot start. It is enabled
        ' again by Button2 or when a later probe completes with True.
        Button1.Enabled = False
        GetExchangeRates()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Button1.Enabled = True
        ' Closed first: under Mono a dialog that is only disposed leaves its owner disabled.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        My.Settings.ExchUSD = TextBox1.Text
        My.Settings.ExchEUR = TextBox2.Text
        My.Settings.Save()
        ' Stays disabled until either text box changes again.
        Button3.Enabled = False
    End Sub

    Private Sub ExchTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged
        Button3.Enabled = True
    End Sub

    Private Sub GetExchangeRates()
        Try
            If InternetAvailable() = True Then

                Dim client As New Net.WebClient
                ' The response is cut from a fixed character offset, its closing double tag is
                ' removed, and "." is replaced by the local decimal separator, leaving the rate in
                ' current-culture notation.
                Dim result As String = Replace(client.DownloadString(My.Settings.ExchangeRateService & "/ConversionRate?FromCurrency=CAD&ToCurrency=USD").Substring(84), ".", DecimalSeparator).Replace("</double>", "")
                exchUSD = result

                Dim client2 As New Net.WebClient
                Dim result2 As String = Replace(client2.DownloadString(My.Settings.ExchangeRateService & "/ConversionRate?FromCurrency=CAD&ToCurrency=EUR").Substring(84), ".", DecimalSeparator).Replace("</double>", "")
                ExchEUR = result2

                ' The string is compared with 0 through late-bound conversion, so a rate equal to
                ' zero is shown as 1. Text that cannot convert throws, and the empty Catch absorbs
                ' it.
                TextBox1.Text = IIf(exchUSD = 0, 1, exchUSD)
                TextBox2.Text = IIf(ExchEUR = 0, 1, ExchEUR)
                Button3.Enabled = True
                Label3.Text = "Update completed!"
                ' Timer1 clears this status message on its next tick and then stops itself.
                Timer1.Enabled = True

            End If
        Catch
        End Try
    End Sub
    Private Function InternetAvailable() As Boolean
        If My.Computer.Network.IsAvailable Then
            Try
                Dim client As New Net.WebClient
                ' A CAD-to-CAD conversion serves only as a reachability probe; an empty parsed
                ' result or any exception counts as unavailable. It touches no controls, which
                ' lets DoWork call it off the UI thread.
                Dim result As String = Replace(client.DownloadString(My.Settings.ExchangeRateService & "/ConversionRate?FromCurrency=CAD&ToCurrency=CAD").Substring(84), ".", DecimalSeparator).Replace("</double>", "")
                If result = "" Then
                    'Updatelink returned false
                    InternetAvailable = False
                Else
                    'website was avaiable and the update check completed
                    InternetAvailable = True
                End If
            Catch
                InternetAvailable = False 'cannot reach website, exception encountered)
            End Try
        Else
            InternetAvailable = False 'there was no internet connection at all
        End If
    End Function

    Function DecimalSeparator() As String
        ' Formats 0.5 as text in the current culture and takes the second character, so "0,5"
        ' gives "," and "0.5" gives ".".
        Return Mid(0.5, 2, 1)
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Label3.Text = ""
        Timer1.Enabled = False
    End Sub

    Private Sub TitleBarVista1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Visible = True
    End Sub

    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGW.DoWork
        Result = InternetAvailable()

    End Sub

    Private Sub BackgroundWorker2_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGW.RunWorkerCompleted
        Button1.Enabled = Result

        Label4.Visible = Not Result
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Skipped while a probe is still running, because RunWorkerAsync throws on a busy worker.
        If Not BGW.IsBusy Then
            BGW.RunWorkerAsync()
        End If
    End Sub

    Private Sub Label4_Click(sender As System.Object, e As System.EventArgs) Handles Label4.Click

    End Sub
End Class
