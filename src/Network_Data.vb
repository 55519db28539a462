' Declares the designer-managed half of a Windows Forms form: a DataSet, a DataTable and its
' columns, a DataGridView with text columns, buttons, toolstrip buttons, timers, labels, property
' text boxes, a combo box and a context menu. It also holds form-level state for drag operations
' and timer counting, a few string constants, and a PrintDocument with a preview dialog. Controls
' are declared WithEvents, so handlers elsewhere in the partial class can attach to them through
' Handles clauses. Disposal releases the components container before the base form.
#Region " Importazioni "
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Drawing.Printing
Imports RaldeRix.Network_Software.Labels
Imports Pribero.Fenix.FX15.Net
#End Region

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Network_Data
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components container
        ' throws, so the form's window handle and child controls are still released.
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' must not be touched. The container is also Nothing when the designer created no
            ' components that need it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call must come last, after this form's own resources, because Form.Dispose
            ' tears down the handle and child controls that the components may still reference.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents on a DataSet and its DataTable lets table and row events be handled with Handles
    ''' clauses, the same way as control events.
    ''' </summary>
    Friend WithEvents Router As System.Data.DataSet
    Friend WithEvents Device As System.Data.DataTable
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn3 As System.Data.DataColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents Button9 As System.Windows.Forms.Button
    ''' <summary>
    ''' Each of the three timers runs its Tick event on the UI thread. Handlers can therefore update
    ''' the grid and labels directly, without Invoke.
    ''' </summary>
    Friend WithEvents TimerReadEntry As System.Windows.Forms.Timer
    Friend WithEvents TimerLamp As System.Windows.Forms.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DataColumn8 As System.Data.DataColumn
    Friend WithEvents DataColumn9 As System.Data.DataColumn
    Friend WithEvents DataColumn10 As System.Data.DataColumn
    ''' <summary>
    ''' Columns 92 to 120 are DataGridViewTextBoxColumn fields. Their header and display order come
    ''' from the designer setup, not from the order of these declarations.
    ''' </summary>
    Friend WithEvents Data1 As System.Windows.Forms.DataGridView
    Friend WithEvents TimerRead As System.Windows.Forms.Timer
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents DataColumn4 As System.Data.DataColumn
    Friend WithEvents DataColumn11 As System.Data.DataColumn
    Friend WithEvents DataColumn12 As System.Data.DataColumn
    Friend WithEvents DataColumn13 As System.Data.DataColumn
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DataColumn14 As System.Data.DataColumn
    Friend WithEvents DataColumn15 As System.Data.DataColumn
    Friend WithEvents DataColumn16 As System.Data.DataColumn
    Friend WithEvents DataColumn17 As System.Data.DataColumn
    Friend WithEvents DataColumn18 As System.Data.DataColumn
    Friend WithEvents DataColumn19 As System.Data.DataColumn
    Friend WithEvents DataColumn20 As System.Data.DataColumn
    Friend WithEvents DataColumn21 As System.Data.DataColumn
    Friend WithEvents DataColumn22 As System.Data.DataColumn
    Friend WithEvents DataColumn23 As System.Data.DataColumn
    Friend WithEvents DataColumn24 As System.Data.DataColumn
    Friend WithEvents DataColumn25 As System.Data.DataColumn
    Friend WithEvents DataColumn26 As System.Data.DataColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents property_name As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents property_time As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Property_ZoneName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents property_Address As System.Windows.Forms.TextBox
    Friend WithEvents DataColumn27 As System.Data.DataColumn
    Friend WithEvents DataColumn28 As System.Data.DataColumn
    Friend WithEvents DataColumn29 As System.Data.DataColumn
    Friend WithEvents DataColumn30 As System.Data.DataColumn
    Friend WithEvents DataColumn31 As System.Data.DataColumn
    Friend WithEvents DataColumn32 As System.Data.DataColumn
    Friend WithEvents s9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents s10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AddressMaster As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AccessPoint As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimeTXAccessPoint As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newS3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newS4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newS5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newS6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newS7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newS8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newS9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newS10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newAccessPoint As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newTXAccessPoint As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents newAddressMaster As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents na1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents na2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents na3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents na4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents na5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents na6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents na7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents na8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents na9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents na10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Modificato As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataColumn56 As System.Data.DataColumn
    ''' <summary>
    ''' The menu_ items are ToolStripMenuItem fields, declared here in an order unrelated to their
    ''' numbering.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menu_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu_6 As System.Windows.Forms.ToolStripMenuItem

#Region " Variabili Form1 "
    ' Indice del trascinamento
    Dim trascinato As Integer
    ' Rettangolo del trascinamento
    Dim dragBoxFromMouseDown As Rectangle
    ''' <summary>
    ''' Rectangle is a value type, so before it is assigned this field is Rectangle.Empty at origin
    ''' with zero size. A Contains test against it then fails for most points.
    ''' </summary>
    Dim dragBoxFromMouseDown2 As Rectangle
    ' offset del rettangolo posteriore al click del mouse
    Dim screenOffset As Point
    ''' <summary>
    ''' Class-level Dim fields are Private, so these counters and flags are visible only inside this
    ''' form. Integers start at 0 and Booleans start at False until the code assigns them.
    ''' </summary>
    Dim Search As Integer
    Dim FromTree As Boolean
    ' Contatore per la durata del timer per la ricerca
    Dim timerNew As Integer
    ''' <summary>
    ''' PreviousCounter keeps a counter value between calls. A value of 0 cannot be told apart from
    ''' one that was never set.
    ''' </summary>
    Dim PreviousCounter As Integer
#End Region

    ''' <summary>
    ''' These Const strings are fixed at compile time. Code that compares against them must match
    ''' the exact spelling and case, because VB's default Option Compare Binary makes string
    ''' equality case-sensitive.
    ''' </summary>
    Const STR_SLAVE As String = "Slave"
    Const STR_ZONE As String = "Idronic Zone"
    Const STR_MASTER As String = "Master"
    Const STR_EMPTY As String = ""

#Region " Stampa su Foglio o su Stampante "

    ''' <summary>
    ''' Printer is WithEvents, so its PrintPage and related events can be bound with Handles. Each
    ''' PrintPage call draws one page, and setting HasMorePages to True asks for another.
    ''' </summary>
    Friend WithEvents Printer As PrintDocument
    ''' <summary>
    ''' PrinterPreview is declared without WithEvents. Its events can only be wired with AddHandler,
    ''' and it must be assigned a PrintDocument before ShowDialog can render anything.
    ''' </summary>
    Dim PrinterPreview As System.Windows.Forms.PrintPreviewDialog

#End Region

End Class
