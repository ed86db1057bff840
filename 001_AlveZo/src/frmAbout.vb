''' <summary>
''' Shows an about screen with a background loaded from Intro.png next to the executable and labels
''' filled from shared globals and resources. Clicking the form or its title labels closes it, and
''' clicking the product-name label opens its text through the shell.
''' </summary>
Public NotInheritable Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next

        Dim imgIntro As System.Drawing.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "\Intro.png")
        ' Copying the image into a new Bitmap lets imgIntro be disposed at once, which releases
        ' the lock on the file; frmAbout_Disposed later releases the copy.
        BackgroundImage = New System.Drawing.Bitmap(imgIntro)
        imgIntro.Dispose()

        MELNEZO.ForeColor = gcolorTitle
        MELNEZO.Text = gstrSoftwareTitle
        LabelProductName.Text = gstrCompanyWeb
        lblDesc.Text = My.Resources.AppTitle
        lblDesc.ForeColor = gcolorTitle

    End Sub

    Private Sub frmAbout_MouseClick(sender As Object, e As MouseEventArgs) Handles MELNEZO.MouseClick, lblDesc.MouseClick, MyBase.MouseClick
        Me.Close()
    End Sub

    Private Sub frmAbout_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If BackgroundImage IsNot Nothing Then BackgroundImage.Dispose()
    End Sub

    Private Sub LabelProductName_Click(sender As Object, e As EventArgs) Handles LabelProductName.Click
        On Error Resume Next

        Process.Start(LabelProductName.Text)
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        subResourcesInitialization(CType(Me, System.Windows.Forms.Form), 0, Me.Name)
        subResourcesInitialization(components, 7, Me.Name)

    End Sub
End Class
