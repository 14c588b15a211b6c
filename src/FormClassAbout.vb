Public Class FormClassAbout

    Private myParent As Form
    Dim parentMainform As Mainform

    Sub New(ByVal myForm As Form)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        myParent = myForm
        ' Fails at run time unless myForm is a Mainform.
        parentMainform = myParent 'copy parent variable into the mainform variable
        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Load runs once per instance, so later shows keep these texts.
    ''' </summary>
    Private Sub FormClassAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.lblProductName.Text = parentMainform.ai.Product
        Me.lblDescription.Text = parentMainform.ai.Description
        Me.lblCopyright.Text = parentMainform.ai.Copyright
        Me.lblVersion.Text = parentMainform.ai.Version

    End Sub


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Clicks on a label don't raise the form's Click, so each label is listed. The dialog result
    ''' ends ShowDialog with the main window enabled again; Hide keeps the instance for reuse.
    ''' </summary>
    Private Sub FormClassAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click, lblLogo.Click, lblWebsite.Click, lblTelephone.Click, lblVersionCaption.Click, lblVersion.Click, lblCopyright.Click, lblProductName.Click, lblDescription.Click
        ' Why don't we make clicking anywhere selz an excuse to close it. Much easier than having to shut it too.
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()
    End Sub
End Class
