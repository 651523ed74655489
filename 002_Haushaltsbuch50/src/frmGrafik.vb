' Part of a Windows Forms class that declares the form's controls and menu items, releases its
' component container, and holds fields for checked states and print layout. The controls are
' declared WithEvents, so methods of this class can handle their events through Handles clauses.
' The remaining fields start at their type defaults until other members of the class assign them.
Imports Haushaltsbuch_5._0.Globals
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports Haushaltsbuch_5._0.GlobalDefinitions
Partial Public Class frmGrafik
	Inherits System.Windows.Forms.Form

	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The components container stays Nothing when no non-visual components are added, so the
		' check avoids a NullReferenceException. Managed objects are released only on explicit
		' disposal.
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		' Runs on both paths so the base Form can release its window handle and child controls.
		MyBase.Dispose(disposing)
	End Sub

	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Friend makes each control reachable from other code in the same assembly, not only from this
	''' form.
	''' </summary>
	Friend WithEvents picGrafik As System.Windows.Forms.PictureBox
	Friend WithEvents lblUeberWaehr4 As System.Windows.Forms.Label
	Friend WithEvents lblUeberWaehr3 As System.Windows.Forms.Label
	Friend WithEvents lblUeberWaehr2 As System.Windows.Forms.Label
	Friend WithEvents lblUeberWaehr1 As System.Windows.Forms.Label
	Friend WithEvents lblAusVar As System.Windows.Forms.Label
	Friend WithEvents lblUebersch As System.Windows.Forms.Label
	Friend WithEvents lblAusFix As System.Windows.Forms.Label
	Friend WithEvents lblEin As System.Windows.Forms.Label
	Friend WithEvents lblMonJahr As System.Windows.Forms.Label
	Friend WithEvents grpUebersicht As System.Windows.Forms.GroupBox
	Friend WithEvents lblGrafAusVar As System.Windows.Forms.Label
	Friend WithEvents lblGrafAusFix As System.Windows.Forms.Label
	Friend WithEvents lblGrafEin As System.Windows.Forms.Label
	Friend WithEvents grpDiagrAusw As System.Windows.Forms.GroupBox
	Friend WithEvents rdbAusgVar As System.Windows.Forms.RadioButton
	Friend WithEvents rdbAusgFix As System.Windows.Forms.RadioButton
	Friend WithEvents rdbEinnahmen As System.Windows.Forms.RadioButton
	Friend WithEvents lstKateg As System.Windows.Forms.CheckedListBox
	Friend WithEvents cmdSelekt As System.Windows.Forms.Button
	Friend WithEvents dlgPrintGrafik As System.Windows.Forms.PrintDialog
	Friend WithEvents mnuGrafik As System.Windows.Forms.MenuStrip
	Friend WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuDrucken As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuBeenden As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuExtras As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuAnsicht As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuMonat As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuAusgabenMon As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuOptionen As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuJahr As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuAusgabenJahr As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuEntwicklung As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuKategorien As System.Windows.Forms.ToolStripMenuItem

	#Region "--- Lokale Variable ---"
	''' <summary>
	''' These arrays have no bounds, so each is Nothing until it is sized with ReDim or assigned.
	''' </summary>
	Private CheckedListeEntwEin(), CheckedListeEntwAusFix(), CheckedListeEntwAusVar() As Boolean
	#End Region

#Region "--- Lokale Variable (Drucken) ---"
	''' <summary>
	''' Single fields default to 0.0 until computed, so any layout math that uses them first would
	''' work with zero heights.
	''' </summary>
	Private RelKopfHoehe As Single
	Private ZeilenAbstMittel_Fett, ZeilenAbstMittel As Single
	Private Breite, Hoehe, RandLinks, RandRechts, RandOben, RandUnten As Integer
	''' <summary>
	''' Rectangle is a structure, so these fields default to an empty rectangle at (0, 0) rather
	''' than Nothing.
	''' </summary>
	Private Rahmen_Kopf, Rahmen_Zusammenfassung, Rahmen_DiagrGross, Rahmen_DiagrKlein, Rahmen_DiagrKleinOben As Rectangle
	''' <summary>
	''' The Font, SolidBrush and Pen fields below start as Nothing; as GDI+ objects they implement
	''' IDisposable.
	''' </summary>
	Private DruckFontGross, DruckFontGross_Fett, DruckFontMittel, DruckFontMittel_Fett, DruckFontKlein As Font
	Private Brush_Schwarz, Brush_Grau, Brush_Rot, Brush_Weiss As SolidBrush
	Private Pen_Schwarz, Pen_Grau As Pen
	''' <summary>
	''' An Integer field that defaults to 0 until it is assigned.
	''' </summary>
	Private LetzterMenuPunkt As Integer
#End Region
End Class
