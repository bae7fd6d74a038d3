' Declares the designer-managed pieces of a Windows Forms user control (toolbars, a map context
' menu with field-name and boundary toggles, a report layout and a map/table panel) together with
' the state it keeps between events. That state covers the selected job, zone map and boundary or
' job point, mouse-press flags, the current tab, a grid sort column and order, and the cell under
' the mouse with its tooltip. Field initializers run before the constructor body, which only calls
' InitializeComponent. Dispose releases the designer's component container before the base
' control.
Imports Alriria.CoreSamples
Imports Alriria.BlackBoxAPI
Imports Alriria.BlackBoxAPI.Client
Imports Alriria.BlackBoxAPI.Client.Api
Imports Alriria.BlackBoxAPI.Client.Client
Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo.MapDisplay.MapObjects
Imports MapDisplay
Imports System.ComponentModel
Imports Alriria.GPS.GPSDevices
Imports System.Drawing.Drawing2D
Imports SolriNo.ProductApplication
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports GeoAPI.Geometries
Imports NetTopologySuite.Features
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainView
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events whenever the field is
    ''' reassigned.
    ''' </summary>
    Friend WithEvents ReportLayout As SolriNo.ReportLayout
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents toolJob As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents miniToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents JobsByFieldOpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents MapViewContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MapViewMenuShowFieldNames As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapTablePanel As SolriNo.MapTablePanel
    Friend WithEvents MultiSelectButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents CreateNewButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents SamplePlanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoneMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConductivityMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransferSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapViewMenuShowWorkingBoundaries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapViewMenuShowFieldBoundaries As System.Windows.Forms.ToolStripMenuItem

    Dim SelectedJobDate As Date = New Date(1900, 1, 1)
    Public BoundaryAvailable As Boolean = False
    Dim TabsEnabled = True
    Dim CurrentTab = 0
    ''' <summary>
    ''' Nullable, so Nothing is distinct from point index 0.
    ''' </summary>
    Dim SelectedBoundaryPoint As Long? = Nothing
    Dim SelectedPointJobPoint As Long? = Nothing
    Dim MousePressDown As Boolean = False
    Dim MouseDoublePress As Boolean = False
    Public SelectedPointJob As JobDTO
    Public SelectedZoneMap As MapDTO
    Public CurrentOpenForm As UserControl = Nothing
    Public SelectedMapAfterImport As MapDTO
    Public SelectedJobAfterImport As JobDTO
    Dim sortedColumn As DataGridViewColumn
    Dim sortOrder As SortOrder
    ''' <summary>
    ''' Declared without As, these fields are Object and can hold Nothing as well as an index.
    ''' </summary>
    Dim hoverRowIndex = Nothing
    Dim hoverColumnIndex = Nothing
    ''' <summary>
    ''' One tooltip instance per control, reused for every hover.
    ''' </summary>
    Dim hoverTooltip As ToolTip = New ToolTip()

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally so the base control is disposed even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
