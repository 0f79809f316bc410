Option Explicit On
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private lblDesc As System.Windows.Forms.Label
    Private btnClose As System.Windows.Forms.Button
    Private btnApply As System.Windows.Forms.Button
    Private colName As System.Windows.Forms.ColumnHeader
    Private colStatus As System.Windows.Forms.ColumnHeader
    Private colSName As System.Windows.Forms.ColumnHeader
    Private colStartup As System.Windows.Forms.ColumnHeader
    Private colDescription As System.Windows.Forms.ColumnHeader
    Private colGroup As System.Windows.Forms.ColumnHeader
    Private colDependencies As System.Windows.Forms.ColumnHeader
    Private colLogon As System.Windows.Forms.ColumnHeader
    Private colFile As System.Windows.Forms.ColumnHeader
    Private colClass As System.Windows.Forms.ColumnHeader
    Private colAggregate As System.Windows.Forms.ColumnHeader
    Private colErrorControl As System.Windows.Forms.ColumnHeader
    Private imageList1 As System.Windows.Forms.ImageList
    Public MainList As System.Windows.Forms.ListView
    Public DetailList As System.Windows.Forms.ListView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing
End Class
