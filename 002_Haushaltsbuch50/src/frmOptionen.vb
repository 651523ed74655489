' Declares part of an options dialog form with several tab pages, a category list box and a
' currency combo box, plus form-level working fields that persist between its event handlers. The
' constructor creates the controls through InitializeComponent, and Dispose releases the component
' container before the base form cleans itself up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOptionen
    Inherits System.Windows.Forms.Form

    Dim IndexKateg As Integer
    Dim TempStandardEinst As StEinst
    Dim TempWaehrung() As Waehr
    Friend WithEvents chkSpaltBreiteSpeichern As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSpaltenBreiteZurueck As System.Windows.Forms.Button
    ''' <summary>
    ''' The initializer runs on construction, so this field starts as an empty table with no columns
    ''' rather than Nothing.
    ''' </summary>
    Dim TempTabPunkte As DataTable = New DataTable
    Friend WithEvents cmdKatAendern As System.Windows.Forms.Button
    Friend WithEvents tabEinkListe As System.Windows.Forms.TabPage
    Friend WithEvents cmdEinkListeArtikelSpeichernZurueck As System.Windows.Forms.Button
    Friend WithEvents cmdEinkListeRhfZurueck As System.Windows.Forms.Button
    Friend WithEvents chkEinkListeArtikelSpeichern As System.Windows.Forms.CheckBox
    Friend WithEvents chkEinkListeRhfSpeichern As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These flags start False because field initializers run before the body of New.
    ''' </summary>
    Dim SpaltenBreite_Reset As Boolean = False
    Dim EinkListeRhf_Reset As Boolean = False
    Friend WithEvents grpEinAusgFix As System.Windows.Forms.GroupBox
    Friend WithEvents cmdEinAusFixSpeichernVerw As System.Windows.Forms.Button
    Friend WithEvents chkEinnahmenSpeichern As System.Windows.Forms.CheckBox
    Friend WithEvents chkAusgFixSpeichern As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefSpeichern As System.Windows.Forms.CheckBox
    Dim EinkListeArt_Reset As Boolean = False

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabKateg As System.Windows.Forms.TabPage
    Friend WithEvents rdbAusVar As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAusFix As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents lstKateg As System.Windows.Forms.ListBox
    Friend WithEvents lstUntKat As System.Windows.Forms.ListBox
    Friend WithEvents txtKateg As System.Windows.Forms.TextBox
    Friend WithEvents cmdKatHinzfg As System.Windows.Forms.Button
    Friend WithEvents cmdKatEntf As System.Windows.Forms.Button
    Friend WithEvents txtUntkat As System.Windows.Forms.TextBox
    Friend WithEvents rdbEin As System.Windows.Forms.RadioButton
    Friend WithEvents grpKateg As System.Windows.Forms.GroupBox
    Friend WithEvents tabOptionen As System.Windows.Forms.TabControl
    Friend WithEvents tabWaehr As System.Windows.Forms.TabPage
    Friend WithEvents cmbWaehrStdWaehr As System.Windows.Forms.ComboBox
    Friend WithEvents grpWaehr As System.Windows.Forms.GroupBox
    Friend WithEvents txtWaehrName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

    ''' <summary>
    ''' Every WithEvents control field stays Nothing until InitializeComponent assigns it, so
    ''' handlers that touch controls only work after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, which is an explicit
        ' Dispose call; during finalization they are skipped.
        If disposing Then
            ' The container can still be Nothing if no component was ever added to it, so this
            ' test avoids a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether or not disposing is True, so the form's own handle is always
        ' released.
        MyBase.Dispose(disposing)
    End Sub

End Class
