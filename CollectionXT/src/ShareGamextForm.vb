''' <summary>
''' Dialog of share buttons that open web share pages in the default browser through Process.Start;
''' the Facebook and Google+ links pick a French or default product page from the current UI
''' language, and Escape cancels the dialog.
''' </summary>
Public Class ShareGameXTForm

    Private Sub KBtnShareTwitter_Click(sender As Object, e As EventArgs) Handles KBtnShareTwitter.Click
        Process.Start("https://twitter.com/intent/retweet?tweet_id=853961355350736896")
    End Sub


    Private Sub KBtnShareGPlus_Click(sender As Object, e As EventArgs)
        ' Only the two-letter code is compared, so fr-FR and fr-CA both get the French page; Exit
        ' Sub keeps the default URL from also opening.
        If System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "fr" Then
            Process.Start("https://plus.google.com/share?url=https%3A//www.softwarehouse-fr.example/products/gamext-desktop/")
            Exit Sub
        End If
        Process.Start("https://plus.google.com/share?url=https%3A//www.softwarehouse.example/products/gamext-desktop/")
    End Sub

    Private Sub KBtnShareFacebook_Click(sender As Object, e As EventArgs) Handles KBtnShareFacebook.Click
        If System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "fr" Then
            Process.Start("https://www.facebook.com/sharer/sharer.php?u=https%3A//www.softwarehouse-fr.example/products/gamext-desktop/")
            Exit Sub
        End If
        Process.Start("https://www.facebook.com/sharer/sharer.php?u=https%3A//www.softwarehouse.example/products/gamext-desktop/")
    End Sub

    Private Sub ShareGameXTForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Lets the form see KeyDown before the focused button, so Escape is caught anywhere.
        Me.KeyPreview = True
    End Sub

    Private Sub ShareGameXTForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' On a form shown with ShowDialog, this closes it and returns Cancel.
            Me.DialogResult = DialogResult.Cancel
            Exit Sub
        End If
    End Sub

End Class
