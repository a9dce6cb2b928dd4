''' <summary>
''' About box: name, version, copyright and company from the assembly information, and the
''' licence number read at start.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' IIf evaluates both branches, so the file name is always computed. It is shown only when
        ' the assembly's Title attribute is empty.
        Dim naziv As String = IIf(My.Application.Info.Title <> "", My.Application.Info.Title, IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName))
        Me.Text = "O programu " & naziv
        lblNaziv.Text = naziv
        lblVerzija.Text = "Verzija " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        lblCopyright.Text = My.Application.Info.Copyright
        lblTvrtka.Text = My.Application.Info.CompanyName
        ' IDlicence is appended directly after the Licenca resource text, with no separator added
        ' here.
        lblLicenca.Text = My.Resources.Licenca & IDlicence
    End Sub

    Private Sub frmAbout_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter closes the box as well as Escape, matching btnOK.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Then Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
