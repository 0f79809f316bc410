Option Explicit On
Partial Class AboutForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Label1 As System.Windows.Forms.Label
    Private Label2 As System.Windows.Forms.Label
    Private Label3 As System.Windows.Forms.Label
    Private GroupBox1 As System.Windows.Forms.GroupBox
    Private Label4 As System.Windows.Forms.Label
    Private GroupBox2 As System.Windows.Forms.GroupBox
    Private LinkLabel1 As System.Windows.Forms.LinkLabel
    Private LinkLabel2 As System.Windows.Forms.LinkLabel
    Private Label5 As System.Windows.Forms.Label
    Private Label6 As System.Windows.Forms.Label
    Private Button1 As System.Windows.Forms.Button
    Private rtfWhatsnew As System.Windows.Forms.RichTextBox
    Private PictureBox1 As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing
End Class
