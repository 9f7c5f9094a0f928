''' <summary>The samples' About box: the program's name and version, and an OK button.</summary>
Public Class AboutForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblName As New System.Windows.Forms.Label
    Friend WithEvents btnOK As New System.Windows.Forms.Button

    Public Sub New()
        ' The name and version come from the assembly holding AboutForm, so the box shows
        ' whichever program it is compiled into.
        Dim name = GetType(AboutForm).Assembly.GetName()
        Text = "About " & name.Name
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        ClientSize = New System.Drawing.Size(280, 100)
        lblName.SetBounds(12, 12, 256, 40)
        lblName.Text = name.Name & " version " & name.Version.ToString()
        btnOK.SetBounds(100, 64, 80, 24)
        btnOK.Text = "OK"
        ' OK returns DialogResult.OK and closes the dialog. As both accept and cancel button, it
        ' also answers Enter and Esc.
        btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        AcceptButton = btnOK
        CancelButton = btnOK
        Controls.AddRange({lblName, btnOK})
    End Sub
End Class
