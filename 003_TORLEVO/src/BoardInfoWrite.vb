''' <summary>
''' Lets the user enter board identification data (serial, firmware revision, board version and
''' whether a TEC is installed), then writes it to the board once the password matches. Each
''' control's change handler copies its value into a shared variable right away, so the shared
''' values track the form. WriteBoardInfo2Board is only called after that match.
''' </summary>
Public Class BoardInfoWrite

    Private Sub BoardInfoWrite_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Info_BoardSerial_TextBox.Text = "001"
        Info_FirmwareVersion_TextBox.Text = "100"
        Info_BoardVersion_TextBox.Text = "100"

        Info_TECInstalled_ComboBox.Items.Insert(0, "NO")
        Info_TECInstalled_ComboBox.Items.Insert(1, "YES")
        ' Setting the index raises SelectedIndexChanged, which stores 1 (YES) as the TEC flag by
        ' default.
        Info_TECInstalled_ComboBox.SelectedIndex = 1

        Info_WritePassword_TextBox.Text = "" 'DO NOT let this autopopulate

        ' Val parses leading digits, so "001" becomes 1, and text with no leading number becomes
        ' 0.
        Info_BoardSerial = Val(Info_BoardSerial_TextBox.Text)
        INFO_FirmwareRev = Val(Info_FirmwareVersion_TextBox.Text)
        INFO_BoardVersion = Val(Info_BoardVersion_TextBox.Text)
        INFO_WritePassword = Info_WritePassword_TextBox.Text

    End Sub

    Private Sub Info_BoardSerial_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Info_BoardSerial_TextBox.TextChanged
        Info_BoardSerial = Val(Info_BoardSerial_TextBox.Text)
    End Sub

    Private Sub Info_FirmwareVersion_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Info_FirmwareVersion_TextBox.TextChanged
        INFO_FirmwareRev = Val(Info_FirmwareVersion_TextBox.Text)
    End Sub

    Private Sub Info_BoardVersion_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Info_BoardVersion_TextBox.TextChanged
        INFO_BoardVersion = Val(Info_BoardVersion_TextBox.Text)
    End Sub

    Private Sub Info_TECInstalled_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Info_TECInstalled_ComboBox.SelectedIndexChanged
        ' The selected index is stored directly as the flag: 0 means NO and 1 means YES.
        INFO_TECInstalledFlag = Info_TECInstalled_ComboBox.SelectedIndex
    End Sub

    Private Sub Info_WritePassword_TextBox_TextChanged(sender As Object, e As EventArgs) Handles Info_WritePassword_TextBox.TextChanged
        INFO_WritePassword = Info_WritePassword_TextBox.Text
    End Sub

    Private Sub WriteInfo_Button_Click(sender As Object, e As EventArgs) Handles WriteInfo_Button.Click
        ''''Check a password to prevent accidental Info being Written to the board''''
        If INFO_WritePassword = "dietcoke" Then
            TORLEVO.WriteBoardInfo2Board()
            ' The form closes only after a write; a wrong password leaves it open for another try.
            Close()
        Else
            MsgBox("WRONG PASSWORD FOR WRITING INFO", MsgBoxStyle.Critical, "Wrong Password")
        End If

    End Sub

End Class
