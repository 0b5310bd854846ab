Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Private ReadOnly tabs As New TabControl()
    Private ReadOnly output As New TextBox()
    Private ReadOnly formula As New Label()
    Private ReadOnly picture As New Panel()
    Private ReadOnly inputPanel As New FlowLayoutPanel()
End Class
