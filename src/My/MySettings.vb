Namespace My

    ''' <summary>
    ''' The program's settings: user-scoped values that the program writes are saved on exit; the
    ''' application-scoped ones name the data files and the tags of the SVG templates.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' The one shared instance behind Default. Synchronized makes access to it thread-safe, so
        ''' reads and writes from different threads don't interleave on the same value store. The
        ''' CType is needed because Synchronized is declared to return the base settings type.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)
        ''' <summary>
        ''' Becomes True once AutoSaveSettings is hooked to My.Application.Shutdown and is never
        ''' reset, so the handler is added at most once per run.
        ''' </summary>
        Private Shared addedHandler As Boolean
        ''' <summary>
        ''' Used only by Default, to guard the check and set of addedHandler.
        ''' </summary>
        Private Shared addedHandlerLockObject As New Object

        ''' <summary>
        ''' Runs on application shutdown, but only if Default has been read at least once, since
        ''' that is where the handler is added. SaveMySettingsOnExit is set to True in
        ''' MyApplication's constructor, so the save normally happens. It goes through the Save
        ''' override below, so the rewriting of values also happens on exit.
        ''' </summary>
        Private Shared Sub AutoSaveSettings(sender As Object, e As EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

        ''' <summary>
        ''' Mono writes a value that was only read, never set, as empty; setting each value again makes
        ''' it written as it is.
        ''' </summary>
        Public Overrides Sub Save()
            ' Reading PropertyValue and assigning it back leaves the value unchanged but goes
            ' through the setter, which marks the entry as changed. For example, Scale read as
            ' "auto" and never set is written back as "auto". Integer, Double and Boolean values
            ' pass through the same assignment as boxed objects.
            For Each value As Global.System.Configuration.SettingsPropertyValue In PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
            ' The base save must come after the loop, so that it writes the values the loop has
            ' just reassigned; calling it first would write them before they were marked.
            MyBase.Save()
        End Sub

        ''' <summary>
        ''' The shutdown handler is added here on first read, not in the constructor, so saving on
        ''' exit depends on Default being read at least once. The outer test avoids taking the lock
        ''' on every access. The inner test repeats it under the lock, so two threads arriving
        ''' together add the handler only once; otherwise Save would run twice on exit.
        ''' </summary>
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' User-scoped: the setter changes the in-memory value, and the Shutdown save keeps it per
        ''' user. The indexer key must match the property name exactly, because the base class looks
        ''' values up by that name and throws for an unknown one.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("de")>
        Public Property Language() As String
            Get
                ' The indexer returns Object, and CType turns it into a String. Every getter below
                ' follows this pattern with its own type. Without a saved value, this one yields
                ' "de".
                Return CType(Me("Language"), String)
            End Get
            Set(value As String)
                Me("Language") = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text rather than a number, so its default "auto" is a valid value of the
        ''' setting's own type. Code that reads it cannot assume the text parses as a number.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("auto")>
        Public Property Scale() As String
            Get
                Return CType(Me("Scale"), String)
            End Get
            Set(value As String)
                Me("Scale") = value
            End Set
        End Property

        ''' <summary>
        ''' A .NET custom date format: two-digit day, two-digit month and four-digit year, joined by
        ''' dots. For example, day 5 of month 3 comes out as 05.03 followed by the year.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("dd.MM.yyyy")>
        Public Property DateFormat() As String
            Get
                Return CType(Me("DateFormat"), String)
            End Get
            Set(value As String)
                Me("DateFormat") = value
            End Set
        End Property

        ''' <summary>
        ''' The default is held as the text "3" and converted to Integer by the settings
        ''' infrastructure when no saved value exists.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("3")>
        Public Property SymbolMargin() As Integer
            Get
                Return CType(Me("SymbolMargin"), Integer)
            End Get
            Set(value As Integer)
                Me("SymbolMargin") = value
            End Set
        End Property

        ''' <summary>
        ''' Integer with default 10. The setter stores any value it is given, so zero or negative
        ''' values are kept as they are.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("10")>
        Public Property FontSize() As Integer
            Get
                Return CType(Me("FontSize"), Integer)
            End Get
            Set(value As Integer)
                Me("FontSize") = value
            End Set
        End Property

        ''' <summary>
        ''' Double defaults are written with a dot and read culture-independently, so "0.8" becomes
        ''' 0.8 even under a culture that uses a comma as its decimal separator.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0.8")>
        Public Property TextFactor() As Double
            Get
                Return CType(Me("TextFactor"), Double)
            End Get
            Set(value As Double)
                Me("TextFactor") = value
            End Set
        End Property

        ''' <summary>
        ''' Default 1. As with TextFactor, the setter accepts any Double, including zero or a
        ''' negative number.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property TextLengthFactor() As Double
            Get
                Return CType(Me("TextLengthFactor"), Double)
            End Get
            Set(value As Double)
                Me("TextLengthFactor") = value
            End Set
        End Property

        ''' <summary>
        ''' Double with default 0. The indexer key repeats the property name letter for letter, so
        ''' renaming one without the other breaks the lookup.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property VertikalFreitext() As Double
            Get
                Return CType(Me("VertikalFreitext"), Double)
            End Get
            Set(value As Double)
                Me("VertikalFreitext") = value
            End Set
        End Property

        ''' <summary>
        ''' Integer with default 0. Nothing in this class limits its range.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property MoreFormation() As Integer
            Get
                Return CType(Me("MoreFormation"), Integer)
            End Get
            Set(value As Integer)
                Me("MoreFormation") = value
            End Set
        End Property

        ''' <summary>
        ''' The name begins in lower case, and the key string matches it exactly, case included.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property getXtranslate() As Double
            Get
                Return CType(Me("getXtranslate"), Double)
            End Get
            Set(value As Double)
                Me("getXtranslate") = value
            End Set
        End Property

        ''' <summary>
        ''' Application-scoped values have no setter, so program code can only read them. Each value
        ''' comes from the application's configuration or, failing that, from the default shown.
        ''' Here the default equals the key.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Ausgezogen")>
        Public ReadOnly Property Ausgezogen() As String
            Get
                Return CType(Me("Ausgezogen"), String)
            End Get
        End Property

        ''' <summary>
        ''' The default text again equals the key, so a missing configuration entry still yields
        ''' that name.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Gestrichelt")>
        Public ReadOnly Property Gestrichelt() As String
            Get
                Return CType(Me("Gestrichelt"), String)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the previous two, the key carries a Tag suffix that the default lacks, so the
        ''' value read is "StabGefechtsstand" and not the key.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("StabGefechtsstand")>
        Public ReadOnly Property StabGefechtsstandTag() As String
            Get
                Return CType(Me("StabGefechtsstandTag"), String)
            End Get
        End Property

        ''' <summary>
        ''' The default is again the key without its Tag suffix.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("StabGefechtsstandGestrichelt")>
        Public ReadOnly Property StabGefechtsstandGestricheltTag() As String
            Get
                Return CType(Me("StabGefechtsstandGestricheltTag"), String)
            End Get
        End Property

        ''' <summary>
        ''' Default "EndeHierarchiezeichen", the key without Tag.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("EndeHierarchiezeichen")>
        Public ReadOnly Property EndeHierarchiezeichenTag() As String
            Get
                Return CType(Me("EndeHierarchiezeichenTag"), String)
            End Get
        End Property

        ''' <summary>
        ''' The default "Stab" drops both the Tag and the 03 parts of the key.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Stab")>
        Public ReadOnly Property StabTag03() As String
            Get
                Return CType(Me("StabTag03"), String)
            End Get
        End Property

        ''' <summary>
        ''' Default "StabGeplant", again the key without Tag03.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("StabGeplant")>
        Public ReadOnly Property StabGeplantTag03() As String
            Get
                Return CType(Me("StabGeplantTag03"), String)
            End Get
        End Property

        ''' <summary>
        ''' This value and the five after it default to exactly their own key text.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("FormationAusgezogen")>
        Public ReadOnly Property FormationAusgezogen() As String
            Get
                Return CType(Me("FormationAusgezogen"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("FormationGestrichelt")>
        Public ReadOnly Property FormationGestrichelt() As String
            Get
                Return CType(Me("FormationGestrichelt"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("FormationStab")>
        Public ReadOnly Property FormationStab() As String
            Get
                Return CType(Me("FormationStab"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("FormationLogistik")>
        Public ReadOnly Property FormationLogistik() As String
            Get
                Return CType(Me("FormationLogistik"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("FormationSchattenAusgezogen")>
        Public ReadOnly Property FormationSchattenAusgezogen() As String
            Get
                Return CType(Me("FormationSchattenAusgezogen"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("FormationSchattenGestrichelt")>
        Public ReadOnly Property FormationSchattenGestrichelt() As String
            Get
                Return CType(Me("FormationSchattenGestrichelt"), String)
            End Get
        End Property

        ''' <summary>
        ''' Default "Beschaedigt", the key without Tag03.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Beschaedigt")>
        Public ReadOnly Property BeschaedigtTag03() As String
            Get
                Return CType(Me("BeschaedigtTag03"), String)
            End Get
        End Property

        ''' <summary>
        ''' Default "Zerstoert", the key without Tag03.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Zerstoert")>
        Public ReadOnly Property ZerstoertTag03() As String
            Get
                Return CType(Me("ZerstoertTag03"), String)
            End Get
        End Property

        ''' <summary>
        ''' "g" is the SVG group element name. It is held as a bare element name without angle
        ''' brackets, unlike the begin and end values below, which hold complete markup fragments.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("g")>
        Public ReadOnly Property GeometryTag() As String
            Get
                Return CType(Me("GeometryTag"), String)
            End Get
        End Property

        ''' <summary>
        ''' A single character, "_", by default.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("_")>
        Public ReadOnly Property PrefixSeparator() As String
            Get
                Return CType(Me("PrefixSeparator"), String)
            End Get
        End Property

        ''' <summary>
        ''' Holds only the start of an XML declaration, without attributes or the closing "?&gt;".
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("<?xml")>
        Public ReadOnly Property HeaderBeginTag() As String
            Get
                Return CType(Me("HeaderBeginTag"), String)
            End Get
        End Property

        ''' <summary>
        ''' HeaderEndTag and StyleEndTag both default to "&lt;/style&gt;", so the header span and
        ''' the style block end at the same text. Changing one in configuration does not change the
        ''' other.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("</style>")>
        Public ReadOnly Property HeaderEndTag() As String
            Get
                Return CType(Me("HeaderEndTag"), String)
            End Get
        End Property

        ''' <summary>
        ''' The doubled quotes are VB string escaping. The value is the opening style tag with
        ''' type="text/css" in ordinary double quotes, with its spacing and quoting exactly as
        ''' written.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("<style type=""text/css"">")>
        Public ReadOnly Property StyleBeginTag() As String
            Get
                Return CType(Me("StyleBeginTag"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("</style>")>
        Public ReadOnly Property StyleEndTag() As String
            Get
                Return CType(Me("StyleEndTag"), String)
            End Get
        End Property

        ''' <summary>
        ''' The closing tag of an SVG root element.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("</svg>")>
        Public ReadOnly Property SVGEndTag() As String
            Get
                Return CType(Me("SVGEndTag"), String)
            End Get
        End Property

        ''' <summary>
        ''' The begin and end values of an XML comment. The end value "--&gt;" closes any XML
        ''' comment, not only this one.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("<!-- Generator:")>
        Public ReadOnly Property OriginalGeneratorBeginTag() As String
            Get
                Return CType(Me("OriginalGeneratorBeginTag"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-->")>
        Public ReadOnly Property OriginalGeneratorEndTag() As String
            Get
                Return CType(Me("OriginalGeneratorEndTag"), String)
            End Get
        End Property

        ''' <summary>
        ''' The trailing space here and the leading space of the end value are part of the values.
        ''' Together the two enclose text in one XML comment that opens with "&lt;!--
        ''' SymTaZGenerator " and closes with " /SymTaZGenerator --&gt;".
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("<!-- SymTaZGenerator ")>
        Public ReadOnly Property SymTaZGeneratorBeginTag() As String
            Get
                Return CType(Me("SymTaZGeneratorBeginTag"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute(" /SymTaZGenerator -->")>
        Public ReadOnly Property SymTaZGeneratorEndTag() As String
            Get
                Return CType(Me("SymTaZGeneratorEndTag"), String)
            End Get
        End Property

        ''' <summary>
        ''' A bare element name, like GeometryTag.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("textarea")>
        Public ReadOnly Property TextareaTag() As String
            Get
                Return CType(Me("TextareaTag"), String)
            End Get
        End Property

        ''' <summary>
        ''' Only a file name, with no folder. Where it is looked for is decided by the code that
        ''' opens it.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("type.xml")>
        Public ReadOnly Property TypeLanguageFile() As String
            Get
                Return CType(Me("TypeLanguageFile"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("form.xml")>
        Public ReadOnly Property FormLanguageFile() As String
            Get
                Return CType(Me("FormLanguageFile"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("symbol.xml")>
        Public ReadOnly Property SymbolLanguageFile() As String
            Get
                Return CType(Me("SymbolLanguageFile"), String)
            End Get
        End Property

        ''' <summary>
        ''' From here on, the file names end in _03, except interface.xml, klassifizierung.xml and
        ''' compatibility.xml.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("structure_03.xml")>
        Public ReadOnly Property StructureLanguageFile03() As String
            Get
                Return CType(Me("StructureLanguageFile03"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("structuregroup_03.xml")>
        Public ReadOnly Property StructureGroupLanguageFile03() As String
            Get
                Return CType(Me("StructureGroupLanguageFile03"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("form_03.xml")>
        Public ReadOnly Property FormLanguageFile03() As String
            Get
                Return CType(Me("FormLanguageFile03"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("symbol_03.xml")>
        Public ReadOnly Property SymbolLanguageFile03() As String
            Get
                Return CType(Me("SymbolLanguageFile03"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("condition_03.xml")>
        Public ReadOnly Property ConditionLanguageFile03() As String
            Get
                Return CType(Me("ConditionLanguageFile03"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("colorstyle_03.xml")>
        Public ReadOnly Property ColorstyleLanguageFile03() As String
            Get
                Return CType(Me("ColorstyleLanguageFile03"), String)
            End Get
        End Property

        ''' <summary>
        ''' A second colour-style file beside colorstyle_03.xml. The two keys differ only by Babs.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("colorstyle_babs_03.xml")>
        Public ReadOnly Property ColorstyleBabsLanguageFile03() As String
            Get
                Return CType(Me("ColorstyleBabsLanguageFile03"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("cmboRTedge_03.xml")>
        Public ReadOnly Property CmboRTedgeLanguageFile03() As String
            Get
                Return CType(Me("CmboRTedgeLanguageFile03"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("interface.xml")>
        Public ReadOnly Property InterfaceLanguageFile() As String
            Get
                Return CType(Me("InterfaceLanguageFile"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("interface_complex_03.xml")>
        Public ReadOnly Property InterfaceComplexLangFile03() As String
            Get
                Return CType(Me("InterfaceComplexLangFile03"), String)
            End Get
        End Property

        ''' <summary>
        ''' The key begins in lower case and must be matched exactly.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("klassifizierung.xml")>
        Public ReadOnly Property klassifizierungLanguageFile() As String
            Get
                Return CType(Me("klassifizierungLanguageFile"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("text_positions_03.xml")>
        Public ReadOnly Property TextPositionsFile03() As String
            Get
                Return CType(Me("TextPositionsFile03"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("compatibility.xml")>
        Public ReadOnly Property CompatibilityFile() As String
            Get
                Return CType(Me("CompatibilityFile"), String)
            End Get
        End Property

        ''' <summary>
        ''' The Source dialog shows this name and ReglementBabsFile as documents in
        ''' frmMain.DataFolder. Only the file name is stored here.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Reglement_52_002_03.pdf")>
        Public ReadOnly Property Reglement5200203File() As String
            Get
                Return CType(Me("Reglement5200203File"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Reglement_BABS.pdf")>
        Public ReadOnly Property ReglementBabsFile() As String
            Get
                Return CType(Me("ReglementBabsFile"), String)
            End Get
        End Property

        ''' <summary>
        ''' The trailing underscore is part of the value.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("SymTaZ_Hilfe_")>
        Public ReadOnly Property HelpBaseName() As String
            Get
                Return CType(Me("HelpBaseName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("support@symtaz.example")>
        Public ReadOnly Property HelpMail() As String
            Get
                Return CType(Me("HelpMail"), String)
            End Get
        End Property

        ''' <summary>
        ''' Logger.Write joins this with My.Application.Info.DirectoryPath and appends to the
        ''' result. A rooted path here would replace the program folder, because Path.Combine drops
        ''' the first part when the second is rooted.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("SymTaZ.log")>
        Public ReadOnly Property LogFile() As String
            Get
                Return CType(Me("LogFile"), String)
            End Get
        End Property

        ''' <summary>
        ''' A file name only, with default "preview.svg".
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("preview.svg")>
        Public ReadOnly Property TempPreviewSVG() As String
            Get
                Return CType(Me("TempPreviewSVG"), String)
            End Get
        End Property

        ''' <summary>
        ''' Default 5, converted from text to Integer.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("5")>
        Public ReadOnly Property SVGPreviewMargin() As Integer
            Get
                Return CType(Me("SVGPreviewMargin"), Integer)
            End Get
        End Property

        ''' <summary>
        ''' Default 20, read-only like the other application-scoped values.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("20")>
        Public ReadOnly Property Explorer_Svg_Offset() As Integer
            Get
                Return CType(Me("Explorer_Svg_Offset"), Integer)
            End Get
        End Property

        ''' <summary>
        ''' Default 30. Changing it requires editing the configuration, since there is no setter.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("30")>
        Public ReadOnly Property TextBoxesMaxLength() As Integer
            Get
                Return CType(Me("TextBoxesMaxLength"), Integer)
            End Get
        End Property

        ''' <summary>
        ''' The default text "False" is converted to a Boolean, so the option is off unless
        ''' configuration says otherwise.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public ReadOnly Property WithActiveXWebBrowser() As Boolean
            Get
                Return CType(Me("WithActiveXWebBrowser"), Boolean)
            End Get
        End Property

        ''' <summary>
        ''' The default is an XML-serialized list that the settings infrastructure turns into a
        ''' StringCollection with five entries: rect, circle, ellipse, polygon and path, which are
        ''' SVG shape element names. Adding an entry in configuration means editing that XML list.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?><ArrayOfString xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""><string>rect</string><string>circle</string><string>ellipse</string><string>polygon</string><string>path</string></ArrayOfString>")>
        Public ReadOnly Property BackColorForm() As Global.System.Collections.Specialized.StringCollection
            Get
                ' ReadOnly only blocks assigning a new collection through this property. It says
                ' nothing about changing the entries of the collection returned.
                Return CType(Me("BackColorForm"), Global.System.Collections.Specialized.StringCollection)
            End Get
        End Property

    End Class

End Namespace
