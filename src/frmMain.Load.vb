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

    Public ReadOnly Property GeometryHandler As Geometry
        Get
            Return p_geometryHandler
        End Get
    End Property

    Public ReadOnly Property LanguageHandler As Language
        Get
            Return p_languageHandler
        End Get
    End Property

    Public ReadOnly Property SVGHandler As SVG
        Get
            Return p_SVGHandler
        End Get
    End Property

    Public ReadOnly Property ImportExportHandler As ImportExport
        Get
            Return p_importExportHandler
        End Get
    End Property

    ''' <summary>
    ''' While False, RefreshDisplay draws nothing, so a batch of control changes redraws once.
    ''' </summary>
    Public Property ReadyToDisplay As Boolean
        Get
            SyncLock p_statusLock
                Return p_readyToDisplay
            End SyncLock
        End Get
        Set(value As Boolean)
            SyncLock p_statusLock
                p_readyToDisplay = value
            End SyncLock
        End Set
    End Property

    ''' <summary>
    ''' The data folder beside the program, ending with a separator: callers append file names.
    ''' </summary>
    Public ReadOnly Property DataFolder As String
        Get
            Return p_dataFolder
        End Get
    End Property

    Public ReadOnly Property EmptyHTMLPage As String
        Get
            Return p_emptyHTMLPage
        End Get
    End Property

    ''' <summary>
    ''' The SVG of the current tab, written by RefreshDisplay and shown in the preview.
    ''' </summary>
    Public ReadOnly Property TempSVGPath As String
        Get
            Return p_tempSVGPath
        End Get
    End Property

#End Region

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim programFolder As String = My.Application.Info.DirectoryPath
        p_dataFolder = IO.Path.Combine(programFolder, "Data") & IO.Path.DirectorySeparatorChar
        p_geometryFolder = IO.Path.Combine(programFolder, "Geometry")
        p_geometryFolder03 = IO.Path.Combine(programFolder, "Geometry03")
        p_languageFolder = IO.Path.Combine(programFolder, "Language") & IO.Path.DirectorySeparatorChar
        p_emptyHTMLPage = p_dataFolder & "empty.html"
        p_tempSVGPath = IO.Path.Combine(Utility.GetApplicationPath(), "symbol.svg")
        p_digitList = CreateDigitList()
        keyUpTimer.Interval = 500

        CreateMenu()
        SVGPreview.CreateSVGPreviewControl()
        LanguageHandler.language = My.Settings.Language
        CreateHelp()
        LanguageHandler.LoadLanguages(p_languageFolder)
        CFormSetting.ExtractFormSettings()
        CFormSetting03.ExtractFormSettings()
        p_SVGHandler03.LoadPositionDictionary()
        SVGHandler.FontSize = My.Settings.FontSize
        GeometryHandler.LoadType(p_geometryFolder)
        GeometryHandler.LoadStructure(p_geometryFolder03)

        nmrSymbolMargin.Value = My.Settings.SymbolMargin
        nmrFontSize.Value = My.Settings.FontSize
        nmrVerticalTextSpacing.Value = CDec(My.Settings.TextFactor)
        nmrHorizontalMove.Value = CDec(My.Settings.TextLengthFactor)
        nmrVertikalFreitext.Value = CDec(My.Settings.VertikalFreitext)
        SetValues()
        SetValues52()
        nmrAddForm03.Value = My.Settings.MoreFormation
        SetChecked(e)
        UpdateScaleFactor(My.Settings.Scale)
        LanguageHandler.TranslateInterface()
        p_formCreated = True

        ReadyToDisplay = True
        tabEditors_SelectedIndexChanged(tabEditors, e)
    End Sub

    ''' <summary>
    ''' Draws what the selected tab shows into TempSVGPath and shows it in the preview.
    ''' </summary>
    Public Sub RefreshDisplay()
        If Not ReadyToDisplay Then Return
        SyncLock p_createLock
            Dim symbol As String
            If tabEditors.SelectedTab Is tabSymbolEditor Then
                symbol = SVGHandler.CreateSymbol()
            ElseIf tabEditors.SelectedTab Is tabRegl5200203 Then
                symbol = p_SVGHandler03.CreateSymbol()
            ElseIf tabEditors.SelectedTab Is tabPersBergUebersicht Then
                symbol = Personenbergung.CreateSymbol()
            ElseIf kartTabEditor.SelectedTab Is kartMilTab Then
                symbol = p_kartuschenHandler.CreateSymbol()
            ElseIf babsTab.SelectedTab Is babsFuehrungsTab Then
                symbol = p_kartuschenHandlerBABS.CreateSymbolFuehrung()
            ElseIf babsTab.SelectedTab Is babsNachrichtenTab Then
                symbol = p_kartuschenHandlerBABS.CreateSymbolNachrichten()
            Else
                symbol = p_kartuschenHandlerBABS.CreateSymbol()
            End If
            Utility.SaveFile(symbol, TempSVGPath)
            SVGPreview.NavigateSVGPreviewControl(TempSVGPath)
        End SyncLock
    End Sub

    ''' <summary>
    ''' The symbol editor's choices back to the first type, form and symbol, without hierarchy.
    ''' </summary>
    Private Sub SetValues()
        chkTarn.Checked = False
        If cmboType.Items.Count > 0 Then cmboType.SelectedIndex = 0
        If cmboForm.Items.Count > 0 Then cmboForm.SelectedIndex = 0
        If cmboSymbol.Items.Count > 0 Then cmboSymbol.SelectedIndex = 0
        If cmboHierarchy.Items.Count > 0 Then cmboHierarchy.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The formation editor's choices back to the first structure and symbol, without condition,
    ''' staff or logistics formation.
    ''' </summary>
    Private Sub SetValues52()
        If cmboStructure03.Items.Count > 0 Then cmboStructure03.SelectedIndex = 0
        If cmboSymbol03.Items.Count > 0 Then cmboSymbol03.SelectedIndex = 0
        If cmboCondition03.Items.Count > 0 Then cmboCondition03.SelectedIndex = 0
        chkStabFo03.Checked = False
        chkLogFo03.Checked = False
    End Sub

    ''' <summary>
    ''' Checks the Languages, Scale and Date format menu items that the saved settings name.
    ''' </summary>
    Private Sub SetChecked(ByVal e As EventArgs)
        Dim oMenu As ToolStripMenuItem = CType(Me.MainMenuStrip.Items("mnuSettings"), ToolStripMenuItem)
        Dim saved As New Dictionary(Of String, String) From {{"mnuLanguages", My.Settings.Language}, {"mnuScale", My.Settings.Scale}, {"mnuDateFormat", My.Settings.DateFormat}}
        For Each subMenu As KeyValuePair(Of String, String) In saved
            For Each oMenuChild As ToolStripMenuItem In CType(oMenu.DropDownItems(subMenu.Key), ToolStripMenuItem).DropDownItems
                oMenuChild.Checked = (oMenuChild.Name = subMenu.Value)
            Next
        Next
    End Sub

    Private Sub cmboType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmboType.SelectedIndexChanged
        Dim isReady As Boolean = ReadyToDisplay
        ReadyToDisplay = False
        GeometryHandler.LoadForm(DirectCast(cmboType.SelectedItem, ComboItem).Value)
        If cmboForm.Items.Count > 0 Then cmboForm.SelectedIndex = 0
        ReadyToDisplay = isReady
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' The two editors' scale fields, and the symbol margin and formation count, lie at the same
    ''' places: the entered editor's show. Its form is loaded again, so its colour, colour buttons
    ''' and overview are its own.
    ''' </summary>
    Private Sub tabEditors_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabEditors.SelectedIndexChanged, kartTabEditor.SelectedIndexChanged, babsTab.SelectedIndexChanged
        UpdateReglButton()
        Dim symbolEditor As Boolean = tabEditors.SelectedTab Is tabSymbolEditor
        If symbolEditor OrElse tabEditors.SelectedTab Is tabRegl5200203 Then
            For Each control As Control In {scaleBar, txtFactor, nmrSymbolMargin, lblSymbolMargin}
                control.Visible = symbolEditor
            Next
            For Each control As Control In {scaleBar03, txtFactor03, nmrAddForm03, lblNmrAddForm03}
                control.Visible = Not symbolEditor
            Next
        End If
        If symbolEditor Then
            cmboForm_SelectedIndexChanged(cmboForm, e)
        ElseIf tabEditors.SelectedTab Is tabRegl5200203 Then
            cmboForm03_SelectedIndexChanged(cmboForm03, e)
        Else
            RefreshDisplay()
        End If
    End Sub

End Class
