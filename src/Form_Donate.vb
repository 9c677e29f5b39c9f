''' <summary>
''' Opens the site's donate page, or saves the trimmed code as registrationCode and has Donate_Check
''' ask the site; PRG_Donate and PRG_Donate_Last_State then choose the status message.
''' </summary>
Public Class Form_Donate

    ' Donate button
    Private Sub Button_Donate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Donate.Click

        WEB_Open("donate")

    End Sub

    ' Register button
    Private Sub Button_Register_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Register.Click

        ' Nothing to check
        If TextBox_Code.Text.Trim = "" Then
            Label_State.Text = "Enter the registration code you received after donating."
            Exit Sub
        End If

        ' Save and check the code with the web site
        Config_Save("registrationCode", TextBox_Code.Text.Trim, "", False, False)
        Donate_Check(PRG_Donate_Days)

        ' A "Y" answer whose donation date is PRG_Donate_Days or more in the past still leaves
        ' PRG_Donate False, so it falls to the last branch, not the "E" one.
        If PRG_Donate = True Then
            Label_State.Text = "Registered, thank you for your donation!"
        ElseIf PRG_Donate_Last_State = "E" Then
            Label_State.Text = "The web site could not be reached: not registered, try again later."
        Else
            Label_State.Text = "This code is not registered."
        End If

        ' Compact look or PayPal button
        Form_Main.Donate_Set()

    End Sub

End Class
