' Declares part of the main ribbon window's state: menu items, two configuration objects, an
' indexer flag and four background workers, with the Imports letting BackgroundWorker be named
' unqualified.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BarButtonItemActivityFullCheck As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenu1 As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup6 As DevExpress.XtraBars.Ribbon.RibbonPageGroup

    Private config As Items.Configuration
    Public configOI As OI.Config
    ''' <summary>
    ''' Starts as False, the Visual Basic default for Boolean fields.
    ''' </summary>
    Public disableindexer As Boolean

    ''' <summary>
    ''' One declaration gives all three variables the BackgroundWorker type, and WithEvents lets
    ''' Handles clauses bind to their events.
    ''' </summary>
    Friend WithEvents bwFileIndexer, bwFileWorker1, bwRestoreEntries As BackgroundWorker
    Friend WithEvents bwFileWorkerHummel As BackgroundWorker

End Class
