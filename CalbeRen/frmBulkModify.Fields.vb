' Declares the form's shared state fields, builds its controls on construction, and on disposal
' releases designer components before disposing the base form.
Partial Public Class frmBulkModify
    Inherits System.Windows.Forms.Form

    Public BulkModifyTemplates As New List(Of BulkModifyTemplate)
    Private dtGroups As New DataTable
    Private otherTemplates As New Hashtable
    Private validationErrors As Integer = 0
    Private okClicked As Boolean = False
    Private countryCodes As New Hashtable
    Private primaryGrpList As New Dictionary(Of String, String)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Skips component disposal during finalization, when disposing is False, or when no
            ' components were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
