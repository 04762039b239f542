' The About box of the program: its title, version, copyright, company and description, read
' from the program's assembly attributes through My.Application.Info.
Public NotInheritable Class AboutBox1
    Inherits Form

    Friend WithEvents OKButton As New Button

    Public Sub New()
        Dim info = My.Application.Info
        Dim lines As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
        For Each line In {info.Title, "الإصدار " & info.Version.ToString(), info.Copyright, info.CompanyName, info.Description}
            lines.Controls.Add(New Label With {.Text = line, .AutoSize = True})
        Next
        OKButton.Text = "موافق"
        OKButton.Dock = DockStyle.Bottom
        OKButton.AutoSize = True
        ' Docking is laid out from the back of the z-order, so the button added after this panel
        ' docks to the bottom first and the Fill panel takes only the space left above it.
        Controls.Add(lines)
        Controls.Add(OKButton)
        ' Enter clicks OKButton, which closes the box.
        AcceptButton = OKButton
        Text = "حول " & info.Title
        Font = New Font("Arial", 14.25F, FontStyle.Bold)
        RightToLeft = RightToLeft.Yes
        ' The mirrored layout takes effect only while RightToLeft is Yes.
        RightToLeftLayout = True
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        ' A box opened with Show is disposed by Close, which the test relies on.
        Close()
    End Sub
End Class
