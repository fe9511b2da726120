''' <summary>
''' Checks Form1 as it first opens with no settings.ini: its title, its three tabs in order, the
''' about texts, that every icon, button, picture and menu item carries an image, and the status
''' text. It also checks that a saved UseAero=True is overridden when glass cannot be had. Each test
''' closes the program in Finally, so a failed assertion still leaves no program thread running for
''' the next test.
''' </summary>
Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartOpensForm1WithTheAboutTab()
        Dim form As Form1 = StartProgram()
        Try
            Assert.Equal("Thumbs Remover", form.Text)
            Assert.Equal({"Scan & remove", "Settings", "About Thumbs Remover"}, form.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
            Assert.Equal("Thumbs Remover 1.0.0", form.Label31.Text)
            Assert.Equal("Copyright © Vendorix", form.Label33.Text)
            Assert.NotNull(form.Icon)
            ' AllControls walks nested containers too, so every button on every tab must carry an
            ' image.
            Assert.All(AllControls(form).OfType(Of Button), Sub(b) Assert.NotNull(b.Image))
            ' A picture box passes with either an image or a background image.
            Assert.All(AllControls(form).OfType(Of PictureBox), Sub(p) Assert.NotNull(If(p.Image, p.BackgroundImage)))
            Assert.All(form.ContextMenuStrip1.Items.OfType(Of ToolStripMenuItem), Sub(m) Assert.NotNull(m.Image))
            Assert.Equal("Ready", form.ToolStripStatusLabel1.Text)
        Finally
            CloseProgram(form)
        End Try
    End Sub

    <Fact>
    Public Sub WithoutGlassTheAeroOptionIsDisabledEvenWhenSaved()
        ' Aero.IsAEROAvailable is False unless the platform is Win32NT 6 or later with composition
        ' on, so the saved True must neither check nor enable CheckBox2.
        WriteSettings("[Settings]" & vbCrLf & "UseAero=True" & vbCrLf)
        Dim form As Form1 = StartProgram()
        Try
            Assert.False(form.CheckBox2.Enabled)
            Assert.False(form.CheckBox2.Checked)
            Assert.NotNull(form.PictureBox1.BackgroundImage)
        Finally
            CloseProgram(form)
        End Try
    End Sub

End Class
