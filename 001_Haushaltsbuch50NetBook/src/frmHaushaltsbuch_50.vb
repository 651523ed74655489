' Declares the control fields of a Windows Forms form (a tab control with three pages, combo
' boxes, text boxes, labels, buttons, two data grids and menus) and manages its lifetime. The
' constructor builds the controls through InitializeComponent, and Dispose releases the components
' container before the base form cleans up.
Partial Public Class frmHaushaltsbuch_50
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in this class handle these controls' events with Handles clauses.
    ''' </summary>
    Friend WithEvents tabTabelle As System.Windows.Forms.TabControl
    Friend WithEvents tabEinnahmen As System.Windows.Forms.TabPage
    Friend WithEvents tabAusgabenFix As System.Windows.Forms.TabPage
    Friend WithEvents tabAusgabenVariabel As System.Windows.Forms.TabPage
    Friend WithEvents rdbAusFix As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAusVar As System.Windows.Forms.RadioButton
    Friend WithEvents cmbEinKat As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEinUntKat As System.Windows.Forms.ComboBox
    Friend WithEvents txtEinBetrag As System.Windows.Forms.TextBox
    Friend WithEvents cmbAusKat As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAusUntKat As System.Windows.Forms.ComboBox
    Friend WithEvents txtAusBetrag As System.Windows.Forms.TextBox
    Friend WithEvents lblGesEin As System.Windows.Forms.Label
    Friend WithEvents lblGesUebersch As System.Windows.Forms.Label
    Friend WithEvents lblGesWaehr3 As System.Windows.Forms.Label
    Friend WithEvents lblGesWaehr2 As System.Windows.Forms.Label
    Friend WithEvents lblGesWaehr1 As System.Windows.Forms.Label
    Friend WithEvents lblEinWaehr As System.Windows.Forms.Label
    Friend WithEvents lblAusWaehr As System.Windows.Forms.Label
    Friend WithEvents cmdTabAusFixEntf As System.Windows.Forms.Button
    Friend WithEvents lblTabAusVarWaehr2 As System.Windows.Forms.Label
    Friend WithEvents lblTabAusVarWaehr1 As System.Windows.Forms.Label
    Friend WithEvents lblTabAusVarSumme As System.Windows.Forms.Label
    Friend WithEvents lblTabAusVarZwischenSumme As System.Windows.Forms.Label
    Friend WithEvents cmdTabAusVarEntf As System.Windows.Forms.Button
    Friend WithEvents grdAusVar As System.Windows.Forms.DataGridView
    Friend WithEvents grdPunkteKonten As System.Windows.Forms.DataGridView
    Friend WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuConMonatlich As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConBenutzer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConEntfernen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents cmdTabAusVarAend As System.Windows.Forms.Button

    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until an array is assigned and must be checked
    ''' before it is indexed.
    ''' </summary>
    Dim SelZeilen() As Integer

    ''' <summary>
    ''' InitializeComponent must run first, because every control field is Nothing until it has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, the call comes from the finalizer, so managed objects such as
        ' the container are left alone.
        If disposing Then
            ' components can be Nothing if no component was ever added to the container.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs whether or not disposing is True, so the base form always releases its window
        ' handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
