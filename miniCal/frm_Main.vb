' Declares part of the main form: its control fields, date and menu state fields, and key-template
' fields. The constructor builds the controls, and Dispose releases the component container before
' the base form cleans up.
Imports System.Drawing.Drawing2D
Imports Microsoft.WindowsCE.Forms

Imports Resco.Controls.AdvancedList
Imports Resco.Controls.DetailView

Imports cylaRia.int

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Private mnuMain As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' WithEvents lets methods bind to this soft input panel's events through Handles clauses.
    ''' </summary>
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents advL_MenuSys As Resco.Controls.AdvancedList.AdvancedList
    Friend WithEvents lstImg24 As System.Windows.Forms.ImageList
    Friend WithEvents advData As Resco.Controls.AdvancedList.AdvancedList
    Friend WithEvents lstImg16 As System.Windows.Forms.ImageList
    Friend WithEvents pnlMenu As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cmdMonthUp As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents cmdMonthDown As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents cmdMonth As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents cmdToday As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents dvCategories As Resco.Controls.DetailView.DetailView
    Friend WithEvents cmdNew As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents cmdTask As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents cmdApp As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents cmdCategories As OpenNETCF.Windows.Forms.Button2
    Friend WithEvents imgBool As System.Windows.Forms.ImageList

#Region " Hilfs- & Systemvariablen"
    '-----------------------------------------------------------
    ' Global
    '-----------------------------------------------------------
    Private iHeight As Integer = Me.Height
    Private wkMenuIndex As frm_Main.MenuType

    ''' <summary>
    ''' This is set once, when the form object is created, so it keeps that moment and does not move
    ''' forward while the form stays open.
    ''' </summary>
    Private dtToday As Date = System.DateTime.Now
    Private swByToday As Boolean = True
    Private swLoaded As Boolean = False

    Private swCurrCat As String = ""

#End Region

#Region " KBD Events"
    '-----------------------------------------------------------
    ' Tastenkombinationen (KBD)
    '-----------------------------------------------------------
    Private tskTpl As Integer
    Private tskTplSel As Integer
    Private appTpl As Integer
    Private appTplSel As Integer
    Private evActiveEnabled As Object = False

#End Region

    ''' <summary>
    ''' Field initializers such as dtToday have already run when this body starts, before the
    ''' controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is skipped when it was never created, and it is disposed only on an
        ' explicit Dispose, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs whether or not disposing is True, so the base form always releases its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
