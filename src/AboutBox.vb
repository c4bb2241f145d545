' Shows assembly metadata in an About form and lets the user switch a stored update-check
' preference on or off. The preference is read at load from a SetupClass store backed by
' WatermarkImage.ini. The checkbox handler changes it in memory, and it is written to disk only
' when OK is clicked.
Imports System.IO
Imports System.Drawing.Imaging

Public Class AboutBox
    Private aboutsetup As New SetupClass("WatermarkImage.ini")

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        Dim applicationTitle As String
        ' An empty title falls back to the assembly name without its extension.
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", applicationTitle)
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description

        ' Any value other than "1", including the "" returned for a missing key, leaves the box
        ' unchecked.
        If aboutsetup.GetKeyValue("CheckBoxUpdateCheck") = "1" Then
            Me.CheckBoxUpdateCheck.Checked = True
        Else
            Me.CheckBoxUpdateCheck.Checked = False
        End If
        ' Setting Checked above raises CheckedChanged, but the store ignores writes while
        ' isInitialising is True, so the loaded value is not written back. Only later user clicks
        ' are recorded.
        aboutsetup.isInitialising = False
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        aboutsetup.SaveSetup()
        Me.Close()
    End Sub

    Private Sub TextBoxDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDescription.TextChanged

    End Sub

    Private Sub LinkLabelHomePage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelHomePage.LinkClicked
        Process.Start("www.vendor-site.example")
    End Sub

    Private Sub CheckBoxUpdateCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxUpdateCheck.CheckedChanged
        ' Goes through the Boolean overload, which stores "1" or "0".
        aboutsetup.SetKeyValuePair("CheckBoxUpdateCheck", CheckBoxUpdateCheck.Checked)
    End Sub
End Class
