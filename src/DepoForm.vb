Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Data.SqlClient
Imports AngelORM
Imports RstConServisControl

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DepoForm
    Inherits DevExpress.XtraBars.TabForm

    ''' <summary>
    ''' Only the interface type is fixed here; because IContainer extends IDisposable, components
    ''' added to whatever container is assigned can be released together by disposing that
    ''' container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Every field below is declared WithEvents, so reassigning one detaches any Handles-clause
    ''' handlers from the old control and attaches them to the new instance.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents fisislemenu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents fisgerialmenu As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' In a TabForm, a TabFormPage displays a TabFormContentContainer as its body, so controls
    ''' placed in such a container are visible only while its page is selected.
    ''' </summary>
    Friend WithEvents TabFormContentContainer4 As DevExpress.XtraBars.TabFormContentContainer
    Friend WithEvents TabFormPage4 As DevExpress.XtraBars.TabFormPage
    Friend WithEvents SimpleButton14 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton15 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton16 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton17 As DevExpress.XtraEditors.SimpleButton
    ''' <summary>
    ''' A GridControl renders data through a view such as GridView6, and the GridColumn fields below
    ''' take effect only once they are in a view's Columns collection.
    ''' </summary>
    Friend WithEvents GridControl4 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView6 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn67 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn68 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn69 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn70 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn71 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn72 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn73 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn74 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn75 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn76 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn77 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn78 As DevExpress.XtraGrid.Columns.GridColumn
    ''' <summary>
    ''' A repository item is a shared editor definition, so grid columns reference it through their
    ''' ColumnEdit setting and one instance can serve several columns.
    ''' </summary>
    Friend WithEvents RepositoryItemImageComboBox13 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    ''' <summary>
    ''' The name starts with the dotless 'ı' character, which makes it a different identifier from
    ''' one spelled with an ASCII 'i'. Every reference must use the same character.
    ''' </summary>
    Friend WithEvents ımageCollection3 As DevExpress.Utils.ImageCollection
    Friend WithEvents malkabulyenimenu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents malkabuldegistirmenu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents malkabulsilmenu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents malkabulonaymenu As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' A PopupMenu lists links to bar items, and it appears only when code calls its ShowPopup
    ''' method or it is attached to a control as a context menu.
    ''' </summary>
    Friend WithEvents PopupMenu4 As DevExpress.XtraBars.PopupMenu
    Friend WithEvents malkabulfisgerialmenu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents malkabulfisetiketyaz As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents malkabulfisformyaz As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SimpleButton13 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents malkabulincelemenu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents onaylisteetiketyazdirmenu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem7 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents kalitekontrolmenu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem8 As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' A BarSubItem holds links to other bar items and opens them as a nested menu.
    ''' </summary>
    Friend WithEvents BarSubItem2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents etikettasarimmenu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents malkabultasarimmenu As DevExpress.XtraBars.BarButtonItem

End Class
