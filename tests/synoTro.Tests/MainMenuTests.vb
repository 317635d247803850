Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' Each test stores connection settings through ConnectionInfoBuilder, then opens frmMainMenu
''' inside Ui.Run and checks what the form shows or does.
''' </summary>
Public Class MainMenuTests

    Public Sub New()
        Assert.NotNull(Sandbox.Folder)
    End Sub

    ''' <summary>
    ''' Stores user and password even for Integrated mode, so the integrated test shows that the
    ''' form hides credentials that do exist.
    ''' </summary>
    Private Shared Sub StoreConnection(ByVal mode As ConnectionInfoBuilder.AuthenticationMode)
        ConnectionInfoBuilder.SetServerName("SRV\SQLEXPRESS")
        ConnectionInfoBuilder.SetDatabaseName("Negozio")
        ConnectionInfoBuilder.SetMode(mode)
        ConnectionInfoBuilder.SetUserName("cassa")
        ConnectionInfoBuilder.SetPassword("segreta")
    End Sub

    Private Shared Function Fields(ByVal menu As frmMainMenu) As String()
        Return {menu.ServerEdit.Text, menu.DatabaseEdit.Text, menu.UserNameEdit.Text, menu.PasswordEdit.Text}
    End Function

    <Fact>
    Public Sub OpensWithTheStoredConnectionAndSwitchesTheCredentials()
        StoreConnection(ConnectionInfoBuilder.AuthenticationMode.SqlServerAuthentication)
        Ui.Run(
            Sub()
                Using menu As New frmMainMenu()
                    menu.Show()
                    Assert.Equal("synoTro 1.0.0 (ENT) - CALTEVEX", menu.Text)
                    Assert.Equal(AppPaths.GetDatabaseFilePath(), menu.FilePathEdit.Text)
                    Assert.Equal({"SRV\SQLEXPRESS", "Negozio", "cassa", "segreta"}, Fields(menu))
                    Assert.True(menu.UserNameEdit.Enabled And menu.PasswordEdit.Enabled)

                    ' Index 0 clears and disables the credential fields; going back to 1 fills
                    ' them again from the stored settings rather than keeping the cleared text.
                    menu.AuthModeCombo.SelectedIndex = 0
                    Assert.Equal({"SRV\SQLEXPRESS", "Negozio", "", ""}, Fields(menu))
                    Assert.False(menu.UserNameEdit.Enabled Or menu.PasswordEdit.Enabled)

                    menu.AuthModeCombo.SelectedIndex = 1
                    Assert.Equal({"SRV\SQLEXPRESS", "Negozio", "cassa", "segreta"}, Fields(menu))
                    Assert.True(menu.UserNameEdit.Enabled And menu.PasswordEdit.Enabled)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub IntegratedAuthenticationShowsNoCredentials()
        StoreConnection(ConnectionInfoBuilder.AuthenticationMode.Integrated)
        Ui.Run(
            Sub()
                Using menu As New frmMainMenu()
                    menu.Show()
                    Assert.Equal({"SRV\SQLEXPRESS", "Negozio", "", ""}, Fields(menu))
                    Assert.False(menu.UserNameEdit.Enabled Or menu.PasswordEdit.Enabled)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub SettingsAreEncryptedAtRestAndAMissingOneGivesTheDefault()
        StoreConnection(ConnectionInfoBuilder.AuthenticationMode.SqlServerAuthentication)
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\CALTEVEX\NegozioFacile")
            ' Joins each value name with its value; neither the catalog name nor the password may
            ' appear in plain text, yet GetPassword below reads the password back.
            Dim stored As String = String.Join("|", key.GetValueNames().Select(Function(name) name & "=" & CStr(key.GetValue(name))))
            Assert.DoesNotContain("Negozio", stored)
            Assert.DoesNotContain("segreta", stored)
        End Using
        Assert.Equal("segreta", ConnectionInfoBuilder.GetPassword())
        ' MaiScritto was never written, so the default argument comes back.
        Assert.Equal("predefinito", RegistrySettings.GetInstance().getValue("MaiScritto", "predefinito", "Report"))
    End Sub

    <Fact>
    Public Sub TheFieldsButtonTakesTheChosenFile()
        Dim chosen As String = Path.Combine(Sandbox.Folder, "scelto.mdb")
        ' An empty file is enough; it only has to exist where the dialog looks.
        File.WriteAllText(chosen, String.Empty)
        Dim result As String = Nothing
        Ui.Run(
            Sub()
                Using menu As New frmMainMenu()
                    menu.Show()
                    ' Single also checks that the path field holds exactly one button.
                    menu.FilePathEdit.Controls.OfType(Of Button)().Single().PerformClick()
                    result = menu.FilePathEdit.Text
                End Using
            End Sub,
            Sub(dialog)
                ' The user types the path in the file dialog's name box and presses Open.
                If dialog.GetType().Name <> "DialogForm" Then Return
                ' Reads private fields of the dialog by name; if a name is missing, GetField gives
                ' Nothing and the handler throws NullReferenceException.
                Dim fileDialog As Object = dialog.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                Dim field As Func(Of String, Control) = Function(name) CType(GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(fileDialog), Control)
                field("fileNameComboBox").Text = chosen
                CType(field("openSaveButton"), Button).PerformClick()
            End Sub)
        Assert.Equal(chosen, result)
    End Sub

    <Fact>
    Public Sub ExitEndsTheMenu()
        ' Application.Run returns only when the menu closes, so the test ends only if Exit ends
        ' the form; TryCast skips any other form passed to the callback.
        Ui.Run(Sub() Application.Run(New frmMainMenu()),
               Sub(shown) TryCast(shown, frmMainMenu)?.ExitButton.PerformClick())
    End Sub

End Class
