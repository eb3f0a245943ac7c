' Part of the main form that declares several of its controls, constants and path fields, and
' keeps the SVG preview fitted to the window. A finished drag resize reaches ResizeEnd, which
' places the preview in its rectangle with the configured margin and then redraws. A change of
' window state is sent through the same handler, once for each change.
Imports System.Threading
Imports System.Security.Permissions
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.Drawing.Printing
Imports System.Web


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events with Handles clauses.
    ''' </summary>
    Friend WithEvents lblCmboColorStyleBabs03 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRegl As System.Windows.Forms.ToolStripButton
    Friend WithEvents nmrAddForm03 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNmrAddForm03 As System.Windows.Forms.Label
    Friend WithEvents chkLogFo03 As System.Windows.Forms.CheckBox
    Friend WithEvents chkStabFo03 As System.Windows.Forms.CheckBox
    Friend WithEvents LineShapeLog As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShapeStab As Microsoft.VisualBasic.PowerPacks.LineShape

#Region "Constanten"
    Public Const SYMTAZ_GENERATOR_SEPARATOR As String = " "
    Public Const TARN_SUFFIX As String = "_TARN"
#End Region
#Region "Members"
    Private p_geometryFolder As String
    Private p_geometryFolder03 As String
    Private p_languageFolder As String
    Private p_digitList As List(Of Keys)
    Private ShapeContainer1 As Object
    Private p_tempSVGPath As String
    Private p_emptyHTMLPage As String
    Private p_dataFolder As String
#End Region

#Region "Windows Minimizing"
    ''' <summary>
    ''' Fits the preview to its background and redraws; Geometry calls it after a new symbol list.
    ''' </summary>
    Public Sub frmMain_ResizeEnd(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeEnd
        ' The preview is placed first, so the redraw below uses its new bounds.
        SVGPreview.SetSVGPreviewPosition(SVGPreview.SVGPreviewRectangle, My.Settings.SVGPreviewMargin)
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Maximising and restoring raise no ResizeEnd, so a change of the window state does its work.
    ''' </summary>
    Private Sub frmMain_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        ' A drag resize keeps the state Normal and is left to ResizeEnd, while going from Normal
        ' to Maximized passes this test once.
        If WindowState <> _oldState Then
            ' The state is stored before the call, so if the redraw raises SizeChanged again, it
            ' sees no change and does not repeat the work.
            _oldState = WindowState
            frmMain_ResizeEnd(sender, e)
        End If
    End Sub
#End Region

#Region "Calendar"
    Private calendar As MonthCalendar
    Private dateTextBox As TextBox

#End Region

#Region "HilfeDatei"
    ''' <summary>
    ''' The extension for a compiled HTML help file.
    ''' </summary>
    Private Const HELP_EXTENSION As String = ".chm"
#End Region


End Class
