Imports System.ComponentModel
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Dim p_statusLock As New Object
    Dim p_scaleLock As New Object
    Dim p_createLock As New Object
    Dim p_factorLock As New Object

    Private p_formCreated As Boolean = False 'Flag ob Formular noch erzeugt werden musss

    ''' <summary>
    ''' A Forms timer raises Tick on the UI thread.
    ''' </summary>
    Private WithEvents keyUpTimer As New System.Windows.Forms.Timer

    'Handler von GUI Funktionen aus eigeben Modul/Klassen
    Private p_geometryHandler As New Geometry
    Private p_SVGHandler As New SVG
    Private p_SVGHandler03 As New SVG03
    Private p_kartuschenHandler As New Kartuschen
    Private p_kartuschenHandlerBABS As New KartuschenBABS
    Private p_personenbergung As New Personenbergung
    Private p_languageHandler As New Language
    Private p_importExportHandler As New ImportExport

    'Property, ob Daten dargestellt werden können
    Private p_readyToDisplay As Boolean = False

    ''' <summary>
    ''' Variable zum Zwischenspeichern des aktuellen Zustandes des Hauptfensters.
    ''' </summary>
    Private _oldState As FormWindowState = Me.WindowState

    Private drag As Boolean = False

    ''' <summary>
    ''' Field initializers, including the handlers and _oldState, run before InitializeComponent, so
    ''' _oldState holds the window state before designer settings apply.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Verwendete Ressourcen bereinigen.
    ''' </summary>
    ''' <param name="disposing">True, wenn verwaltete Ressourcen gelöscht werden sollen; andernfalls False.</param>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer adds no components; managed objects are
            ' only disposed when called with disposing True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base form is disposed in Finally so its window and controls are still released
            ' if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "Eigenschaften"

    ''' <summary>
    ''' Handler für Personenbergung
    ''' </summary>
    Public ReadOnly Property Personenbergung As Personenbergung
        Get
            Return p_personenbergung
        End Get
    End Property

#End Region

End Class
