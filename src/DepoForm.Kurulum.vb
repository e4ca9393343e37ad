' Constructs and disposes the tabbed form and declares its form-wide data holders: tables,
' datasets, an empty string, rc and a grid view, all created with each form instance.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraBars.Ribbon
Imports RstSystem
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports System.ComponentModel
Imports RstConServisControl
Imports DevExpress.Utils

Partial Public Class DepoForm
    Inherits DevExpress.XtraBars.TabForm

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer added no container parts; disposing is False
        ' during finalization, so managed objects are skipped then.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    Dim data1 As New DataTable
    Dim data2 As New DataTable
    Dim kmkdata As New DataTable
    Dim listedata As New DataSet
    Dim listedata2 As New DataSet
    Dim kullaniciyetki As String = ""
    ''' <summary>
    ''' WithEvents lets this class handle rc's events through Handles clauses.
    ''' </summary>
    Dim WithEvents rc As New ControlClass
    Dim GridView3view As New GridView

End Class
