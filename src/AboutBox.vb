' Shows the about dialog: the constructor builds the controls and hooks the load handler, which
' fills the description box from the assembly information, and OK closes it.
Partial Public NotInheritable Class AboutBox

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf AboutBox_Load
    End Sub

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' 説明欄はアセンブリ情報に置き換えます
        Me.DescriptionTextBox.Text = My.Application.Info.Description
    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.Close()
    End Sub

End Class
