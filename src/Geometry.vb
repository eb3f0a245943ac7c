' Fills the symbol editor's combo boxes from a folder of SVG files and keeps the parsed pieces of
' the chosen file for the rest of the program. Files are grouped by the text before the first
' PrefixSeparator: LoadType then LoadForm drive the first editor, and LoadStructure,
' LoadStructuregroup, then LoadForm03 drive the "03" editor. LoadGeometry or LoadGeometry03 splits
' the chosen file's top-level elements into named fragments and hierarchy, symbol and shadow
' dictionaries. It then sets the feature flags from the CFormSetting or CFormSetting03 lists and
' shows or hides controls on frmMain. Every step reads or writes frmMain controls directly, so it
' must run on the UI thread.
Imports System.Xml

Public Class Geometry

    ''' <summary>
    ''' Maps a geometry element's single attribute value to that element's OuterXml, for elements
    ''' that come before the end-of-hierarchy marker in the file last read by LoadGeometry. The map
    ''' is cleared and refilled on each load.
    ''' </summary>
    Dim p_hierarchyDict As New Dictionary(Of String, String)
    ''' <summary>
    ''' Holds the rest of the plain tagged elements of that file: those after the marker, or all of
    ''' them when the file has no marker. LoadSymbol, SearchSymbol and the base-colour search read
    ''' it.
    ''' </summary>
    Dim p_symbolDict As New Dictionary(Of String, String)
    ''' <summary>
    ''' Maps each file-name prefix to the full paths of its SVG files. LoadType fills it, and
    ''' LoadForm, GetPrefix and the black-default test in both geometry loaders read it.
    ''' </summary>
    Dim p_prefixDictionary As New Dictionary(Of String, List(Of String))

    'geometry 03
    Dim p_hierarchyDict03 As New Dictionary(Of String, String)
    ''' <summary>
    ''' Holds the shadow elements that LoadGeometry03 recognises by their tag minus its last three
    ''' characters. MoreFormationRight03, MoreFormationDown03 and MoreFormationDiag03 probe it for
    ''' fixed suffixes.
    ''' </summary>
    Dim p_moreFormationDict03 As New Dictionary(Of String, String)
    Dim p_symbolDict03 As New Dictionary(Of String, String)
    ''' <summary>
    ''' Maps a structure prefix to its SVG paths. LoadStructure fills it, and LoadStructuregroup,
    ''' GetPrefix03 and IsRegl03Prefix read it.
    ''' </summary>
    Dim p_structureDictionary03 As New Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' Maps a group key (the file name up to its second separator) to paths. Each
    ''' LoadStructuregroup call rebuilds it, so it only holds the groups of the structure chosen
    ''' last, and LoadForm03 can only find those.
    ''' </summary>
    Dim p_groupDictionary03 As New Dictionary(Of String, List(Of String))
    Dim p_conditionDict03 As New Dictionary(Of String, List(Of String))
    Dim p_colorstyleDict03 As New Dictionary(Of String, String)

    ''' <summary>
    ''' These flags start as True, so every optional control counts as available before the first
    ''' load. LoadGeometry overwrites the first editor's flags and LoadGeometry03 the "03" ones,
    ''' using the file name of the loaded SVG.
    ''' </summary>
    Dim p_bWithStabAndHierarchy As Boolean = True
    Dim p_bWithStab03 As Boolean = True
    Dim p_bWithHierarchy03 As Boolean = True
    Dim p_bWithDottedBorder As Boolean = True
    Dim p_bWithDottedBorder03 As Boolean = True
    Dim p_bWithTextBoxes As Boolean = True
    Dim p_bWithTarnCheckBox As Boolean = True
    Dim p_bWithTextBoxes03 As Boolean = True
    Dim p_bWithBackColor As Boolean = True
    Dim p_bWithBackColor03 As Boolean = True
    Dim p_bWithForeColor As Boolean = True
    Dim p_bWithForeColor03 As Boolean = True
    ''' <summary>
    ''' Stored for callers only; no code in this class reads these two values.
    ''' </summary>
    Dim p_foreColor As String = String.Empty
    Dim p_backColor As String = String.Empty
    ''' <summary>
    ''' Either the seven-character "#xxxxxx" stroke text found in the loaded symbols, "#000000" for
    ''' prefixes on the black-default list, or empty when neither applies.
    ''' </summary>
    Dim p_GeometryColor As String
    Dim p_GeometryColor03 As String

    ''' <summary>
    ''' Holds the header fragment cut out by ConvertHeaderToString, or empty when the begin or end
    ''' tag is missing.
    ''' </summary>
    Dim p_headerElement As String
    Dim p_headerElement03 As String

    ''' <summary>
    ''' Each of these holds the InnerXml of the element whose attribute matched a specific setting
    ''' tag. It is reset to empty at the start of each load, so it stays empty when the file lacks
    ''' that tag.
    ''' </summary>
    Dim p_linedStabElement As String
    Dim p_linedStabElement03 As String
    Dim p_dottedStabElement As String
    Dim p_dottedStabElement03 As String

    Dim p_dottedElement As String
    Dim p_dottedElement03 As String
    Dim p_beschaedigtElement03 As String
    Dim p_zerstoertElement03 As String
    Dim p_linedElement As String
    Dim p_linedElement03 As String
    ''' <summary>
    ''' Both are Nothing until the first LoadGeometry03. The Exist... checks still report False
    ''' then, because VB's = treats Nothing and an empty string as equal.
    ''' </summary>
    Dim p_Stabform03 As String
    Dim p_Logistikform03 As String
    Dim p_bwithPlanned03 As Boolean = True
    ''' <summary>
    ''' These auto-implemented private properties act as plain backing fields for the public With...
    ''' properties below. LoadGeometry03 sets them all.
    ''' </summary>
    Private Property p_bwithColorstyle03 As Boolean = True
    Private Property p_bwithColorstyleBabs03 As Boolean = True
    Private Property p_bwithCmboRTedge As Boolean = True
    Private Property p_bwithTxtLTedge As Boolean = True
    Private Property p_bwithTxtLT As Boolean = True
    Private Property p_bwithTxtLM As Boolean = True
    Private Property p_bwithTxtLB As Boolean = True
    Private Property p_bwithTxtLBedge As Boolean = True
    Private Property p_bwithTxtMT As Boolean = True
    Private Property p_bwithTxtMB As Boolean = True
    Private Property p_bwithTxtMunderB As Boolean = True
    Private Property p_bwithTxtRM As Boolean = True
    Private Property p_bwithTxtRB As Boolean = True
    Private Property p_bwithTxtRT As Boolean = True
    Private Property p_bwithTxtRBedge As Boolean = True
    Private Property p_bwithCondition As Boolean = True

    ''' <summary>
    ''' The public flag properties are simple wrappers. A value set by a caller only lasts until the
    ''' next LoadGeometry or LoadGeometry03 overwrites it, and the screen only changes once
    ''' adjustVisibilities or adjustVisibilities03 runs.
    ''' </summary>
    Public Property WithStabAndHierarchy() As Boolean
        Get
            Return p_bWithStabAndHierarchy
        End Get
        Set(ByVal bWithStabAndHierarchy As Boolean)
            p_bWithStabAndHierarchy = bWithStabAndHierarchy
        End Set
    End Property
    Public Property WithStab03() As Boolean
        Get
            Return p_bWithStab03
        End Get
        Set(ByVal bWithStabAndHierarchy As Boolean)
            p_bWithStab03 = bWithStabAndHierarchy
        End Set
    End Property
    Public Property WithHierarchy03() As Boolean
        Get
            Return p_bWithHierarchy03
        End Get
        Set(ByVal bWithHierarchy As Boolean)
            p_bWithHierarchy03 = bWithHierarchy
        End Set
    End Property
    Public Property WithDottedBorder() As Boolean
        Get
            Return p_bWithDottedBorder
        End Get
        Set(ByVal bWithDottedBorder As Boolean)
            p_bWithDottedBorder = bWithDottedBorder
        End Set
    End Property
    Public Property WithDottedBorder03() As Boolean
        Get
            Return p_bWithDottedBorder03
        End Get
        Set(ByVal bWithDottedBorder As Boolean)
            p_bWithDottedBorder03 = bWithDottedBorder
        End Set
    End Property
    Public Property WithTextBoxes() As Boolean
        Get
            Return p_bWithTextBoxes
        End Get
        Set(ByVal bWithTextBoxes As Boolean)
            p_bWithTextBoxes = bWithTextBoxes
        End Set
    End Property
    ''' <summary>
    ''' LoadGeometry sets this to True only for files whose name starts with "Badges", and
    ''' adjustVisibilities copies it to chkTarn's visibility.
    ''' </summary>
    Public Property WithTarnCheckBox() As Boolean
        Get
            Return p_bWithTarnCheckBox
        End Get
        Set(ByVal bWithTarnCheckBox As Boolean)
            p_bWithTarnCheckBox = bWithTarnCheckBox
        End Set
    End Property
    Public Property WithTextBoxes03() As Boolean
        Get
            Return p_bWithTextBoxes03
        End Get
        Set(ByVal bWithTextBoxes As Boolean)
            p_bWithTextBoxes03 = bWithTextBoxes
        End Set
    End Property
    Public Property WithBackColor() As Boolean
        Get
            Return p_bWithBackColor
        End Get
        Set(ByVal bWithColor As Boolean)
            p_bWithBackColor = bWithColor
        End Set
    End Property
    Public Property WithBackColor03() As Boolean
        Get
            Return p_bWithBackColor03
        End Get
        Set(ByVal bWithColor As Boolean)
            p_bWithBackColor03 = bWithColor
        End Set
    End Property
    Public Property WithForeColor() As Boolean
        Get
            Return p_bWithForeColor
        End Get
        Set(ByVal bWithColor As Boolean)
            p_bWithForeColor = bWithColor
        End Set
    End Property
    Public Property WithForeColor03() As Boolean
        Get
            Return p_bWithForeColor03
        End Get
        Set(ByVal bWithColor As Boolean)
            p_bWithForeColor03 = bWithColor
        End Set
    End Property
    Public Property ForeColor As String
        Get
            Return p_foreColor
        End Get
        Set(ByVal color As String)
            p_foreColor = color
        End Set
    End Property
    Public Property BackColor As String
        Get
            Return p_backColor
        End Get
        Set(ByVal color As String)
            p_backColor = color
        End Set
    End Property
    ''' <summary>
    ''' These read-only results are computed inside LoadGeometry or LoadGeometry03 and cannot be set
    ''' from outside; they describe the file loaded most recently.
    ''' </summary>
    Public ReadOnly Property GeometryColor() As String
        Get
            Return p_GeometryColor
        End Get
    End Property
    Public ReadOnly Property GeometryColor03() As String
        Get
            Return p_GeometryColor03
        End Get
    End Property
    Public ReadOnly Property Header() As String
        Get
            Return p_headerElement
        End Get
    End Property
    Public ReadOnly Property Header03() As String
        Get
            Return p_headerElement03
        End Get
    End Property
    Public ReadOnly Property LinedStab() As String
        Get
            Return p_linedStabElement
        End Get
    End Property
    Public ReadOnly Property LinedStab03() As String
        Get
            Return p_linedStabElement03
        End Get
    End Property
    Public ReadOnly Property DottedStab() As String
        Get
            Return p_dottedStabElement
        End Get
    End Property
    Public ReadOnly Property DottedStab03() As String
        Get
            Return p_dottedStabElement03
        End Get
    End Property
    Public ReadOnly Property Dotted() As String
        Get
            Return p_dottedElement
        End Get
    End Property
    Public ReadOnly Property Dotted03() As String
        Get
            Return p_dottedElement03
        End Get
    End Property
    ''' <summary>
    ''' These return the InnerXml of the elements matched by BeschaedigtTag03 and ZerstoertTag03
    ''' during the last LoadGeometry03, or empty.
    ''' </summary>
    Public ReadOnly Property Beschaedigt03() As String
        Get
            Return p_beschaedigtElement03
        End Get
    End Property
    Public ReadOnly Property Zerstoert03() As String
        Get
            Return p_zerstoertElement03
        End Get
    End Property
    Public ReadOnly Property Lined() As String
        Get
            Return p_linedElement
        End Get
    End Property
    Public ReadOnly Property Lined03() As String
        Get
            Return p_linedElement03
        End Get
    End Property
    Public ReadOnly Property Stabform03() As String
        Get
            Return p_Stabform03
        End Get
    End Property
    Public ReadOnly Property Logistikform03() As String
        Get
            Return p_Logistikform03
        End Get
    End Property
    Public Property WithPlanned03() As Boolean
        Get
            Return p_bwithPlanned03
        End Get
        Set(ByVal bWithPlanned As Boolean)
            p_bwithPlanned03 = bWithPlanned
        End Set
    End Property
    Public Property WithColorstyle03() As Boolean
        Get
            Return p_bwithColorstyle03
        End Get
        Set(ByVal bWithColorstyle As Boolean)
            p_bwithColorstyle03 = bWithColorstyle
        End Set
    End Property
    Public Property WithColorstyleBabs03() As Boolean
        Get
            Return p_bwithColorstyleBabs03
        End Get
        Set(ByVal bWithColorstyleBabs As Boolean)
            p_bwithColorstyleBabs03 = bWithColorstyleBabs
        End Set
    End Property
    Public Property WithCmboRTedge() As Boolean
        Get
            Return p_bwithCmboRTedge
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithCmboRTedge = bWith
        End Set
    End Property
    Public Property WithTxtLTedge() As Boolean
        Get
            Return p_bwithTxtLTedge
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithTxtLTedge = bWith
        End Set
    End Property
    Public Property WithTxtLT() As Boolean
        Get
            Return p_bwithTxtLT
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithTxtLT = bWith
        End Set
    End Property
    Public Property WithTxtLM() As Boolean
        Get
            Return p_bwithTxtLM
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithTxtLM = bWith
        End Set
    End Property
    Public Property WithTxtLB() As Boolean
        Get
            Return p_bwithTxtLB
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithTxtLB = bWith
        End Set
    End Property
    Public Property WithTxtLBedge() As Boolean
        Get
            Return p_bwithTxtLBedge
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithTxtLBedge = bWith
        End Set
    End Property
    Public Property WithTxtMT() As Boolean
        Get
            Return p_bwithTxtMT
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithTxtMT = bWith
        End Set
    End Property
    Public Property WithTxtMB() As Boolean
        Get
            Return p_bwithTxtMB
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithTxtMB = bWith
        End Set
    End Property
    Public Property WithTxtMunderB() As Boolean
        Get
            Return p_bwithTxtMunderB
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithTxtMunderB = bWith
        End Set
    End Property
    Public Property WithTxtRM() As Boolean
        Get
            Return p_bwithTxtRM
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithTxtRM = bWith
        End Set
    End Property
    Public Property WithTxtRB() As Boolean
        Get
            Return p_bwithTxtRB
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithTxtRB = bWith
        End Set
    End Property
    Public Property WithTxtRT() As Boolean
        Get
            Return p_bwithTxtRT
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithTxtRT = bWith
        End Set
    End Property
    Public Property WithTxtRBedge() As Boolean
        Get
            Return p_bwithTxtRBedge
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithTxtRBedge = bWith
        End Set
    End Property
    Public Property WithCondition03() As Boolean
        Get
            Return p_bwithCondition
        End Get
        Set(ByVal bWith As Boolean)
            p_bwithCondition = bWith
        End Set
    End Property
    ''' <summary>
    ''' Returns the stored OuterXml for a hierarchy tag, or an empty string for an unknown id, so
    ''' callers never get Nothing back for a missing key. A Nothing id still throws, because
    ''' Dictionary.ContainsKey rejects null keys.
    ''' </summary>
    Public Function GetHierarchyElement(ByVal id As String) As String
        Dim sElement As String = String.Empty
        If p_hierarchyDict.ContainsKey(id) Then
            sElement = p_hierarchyDict.Item(id)
        End If
        Return sElement
    End Function
    ''' <summary>
    ''' Same lookup against the symbol dictionary. The id is compared case-sensitively, exactly as
    ''' it was stored from the attribute text.
    ''' </summary>
    Public Function GetSymbolElement(ByVal id As String) As String
        Dim sElement As String = String.Empty
        If p_symbolDict.ContainsKey(id) Then
            sElement = p_symbolDict.Item(id)
        End If
        Return sElement
    End Function
    Public Function GetHierarchyElement03(ByVal id As String) As String
        Dim sElement As String = String.Empty
        If p_hierarchyDict03.ContainsKey(id) Then
            sElement = p_hierarchyDict03.Item(id)
        End If
        Return sElement
    End Function
    Public Function GetSymbolElement03(ByVal id As String) As String
        Dim sElement As String = String.Empty
        If p_symbolDict03.ContainsKey(id) Then
            sElement = p_symbolDict03.Item(id)
        End If
        Return sElement
    End Function
    Public Function GetMoreFormationElement03(ByVal id As String) As String
        Dim sElement As String = String.Empty
        If p_moreFormationDict03.ContainsKey(id) Then
            sElement = p_moreFormationDict03.Item(id)
        End If
        Return sElement
    End Function
    ''' <summary>
    ''' Returns True when the shadow element named FormationSchattenAusgezogen plus "r_1" was
    ''' loaded. The key lookup is case-sensitive, so the file's tag must match the setting's casing,
    ''' even though LoadGeometry03 compared it in lower case when storing.
    ''' </summary>
    Public Function MoreFormationRight03() As Boolean
        If p_moreFormationDict03.Count <> 0 And p_moreFormationDict03.ContainsKey(My.Settings.FormationSchattenAusgezogen & "r_1") Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same test as MoreFormationRight03, with the "u_1" suffix.
    ''' </summary>
    Public Function MoreFormationDown03() As Boolean
        If p_moreFormationDict03.Count <> 0 And p_moreFormationDict03.ContainsKey(My.Settings.FormationSchattenAusgezogen & "u_1") Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same test as MoreFormationRight03, with the "q_1" suffix.
    ''' </summary>
    Public Function MoreFormationDiag03() As Boolean
        If p_moreFormationDict03.Count <> 0 And p_moreFormationDict03.ContainsKey(My.Settings.FormationSchattenAusgezogen & "q_1") Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Returns True as soon as LoadGeometry03 stored any shadow element, whatever its suffix.
    ''' </summary>
    Public Function ExistMoreFormationElement03() As Boolean
        If p_moreFormationDict03.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Returns True only when LoadGeometry03 found a FormationLogistik element with non-empty inner
    ''' XML.
    ''' </summary>
    Public Function ExistLogFormation03() As Boolean
        If p_Logistikform03 = String.Empty Then
            Return False
        Else
            Return True
        End If
    End Function
    Public Function ExistStabFormation03() As Boolean
        If p_Stabform03 = String.Empty Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Scans the folder's top level for SVG files, groups their paths by name prefix into
    ''' p_prefixDictionary, and puts one combo item per distinct prefix into cmboType. It must run
    ''' before LoadForm, GetPrefix, or the black-default colour test can find anything. The inner
    ''' Try logs failures; the outer Finally always restores the cursor.
    ''' </summary>
    Public Sub LoadType(ByVal geometryFolder As String)
        frmMain.Cursor = Cursors.WaitCursor
        Try
            Dim cmbo As ComboBox
            Dim fullname As String
            Dim filename As String
            Dim files As String()
            Dim prefix As String
            Dim item As ComboItem
            Try
                ' Old prefixes are dropped first, so a file removed from the folder does not
                ' survive a rescan.
                p_prefixDictionary.Clear()
                cmbo = frmMain.cmboType
                files = System.IO.Directory.GetFiles(geometryFolder, "*.svg", System.IO.SearchOption.TopDirectoryOnly)
                cmbo.Items.Clear()
                ' The combo sorts its own items, so the order of GetFiles does not matter for
                ' display.
                cmbo.Sorted = True
                For Each fullname In files
                    filename = System.IO.Path.GetFileNameWithoutExtension(fullname)
                    ' Files whose name has no usable separator get an empty prefix and are skipped
                    ' entirely.
                    prefix = GetPrefixFromName(filename)
                    If Not String.IsNullOrEmpty(prefix) Then
                        ' Only the first file of a prefix creates the dictionary entry and its
                        ' combo item; later files just add their path. For example, files "A" sep
                        ' "x", "A" sep "y" and "B" sep "z" give two items, with lists of two paths
                        ' and one path.
                        If Not p_prefixDictionary.ContainsKey(prefix) Then
                            p_prefixDictionary.Add(prefix, New List(Of String))
                            item = New ComboItem()
                            item.id = prefix
                            item.Value = prefix
                            item.Translation = frmMain.LanguageHandler.GetTypeTranslation(prefix)
                            cmbo.Items.Add(item)
                        End If
                        p_prefixDictionary.Item(prefix).Add(fullname)
                    End If
                Next
                ' MaxDropDownItems rejects values below 1 in WinForms, so an empty folder leaves
                ' the old value in place.
                If frmMain.cmboType.Items.Count > 0 Then
                    cmbo.MaxDropDownItems = frmMain.cmboType.Items.Count
                End If
            Catch ex As Exception
                Logger.Write("Could not load type (prefix) files from '" & geometryFolder & "' folder : " & ex.Message, Logger.LEVEL.CRITICAL)
            End Try
        Finally
            frmMain.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Lists in cmboForm the files stored for one prefix, skipping the camouflage variants of the
    ''' "Badges" files. The prefix must have been registered by LoadType.
    ''' </summary>
    Public Sub LoadForm(ByVal myType As String)
        frmMain.Cursor = Cursors.WaitCursor
        Try
            Dim fullname As String
            Dim filename As String
            Dim cmbo As ComboBox
            ' The exception goes straight to the Catch below, where it is only logged. Because the
            ' combo is cleared later, an unknown prefix leaves cmboForm unchanged.
            If (String.IsNullOrEmpty(myType)) OrElse (Not p_prefixDictionary.ContainsKey(myType)) Then
                Throw New Exception("'" & myType & "' prefix does not exist")
            End If
            Dim forms As List(Of String) = p_prefixDictionary.Item(myType)
            Dim item As ComboItem

            cmbo = frmMain.cmboForm
            cmbo.Items.Clear()
            cmbo.Sorted = True
            For Each fullname In forms
                filename = System.IO.Path.GetFileNameWithoutExtension(fullname)
                ' The "Badges" start is matched case-sensitively, while TARN_SUFFIX is matched
                ' case-insensitively. Only files meeting both tests are hidden.
                If Not (filename.StartsWith("Badges") And filename.ToUpper.EndsWith(frmMain.TARN_SUFFIX.ToUpper())) Then
                    item = New ComboItem()
                    item.id = filename
                    ' The id carries the bare file name, used for translation and selection, and
                    ' Value carries the full path that LoadGeometry needs.
                    item.Value = fullname
                    item.Translation = frmMain.LanguageHandler.GetFormTranslation(filename)
                    cmbo.Items.Add(item)
                End If
            Next
            cmbo.MaxDropDownItems = frmMain.cmboForm.Items.Count
        Catch ex As Exception
            Logger.Write("Could not load geometry files : " & ex.Message, Logger.LEVEL.CRITICAL)
        Finally
            frmMain.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Returns the prefix of a file name only if LoadType saw it; otherwise it returns empty. For
    ''' example, a name whose text before the first separator is not a key in p_prefixDictionary
    ''' yields "".
    ''' </summary>
    Public Function GetPrefix(ByVal myForm As String) As String
        Dim res As String
        res = GetPrefixFromName(myForm)
        If Not p_prefixDictionary.ContainsKey(res) Then
            res = String.Empty
        End If
        Return res
    End Function
    ''' <summary>
    ''' Does for the "03" editor what LoadType does for the first one. It fills
    ''' p_structureDictionary03 and cmboStructure03 from the prefixes of the SVG files, and it must
    ''' run before LoadStructuregroup.
    ''' </summary>
    Public Sub LoadStructure(ByVal geometryFolder As String)
        frmMain.Cursor = Cursors.WaitCursor
        Try
            Dim cmbo As ComboBox
            Dim fullname As String
            Dim filename As String
            Dim files As String()
            Dim [structure] As String
            Dim item As ComboItem
            Try
                p_structureDictionary03.Clear()
                cmbo = frmMain.cmboStructure03
                files = System.IO.Directory.GetFiles(geometryFolder, "*.svg", System.IO.SearchOption.TopDirectoryOnly)
                cmbo.Items.Clear()
                cmbo.Sorted = True
                For Each fullname In files
                    filename = System.IO.Path.GetFileNameWithoutExtension(fullname)
                    [structure] = GetPrefixFromName(filename)
                    If Not String.IsNullOrEmpty([structure]) Then
                        If Not p_structureDictionary03.ContainsKey([structure]) Then
                            p_structureDictionary03.Add([structure], New List(Of String))
                            item = New ComboItem()
                            item.id = [structure]
                            item.Value = [structure]
                            item.Translation = frmMain.LanguageHandler.GetStructureTranslation([structure])
                            cmbo.Items.Add(item)
                        End If
                        p_structureDictionary03.Item([structure]).Add(fullname)
                    End If
                Next
                If frmMain.cmboStructure03.Items.Count > 0 Then
                    cmbo.MaxDropDownItems = frmMain.cmboStructure03.Items.Count
                End If
            Catch ex As Exception
                ' Logged failures leave the dictionary already cleared, but the combo is only
                ' emptied if the exception happens after that point.
                Logger.Write("Could not load structure (prefix) files from '" & geometryFolder & "' folder : " & ex.Message, Logger.LEVEL.CRITICAL)
            End Try
        Finally
            frmMain.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds cmboStructureGroup03 and p_groupDictionary03 from the files of one structure. Each
    ''' file is filed under its group key, so LoadForm03 can then list one group.
    ''' </summary>
    Public Sub LoadStructuregroup(ByVal myStructure As String)
        frmMain.Cursor = Cursors.WaitCursor
        Try
            Dim fullname As String
            Dim filename As String
            Dim cmbo As ComboBox
            If (String.IsNullOrEmpty(myStructure)) OrElse (Not p_structureDictionary03.ContainsKey(myStructure)) Then
                Throw New Exception("'" & myStructure & "' prefix does not exist")
            End If
            Dim forms As List(Of String) = p_structureDictionary03.Item(myStructure)
            Dim structuregroup As String
            Dim item As ComboItem

            cmbo = frmMain.cmboStructureGroup03
            cmbo.Items.Clear()
            cmbo.Sorted = True
            ' Clearing here ties the group dictionary to this one structure; groups of a structure
            ' chosen earlier are gone.
            p_groupDictionary03.Clear()
            For Each fullname In forms
                filename = System.IO.Path.GetFileNameWithoutExtension(fullname)
                ' The group key keeps the structure prefix, for example "S" sep "G" sep "name"
                ' gives "S" sep "G". A file with only one separator gets an empty key and is not
                ' listed.
                structuregroup = GetGroupFromName(filename)
                If Not String.IsNullOrEmpty(structuregroup) Then
                    If Not p_groupDictionary03.ContainsKey(structuregroup) Then
                        p_groupDictionary03.Add(structuregroup, New List(Of String))
                        item = New ComboItem()
                        item.id = structuregroup
                        item.Value = structuregroup
                        item.Translation = frmMain.LanguageHandler.GetStructuregroupTranslation(structuregroup)
                        cmbo.Items.Add(item)
                    End If
                    p_groupDictionary03.Item(structuregroup).Add(fullname)
                End If
            Next
            If frmMain.cmboStructureGroup03.Items.Count > 0 Then
                cmbo.MaxDropDownItems = frmMain.cmboStructureGroup03.Items.Count
            End If
            ' Exit Sub leaves the Try, but the Finally block still resets the cursor.
            Exit Sub
        Catch ex As Exception
            Logger.Write("Could not load geometry files : " & ex.Message, Logger.LEVEL.CRITICAL)
            Exit Sub
        Finally
            frmMain.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Lists the files of one group in cmboForm03, with the full path as Value. Unlike LoadForm it
    ''' applies no "Badges" filter, and the group must come from the last LoadStructuregroup call.
    ''' </summary>
    Public Sub LoadForm03(ByVal myGroup As String)
        frmMain.Cursor = Cursors.WaitCursor
        Try
            Dim fullname As String
            Dim filename As String
            Dim cmbo As ComboBox
            If (String.IsNullOrEmpty(myGroup)) OrElse (Not p_groupDictionary03.ContainsKey(myGroup)) Then
                Throw New Exception("'" & myGroup & "' prefix does not exist")
            End If
            Dim forms As List(Of String) = p_groupDictionary03.Item(myGroup)
            Dim item As ComboItem

            cmbo = frmMain.cmboForm03
            cmbo.Items.Clear()
            cmbo.Sorted = True
            For Each fullname In forms
                filename = System.IO.Path.GetFileNameWithoutExtension(fullname)
                item = New ComboItem()
                item.id = filename
                item.Value = fullname
                item.Translation = frmMain.LanguageHandler.GetForm03Translation(filename)
                cmbo.Items.Add(item)
            Next
            cmbo.MaxDropDownItems = frmMain.cmboForm03.Items.Count
        Catch ex As Exception
            Logger.Write("Could not load geometry03 files : " & ex.Message, Logger.LEVEL.CRITICAL)
        Finally
            frmMain.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Returns a name's prefix only when it is a known structure, otherwise empty.
    ''' </summary>
    Public Function GetPrefix03(ByVal myStructure As String) As String
        Dim res As String
        res = GetPrefixFromName(myStructure)
        If Not p_structureDictionary03.ContainsKey(res) Then
            res = String.Empty
        End If
        Return res
    End Function
    ''' <summary>
    ''' Parses one SVG file for the first editor. It resets every per-file field, sorts the
    ''' top-level tagged elements into named fragments, hierarchy entries and symbols, then sets the
    ''' feature flags and the base colour from the file name. Finally it refreshes the controls. A
    ''' missing file changes nothing, and any exception is logged with the previous state partly
    ''' reset.
    ''' </summary>
    Public Sub LoadGeometry(ByVal svgFile As String)
        frmMain.Cursor = Cursors.WaitCursor
        Try
            If System.IO.File.Exists(svgFile) Then
                Dim doc As XmlDocument = Utility.LoadXML(svgFile, False)
                Dim name As String
                Dim existHierarchy As Boolean
                Dim element As XmlNode
                Dim equalTag As String
                Dim xmlitem As XmlNode
                Dim items As XmlNodeList

                ' The header text is taken from the raw InnerXml, so it is found even if it is not
                ' a direct child of the svg element.
                p_headerElement = ConvertHeaderToString(doc)

                ' Hierarchy collection only starts when the end-of-hierarchy tag text appears
                ' anywhere in the document, case-insensitively. Without that marker, every plain
                ' tagged element becomes a symbol.
                existHierarchy = (doc.InnerXml.ToLower.IndexOf(My.Settings.EndeHierarchiezeichenTag.ToLower()) > -1)

                ' Only the direct children of the first svg element are examined. A document
                ' without one gives Nothing here, and the resulting exception is caught and logged
                ' below.
                element = doc.GetElementsByTagName("svg").Item(0)
                items = element.ChildNodes

                p_linedStabElement = String.Empty
                p_dottedStabElement = String.Empty
                p_hierarchyDict.Clear()
                p_symbolDict.Clear()
                p_GeometryColor = String.Empty
                p_dottedElement = String.Empty
                p_linedElement = String.Empty

                For Each xmlitem In items
                    ' An element is used only if its name equals GeometryTag and it has exactly
                    ' one attribute. The value of that attribute, whatever its name, becomes the
                    ' key.
                    If xmlitem.Name = My.Settings.GeometryTag AndAlso xmlitem.Attributes.Count = 1 Then
                        equalTag = xmlitem.Attributes(0).InnerText
                        ' The special tags are tested case-insensitively and before the hierarchy
                        ' branch, so those elements never land in either dictionary, wherever they
                        ' stand in the file.
                        If equalTag.ToLower = My.Settings.StabGefechtsstandTag.ToLower() Then
                            p_linedStabElement = xmlitem.InnerXml
                        ElseIf equalTag.ToLower = My.Settings.StabGefechtsstandGestricheltTag.ToLower() Then
                            p_dottedStabElement = xmlitem.InnerXml
                        ElseIf equalTag.ToLower = My.Settings.Ausgezogen.ToLower Then
                            p_linedElement = xmlitem.InnerXml
                        ElseIf equalTag.ToLower = My.Settings.Gestrichelt.ToLower Then
                            p_dottedElement = xmlitem.InnerXml
                        ElseIf equalTag.ToLower = My.Settings.EndeHierarchiezeichenTag.ToLower() Then
                            existHierarchy = False

                        ElseIf existHierarchy Then
                            ' If the same key appears twice, the first element wins and later ones
                            ' are dropped silently.
                            If Not p_hierarchyDict.ContainsKey(equalTag) Then
                                p_hierarchyDict.Add(equalTag, xmlitem.OuterXml)
                            End If
                        Else
                            If Not p_symbolDict.ContainsKey(equalTag) Then
                                p_symbolDict.Add(equalTag, xmlitem.OuterXml)
                            End If
                        End If
                    End If
                Next
                name = System.IO.Path.GetFileNameWithoutExtension(svgFile)

                ' Each flag comes from whether this file name is on the matching CFormSetting
                ' list, so two files with the same prefix can show different controls.
                WithStabAndHierarchy = CFormSetting.IsInList(CFormSetting.SettingType.WITH_STAB_AND_HIERARCHY, name)
                WithTextBoxes = CFormSetting.IsInList(CFormSetting.SettingType.WITH_TEXT_BOX, name)
                WithForeColor = CFormSetting.IsInList(CFormSetting.SettingType.WITH_FORE_COLOR_EDITABLE, name)
                WithBackColor = CFormSetting.IsInList(CFormSetting.SettingType.WITH_BACK_COLOR_EDITABLE, name)
                WithDottedBorder = CFormSetting.IsInList(CFormSetting.SettingType.WITH_DOTTED_BORDER, name)
                ' This test is case-sensitive and uses the same "Badges" start that LoadForm uses
                ' when it hides the camouflage files.
                WithTarnCheckBox = name.StartsWith("Badges")

                ' The black-default list is checked by prefix, through GetPrefix. If LoadType has
                ' not registered the prefix, GetPrefix returns empty and the stroke search runs
                ' instead.
                If CFormSetting.IsInList(CFormSetting.SettingType.WITH_DEFAULT_BASE_COLOR_BLACK, GetPrefix(name)) Then
                    p_GeometryColor = "#000000"
                Else
                    'Search the color of base geometry
                    For Each entry As KeyValuePair(Of String, String) In p_symbolDict
                        ' The loop stops at the first symbol that yields a colour, taken in the
                        ' dictionary's enumeration order.
                        If Not String.IsNullOrEmpty(p_GeometryColor) Then
                            Exit For
                        End If
                        Dim index As Integer
                        index = entry.Value.IndexOf("stroke=" & Chr(34) & "#")
                        If index > -1 Then
                            ' "stroke=" plus quote plus "#" is nine characters, so index + 8
                            ' points at the "#". Taking seven characters gives "#RRGGBB". For
                            ' example, the value <path stroke="#12AB34"/> has index 6, so it reads
                            ' from 14 and returns "#12AB34". With fewer than seven characters
                            ' left, Substring throws and the Catch logs it.
                            p_GeometryColor = entry.Value.Substring(index + 8, 7)
                        End If
                    Next
                End If

                ' These steps must run in this order. adjustVisibilities reads the flags set above
                ' and fills cmboHierarchy from p_hierarchyDict, and LoadSymbol then lists
                ' p_symbolDict.
                adjustVisibilities()
                LoadSymbol()

            End If
        Catch ex As Exception
            Logger.Write("Could not load symbol file ('" & svgFile & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        Finally
            frmMain.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Same procedure as LoadGeometry, for the "03" editor. It also recognises staff, logistics,
    ''' planned, damaged and destroyed fragments, separates shadow elements into
    ''' p_moreFormationDict03, and takes its flags from CFormSetting03.
    ''' </summary>
    Public Sub LoadGeometry03(ByVal svgFile As String)
        frmMain.Cursor = Cursors.WaitCursor
        Try
            If System.IO.File.Exists(svgFile) Then
                Dim doc As XmlDocument = Utility.LoadXML(svgFile, False)
                Dim name As String
                Dim existHierarchy As Boolean
                Dim element As XmlNode
                Dim equalTag As String
                Dim xmlitem As XmlNode
                Dim items As XmlNodeList

                p_headerElement03 = ConvertHeaderToString(doc)

                ' The same end-of-hierarchy setting splits hierarchy entries from the rest,
                ' exactly as in LoadGeometry.
                existHierarchy = (doc.InnerXml.ToLower.IndexOf(My.Settings.EndeHierarchiezeichenTag.ToLower()) > -1)

                element = doc.GetElementsByTagName("svg").Item(0)
                items = element.ChildNodes

                p_linedStabElement03 = String.Empty
                p_dottedStabElement03 = String.Empty
                p_hierarchyDict03.Clear()
                ' The shadow dictionary and both form fragments are reset here, so the Exist...
                ' and MoreFormation... checks always describe this file only.
                p_moreFormationDict03.Clear()
                p_Logistikform03 = String.Empty
                p_Stabform03 = String.Empty
                p_symbolDict03.Clear()
                p_GeometryColor03 = String.Empty
                p_dottedElement03 = String.Empty
                p_linedElement03 = String.Empty
                p_beschaedigtElement03 = String.Empty
                p_zerstoertElement03 = String.Empty

                For Each xmlitem In items
                    If xmlitem.Name = My.Settings.GeometryTag AndAlso xmlitem.Attributes.Count = 1 Then
                        equalTag = xmlitem.Attributes(0).InnerText
                        ' Each special tag is compared case-insensitively and stored as InnerXml.
                        ' If a tag occurs twice, the later element overwrites the earlier one,
                        ' unlike the dictionary branches below.
                        If equalTag.ToLower = My.Settings.StabTag03.ToLower() Then
                            p_linedStabElement03 = xmlitem.InnerXml
                        ElseIf equalTag.ToLower = My.Settings.StabGeplantTag03.ToLower() Then
                            p_dottedStabElement03 = xmlitem.InnerXml
                        ElseIf equalTag.ToLower = My.Settings.FormationAusgezogen.ToLower Then
                            p_linedElement03 = xmlitem.InnerXml
                        ElseIf equalTag.ToLower = My.Settings.FormationGestrichelt.ToLower Then
                            p_dottedElement03 = xmlitem.InnerXml
                        ElseIf equalTag.ToLower = My.Settings.FormationStab.ToLower Then
                            p_Stabform03 = xmlitem.InnerXml
                        ElseIf equalTag.ToLower = My.Settings.FormationLogistik.ToLower Then
                            p_Logistikform03 = xmlitem.InnerXml
                        ElseIf equalTag.ToLower = My.Settings.BeschaedigtTag03.ToLower() Then
                            p_beschaedigtElement03 = xmlitem.InnerXml
                        ElseIf equalTag.ToLower = My.Settings.ZerstoertTag03.ToLower() Then
                            p_zerstoertElement03 = xmlitem.InnerXml
                        ElseIf equalTag.ToLower = My.Settings.EndeHierarchiezeichenTag.ToLower() Then
                            existHierarchy = False

                        ElseIf existHierarchy Then
                            If Not p_hierarchyDict03.ContainsKey(equalTag) Then
                                p_hierarchyDict03.Add(equalTag, xmlitem.OuterXml)
                            End If
                        ElseIf Not p_moreFormationDict03.ContainsKey(equalTag) AndAlso equalTag.Length >= 3 AndAlso ((equalTag.ToLower.Substring(0, equalTag.Length - 3) = My.Settings.FormationSchattenAusgezogen.ToLower) Or (equalTag.ToLower.Substring(0, equalTag.Length - 3) = My.Settings.FormationSchattenGestrichelt.ToLower)) Then
                            p_moreFormationDict03.Add(equalTag, xmlitem.OuterXml)
                        Else
                            If Not p_symbolDict03.ContainsKey(equalTag) Then
                                p_symbolDict03.Add(equalTag, xmlitem.OuterXml)
                            End If
                        End If
                    End If
                Next
                name = System.IO.Path.GetFileNameWithoutExtension(svgFile)

                ' All "03" flags are looked up by the file name, so whether a text box or combo is
                ' shown depends on the exact file rather than its structure.
                WithStab03 = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_STAB, name)
                WithHierarchy03 = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_HIERARCHY, name)
                WithPlanned03 = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_PLANNED, name)

                WithForeColor03 = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_FORE_COLOR_EDITABLE, name)
                WithBackColor03 = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_BACK_COLOR_EDITABLE, name)
                WithColorstyle03 = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_COLORSTYLE, name)
                WithColorstyleBabs03 = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_COLORSTYLE_BABS, name)
                WithCmboRTedge = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_CMBORTEDGE, name)
                WithTxtLTedge = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_TXTLTEDGE, name)
                WithTxtLT = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_TXTLT, name)
                WithTxtLM = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_TXTLM, name)
                WithTxtLB = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_TXTLB, name)
                WithTxtLBedge = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_TXTLBEDGE, name)
                WithTxtMT = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_TXTMT, name)
                WithTxtMB = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_TXTMB, name)
                WithTxtMunderB = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_TXTMUNDERB, name)
                WithTxtRT = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_TXTRT, name)
                WithTxtRM = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_TXTRM, name)
                WithTxtRB = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_TXTRB, name)
                WithTxtRBedge = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_TXTRBEDGE, name)
                WithCondition03 = CFormSetting03.IsInList(CFormSetting03.SettingType.WITH_CONDITION, name)

                ' The black-default test here uses the same CFormSetting list and LoadType's
                ' prefix dictionary as LoadGeometry, not the structure dictionary.
                If CFormSetting.IsInList(CFormSetting.SettingType.WITH_DEFAULT_BASE_COLOR_BLACK, GetPrefix(name)) Then
                    p_GeometryColor03 = "#000000"
                Else
                    'Search the color of base geometry
                    For Each entry As KeyValuePair(Of String, String) In p_symbolDict03
                        If Not String.IsNullOrEmpty(p_GeometryColor03) Then
                            Exit For
                        End If
                        Dim index As Integer
                        index = entry.Value.IndexOf("stroke=" & Chr(34) & "#")
                        If index > -1 Then
                            p_GeometryColor03 = entry.Value.Substring(index + 8, 7)
                        End If
                    Next
                End If

                ' As in LoadGeometry, the controls are adjusted before the symbol list is rebuilt,
                ' because both read the state set above.
                adjustVisibilities03()
                LoadSymbol03()

            End If
        Catch ex As Exception
            Logger.Write("Could not load symbol file ('" & svgFile & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        Finally
            frmMain.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Recomputes p_GeometryColor03 from the stroke of the symbol currently selected in
    ''' cmboSymbol03. If that symbol has no "stroke=#" text, or no symbol matches, the previous
    ''' colour stays. A stroke with fewer than seven characters left throws to the caller, since
    ''' there is no Catch here.
    ''' </summary>
    Public Sub SearchGeometryColor()
        Dim myStr As KeyValuePair(Of String, String)
        Dim id As String = Utility.GetComboActualId(frmMain.cmboSymbol03)

        For Each myStr In p_symbolDict03
            If myStr.Key.Equals(id) Then
                Dim index As Integer = myStr.Value.IndexOf("stroke=" & Chr(34) & "#")
                If index > -1 Then
                    p_GeometryColor03 = myStr.Value.Substring(index + 8, 7)
                End If
                ' Keys are unique, so the search stops at the first match.
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds cmboHierarchy from p_hierarchyDict in the dictionary's order (Sorted is False),
    ''' with a "-" entry first meaning no hierarchy. It tries to keep the previous selection by
    ''' position, not by id.
    ''' </summary>
    Private Sub LoadHierarchy()
        Dim cmbo As ComboBox
        Dim mySel As Integer = 0
        cmbo = frmMain.cmboHierarchy
        If (cmbo.Items.Count > 0) Then
            mySel = cmbo.SelectedIndex
        End If
        cmbo.Items.Clear()
        cmbo.Sorted = False

        ' The placeholder keeps index 0 reserved. The code elsewhere selects index 0 to mean
        ' "nothing chosen".
        cmbo.Items.Add(New ComboItem(String.Empty, "-", ""))
        For Each myStr As KeyValuePair(Of String, String) In p_hierarchyDict
            Dim item As ComboItem
            item = New ComboItem()
            item.id = myStr.Key
            item.Translation = frmMain.LanguageHandler.GetHierarchyTranslation(myStr.Key, "")
            cmbo.Items.Add(item)
        Next
        cmbo.MaxDropDownItems = frmMain.cmboHierarchy.Items.Count
        ' The old index is kept only if it still fits, for example index 2 survives in a list of
        ' three items. Index 3 in a list of three falls back to 0. A previous -1 is passed through
        ' and leaves nothing selected.
        If cmbo.Items.Count > 1 And mySel < cmbo.Items.Count Then
            cmbo.SelectedIndex = mySel
        Else
            cmbo.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Lists the loaded symbols in cmboSymbol, sorted by the combo, and reselects the previously
    ''' chosen symbol by id when it still exists.
    ''' </summary>
    Public Sub LoadSymbol()
        Dim sSymbol As String = String.Empty
        Dim cmbo As ComboBox
        Dim lang As Language

        cmbo = frmMain.cmboSymbol
        lang = frmMain.LanguageHandler

        ' The id is saved before Clear, because clearing drops the selection.
        If cmbo.Items.Count > 0 AndAlso cmbo.SelectedIndex > -1 Then
            sSymbol = CType(cmbo.SelectedItem, ComboItem).id
        End If
        cmbo.Items.Clear()
        cmbo.Sorted = True

        For Each myStr As KeyValuePair(Of String, String) In p_symbolDict
            Dim item As New ComboItem()
            item.id = myStr.Key
            item.Translation = lang.GetSymbolTranslation(myStr.Key)

            cmbo.Items.Add(item)
        Next
        ' Utility.SetComboId decides what happens when the saved id is missing or empty.
        Utility.SetComboId(cmbo, sSymbol)

        ' The form's resize-end handler is called directly, so the window layout is recomputed
        ' whenever the symbol list changes.
        frmMain.frmMain_ResizeEnd(Me, New EventArgs())
    End Sub
    ''' <summary>
    ''' Filters cmboSymbol to the symbols whose translation contains the search text, ignoring case.
    ''' It preselects the first hit, or shows a single "notfound" entry. search must not be Nothing,
    ''' because ToLower would throw.
    ''' </summary>
    Public Sub SearchSymbol(ByVal search As String)
        Dim cmbo As ComboBox
        Dim sSymbol As String = String.Empty
        Dim lang As Language

        cmbo = frmMain.cmboSymbol
        cmbo.Items.Clear()
        cmbo.Sorted = True

        lang = frmMain.LanguageHandler
        sSymbol = String.Empty
        ' An empty search string matches every translation, since IndexOf("") returns 0, so the
        ' full list comes back.
        Dim searchLower As String = search.ToLower
        Dim translation As String
        Dim notFoundText As String
        For Each myStr As KeyValuePair(Of String, String) In p_symbolDict
            translation = lang.GetSymbolTranslation(myStr.Key)
            If translation.ToLower.IndexOf(searchLower) > -1 Then
                ' The preselected symbol is the first match in dictionary order. In the sorted
                ' combo it need not be the top item.
                If String.IsNullOrEmpty(sSymbol) Then
                    sSymbol = myStr.Key
                End If
                Dim item As ComboItem
                item = New ComboItem
                item.id = myStr.Key
                item.Translation = translation
                cmbo.Items.Add(item)
            End If
        Next
        Utility.SetComboId(cmbo, sSymbol)
        ' Nothing matched, so the combo gets one item with id "notfound" in the interface language
        ' and selects it. Callers can recognise that id and ignore it.
        If String.IsNullOrEmpty(sSymbol) Then
            Select Case lang.language
                Case Language.GERMAN
                    notFoundText = "nicht gefunden"
                Case Language.FRENCH
                    notFoundText = "pas trouvé"
                Case Language.ITALIAN
                    notFoundText = "not found"
                Case Else
                    notFoundText = "not found"
            End Select
            cmbo.Items.Add(New ComboItem("notfound", notFoundText, ""))
            cmbo.SelectedIndex = 0
        Else
            ' Opening the list shows the hits right away while the user keeps typing.
            cmbo.DroppedDown = True
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds cmboHierarchy03 from p_hierarchyDict03, using the same placeholder and positional
    ''' reselection as LoadHierarchy.
    ''' </summary>
    Private Sub LoadHierarchy03()
        Dim cmbo As ComboBox
        Dim mySel As Integer = 0
        cmbo = frmMain.cmboHierarchy03
        If (cmbo.Items.Count > 0) Then
            mySel = cmbo.SelectedIndex
        End If
        cmbo.Items.Clear()
        cmbo.Sorted = False

        cmbo.Items.Add(New ComboItem(String.Empty, "-", ""))
        For Each myStr As KeyValuePair(Of String, String) In p_hierarchyDict03
            Dim item As ComboItem
            item = New ComboItem()
            item.id = myStr.Key
            item.Translation = frmMain.LanguageHandler.GetHierarchy03Translation(myStr.Key, "")
            cmbo.Items.Add(item)
        Next
        cmbo.MaxDropDownItems = frmMain.cmboHierarchy03.Items.Count
        If cmbo.Items.Count > 1 And mySel < cmbo.Items.Count Then
            cmbo.SelectedIndex = mySel
        Else
            cmbo.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds cmboSymbol03 from p_symbolDict03 and keeps the chosen symbol by id, as LoadSymbol
    ''' does for the first editor.
    ''' </summary>
    Public Sub LoadSymbol03()
        Dim sSymbol As String = String.Empty
        Dim cmbo As ComboBox
        Dim lang As Language

        cmbo = frmMain.cmboSymbol03
        lang = frmMain.LanguageHandler

        If cmbo.Items.Count > 0 AndAlso cmbo.SelectedIndex > -1 Then
            sSymbol = CType(cmbo.SelectedItem, ComboItem).id
        End If
        cmbo.Items.Clear()
        cmbo.Sorted = True

        For Each myStr As KeyValuePair(Of String, String) In p_symbolDict03
            Dim item As New ComboItem()
            item.id = myStr.Key
            item.Translation = lang.GetSymbol03Translation(myStr.Key)

            cmbo.Items.Add(item)
        Next
        Utility.SetComboId(cmbo, sSymbol)

        frmMain.frmMain_ResizeEnd(Me, New EventArgs())
    End Sub
    ''' <summary>
    ''' Fills cmboCondition03 from the keys of the caller's dictionary; its values are ignored here.
    ''' The earlier selection is restored by id when the key is still present.
    ''' </summary>
    Public Sub LoadCondition03(ByVal Dict As Dictionary(Of String, String))
        Dim sSymbol As String = String.Empty
        Dim cmbo As ComboBox
        Dim lang As Language

        cmbo = frmMain.cmboCondition03
        lang = frmMain.LanguageHandler

        If cmbo.Items.Count > 0 AndAlso cmbo.SelectedIndex > -1 Then
            sSymbol = CType(cmbo.SelectedItem, ComboItem).id
        End If
        cmbo.Items.Clear()
        cmbo.Sorted = True

        For Each myStr As KeyValuePair(Of String, String) In Dict
            Dim item As New ComboItem()
            item.id = myStr.Key
            item.Translation = lang.GetCondition03Translation(myStr.Key)

            cmbo.Items.Add(item)
        Next
        Utility.SetComboId(cmbo, sSymbol)
    End Sub
    ''' <summary>
    ''' Works like SearchSymbol for cmboSymbol03, with the same empty-string, first-hit and
    ''' "notfound" rules.
    ''' </summary>
    Public Sub SearchSymbol03(ByVal search As String)
        Dim cmbo As ComboBox
        Dim sSymbol As String = String.Empty
        Dim lang As Language

        cmbo = frmMain.cmboSymbol03
        cmbo.Items.Clear()
        cmbo.Sorted = True

        lang = frmMain.LanguageHandler
        sSymbol = String.Empty
        Dim translation As String
        Dim notFoundText As String
        For Each myStr As KeyValuePair(Of String, String) In p_symbolDict03
            translation = lang.GetSymbol03Translation(myStr.Key)
            ' search.ToLower is recomputed on every pass; the result is the same each time.
            If translation.ToLower.IndexOf(search.ToLower) > -1 Then
                If String.IsNullOrEmpty(sSymbol) Then
                    sSymbol = myStr.Key
                End If
                cmbo.Items.Add(New ComboItem(myStr.Key, translation, ""))
            End If
        Next
        Utility.SetComboId(cmbo, sSymbol)
        If String.IsNullOrEmpty(sSymbol) Then
            Select Case lang.language
                Case Language.GERMAN
                    notFoundText = "nicht gefunden"
                Case Language.FRENCH
                    notFoundText = "pas trouvé"
                Case Language.ITALIAN
                    notFoundText = "not found"
                Case Else
                    notFoundText = "not found"
            End Select
            cmbo.Items.Add(New ComboItem("notfound", notFoundText, ""))
            cmbo.SelectedIndex = 0
        Else
            cmbo.DroppedDown = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the text before the first PrefixSeparator, or empty when there is no separator or it
    ''' is the last character. For example, with "_" as the separator, "ab_cd" gives "ab" and "ab_"
    ''' gives "".
    ''' </summary>
    Private Function GetPrefixFromName(ByVal name As String) As String
        Dim res As String
        Dim index As Integer
        res = String.Empty
        index = name.IndexOf(My.Settings.PrefixSeparator)
        If index > -1 AndAlso index <> name.Length - 1 Then
            res = name.Substring(0, index)
        End If
        Return res
    End Function
    ''' <summary>
    ''' Returns the text up to, but not including, the second separator, so the group key keeps the
    ''' structure prefix. For example, with "_" as the separator, "ab_cd_ef" gives "ab_cd", while
    ''' "ab_cd" gives "".
    ''' </summary>
    Private Function GetGroupFromName(ByVal file As String) As String
        Dim index As Integer
        Dim iindex As Integer
        Dim res As String
        res = String.Empty
        index = file.IndexOf(My.Settings.PrefixSeparator)
        If index > -1 AndAlso index <> file.Length - 1 Then
            iindex = file.IndexOf(My.Settings.PrefixSeparator, index + 1)
            If iindex > index AndAlso index <> file.Length - 1 Then
                res = file.Substring(0, iindex)
            End If
        End If
        Return res
    End Function
    ''' <summary>
    ''' Cuts the text from the first HeaderBeginTag through the end of the first HeaderEndTag out of
    ''' the serialized document. It returns empty if either tag is missing or they are out of order,
    ''' and it is Shared because it uses no instance state.
    ''' </summary>
    Public Shared Function ConvertHeaderToString(ByVal myXML As XmlDocument) As String
        Dim docxml As String
        Dim begincode As Integer
        Dim endcode As Integer
        Dim res As String

        docxml = myXML.InnerXml
        res = String.Empty
        begincode = docxml.IndexOf(My.Settings.HeaderBeginTag)
        endcode = docxml.IndexOf(My.Settings.HeaderEndTag)
        ' For example, begin at 10, end at 50 and an end tag of length 6 gives Substring(10, 46),
        ' which covers positions 10 through 55 including the whole end tag.
        If begincode > -1 And endcode > -1 And begincode < endcode Then
            res = docxml.Substring(begincode, endcode - begincode + My.Settings.HeaderEndTag.Length)
        End If
        Return res
    End Function
    'Für StabGefeschtsstand und Rollenidentifikation
    Public Sub adjustVisibilities()
        ' All text boxes of the first editor, plus btnDate, share the single WithTextBoxes flag.
        frmMain.lblTxtG.Visible = WithTextBoxes
        frmMain.txtG.Visible = WithTextBoxes
        frmMain.btnDate.Visible = WithTextBoxes
        frmMain.lblTxtH.Visible = WithTextBoxes
        frmMain.txtH.Visible = WithTextBoxes
        frmMain.lblTxtJ.Visible = WithTextBoxes
        frmMain.txtJ.Visible = WithTextBoxes
        frmMain.lblTxtD.Visible = WithTextBoxes
        frmMain.txtD.Visible = WithTextBoxes
        frmMain.lblTxtE.Visible = WithTextBoxes
        frmMain.txtE.Visible = WithTextBoxes
        frmMain.lblTxtF.Visible = WithTextBoxes
        frmMain.txtF.Visible = WithTextBoxes

        frmMain.btnChangeBackColor.Visible = WithBackColor
        frmMain.btnChangeForeColor.Visible = WithForeColor
        ' The reset button appears whenever either colour can be edited.
        frmMain.btnResetColor.Visible = WithBackColor Or WithForeColor
        ' When hierarchy is allowed, the combo is reloaded from the new file. Otherwise it is
        ' reduced to the "-" entry at index 0 and chkStab is unchecked, so hidden controls carry
        ' no value left over from the previous file.
        If WithStabAndHierarchy Then
            frmMain.chkStab.Visible = True
            frmMain.lblCmboHierarchy.Visible = True
            frmMain.cmboHierarchy.Visible = True
            frmMain.chkStab.Enabled = True
            frmMain.cmboHierarchy.Enabled = True
            LoadHierarchy()
        Else
            frmMain.cmboHierarchy.Items.Clear()
            frmMain.cmboHierarchy.Items.Add(New ComboItem(String.Empty, "-", ""))
            frmMain.cmboHierarchy.SelectedIndex = 0
            frmMain.cmboHierarchy.Enabled = False
            frmMain.chkStab.Visible = False
            frmMain.lblCmboHierarchy.Visible = False
            frmMain.cmboHierarchy.Visible = False
            frmMain.chkStab.Checked = False
            frmMain.chkStab.Enabled = False
        End If
        ' A dotted border that is not allowed is unchecked as well as hidden, so it cannot stay
        ' set while invisible.
        If WithDottedBorder Then
            frmMain.chkDotted.Visible = True
            frmMain.chkDotted.Enabled = True
            LoadHierarchy()
        Else
            frmMain.chkDotted.Visible = False
            frmMain.chkDotted.Checked = False
            frmMain.chkDotted.Enabled = False
        End If
        ' Only the visibility of chkTarn changes; its checked state is left as it was.
        frmMain.chkTarn.Visible = WithTarnCheckBox
    End Sub
    'Für Formation
    Public Sub adjustVisibilities03()
        ' The colour buttons are shared with the first editor, so whichever adjust method ran last
        ' decides their visibility.
        frmMain.btnChangeBackColor.Visible = WithBackColor03
        frmMain.btnChangeForeColor.Visible = WithForeColor03
        frmMain.btnResetColor.Visible = WithBackColor03 Or WithForeColor03
        ' Showing chkStab03 also shows cmboHierarchy03, but the WithHierarchy03 block at the end
        ' runs later and settles that combo's final state.
        If WithStab03 Then
            frmMain.chkStab03.Visible = True
            frmMain.cmboHierarchy03.Visible = True
            frmMain.chkStab03.Enabled = True
        Else
            frmMain.chkStab03.Visible = False
            frmMain.chkStab03.Checked = False
            frmMain.chkStab03.Enabled = False
        End If
        ' When planned display is allowed, cmboHierarchy03 is reloaded here too. When it is not,
        ' chkDotted03 is unchecked so no planned state survives a file change.
        If WithPlanned03 Then
            frmMain.chkDotted03.Visible = True
            frmMain.chkDotted03.Enabled = True
            LoadHierarchy03()
        Else
            frmMain.chkDotted03.Visible = False
            frmMain.chkDotted03.Checked = False
            frmMain.chkDotted03.Enabled = False
        End If
        'Colorstyle
        If WithColorstyle03 Then
            frmMain.lblCmboColorStyle03.Visible = True
            frmMain.cmboColorStyle03.Visible = True
            frmMain.cmboColorStyle03.Enabled = True
        Else
            frmMain.lblCmboColorStyle03.Visible = False
            frmMain.cmboColorStyle03.Visible = False
            frmMain.cmboColorStyle03.Enabled = False
        End If
        'ColorstyleBabs
        If WithColorstyleBabs03 Then
            frmMain.lblCmboColorStyleBabs03.Visible = True
            frmMain.cmboColorStyleBabs03.Visible = True
            frmMain.cmboColorStyleBabs03.Enabled = True
        Else
            frmMain.lblCmboColorStyleBabs03.Visible = False
            frmMain.cmboColorStyleBabs03.Visible = False
            frmMain.cmboColorStyleBabs03.Enabled = False
        End If
        ' Only the visibility of the condition combo is set here; its items come from
        ' LoadCondition03.
        If WithCondition03 Then
            frmMain.lblCmboCondition03.Visible = True
            frmMain.cmboCondition03.Visible = True
            frmMain.cmboCondition03.Enabled = True
        Else
            frmMain.lblCmboCondition03.Visible = False
            frmMain.cmboCondition03.Visible = False
            frmMain.cmboCondition03.Enabled = False
        End If
        If WithCmboRTedge Then
            frmMain.lblCmboRTedge.Visible = True
            frmMain.cmboRTedge.Visible = True
            frmMain.cmboRTedge.Enabled = True
        Else
            frmMain.lblCmboRTedge.Visible = False
            frmMain.cmboRTedge.Visible = False
            frmMain.cmboRTedge.Enabled = False
        End If
        ' btnDate03 is tied to the left-top edge text box, so it is only offered when that box is.
        If WithTxtLTedge Then
            frmMain.txtLTedge.Visible = True
            frmMain.txtLTedge.Enabled = True
            frmMain.btnDate03.Visible = True
        Else
            frmMain.txtLTedge.Visible = False
            frmMain.txtLTedge.Enabled = False
            frmMain.btnDate03.Visible = False
        End If
        ' Each remaining text box is shown and enabled, or hidden and disabled, by its own flag;
        ' their contents are not cleared.
        If WithTxtLT Then
            frmMain.txtLT.Visible = True
            frmMain.txtLT.Enabled = True
        Else
            frmMain.txtLT.Visible = False
            frmMain.txtLT.Enabled = False
        End If
        If WithTxtLM Then
            frmMain.txtLM.Visible = True
            frmMain.txtLM.Enabled = True
        Else
            frmMain.txtLM.Visible = False
            frmMain.txtLM.Enabled = False
        End If
        If WithTxtLB Then
            frmMain.txtLB.Visible = True
            frmMain.txtLB.Enabled = True
        Else
            frmMain.txtLB.Visible = False
            frmMain.txtLB.Enabled = False
        End If
        If WithTxtLBedge Then
            frmMain.txtLBedge.Visible = True
            frmMain.txtLBedge.Enabled = True
        Else
            frmMain.txtLBedge.Visible = False
            frmMain.txtLBedge.Enabled = False
        End If
        If WithTxtMT Then
            frmMain.txtMT.Visible = True
            frmMain.txtMT.Enabled = True
        Else
            frmMain.txtMT.Visible = False
            frmMain.txtMT.Enabled = False
        End If
        If WithTxtMB Then
            frmMain.txtMB.Visible = True
            frmMain.txtMB.Enabled = True
        Else
            frmMain.txtMB.Visible = False
            frmMain.txtMB.Enabled = False
        End If
        If WithTxtMunderB Then
            frmMain.txtMunderB.Visible = True
            frmMain.txtMunderB.Enabled = True
        Else
            frmMain.txtMunderB.Visible = False
            frmMain.txtMunderB.Enabled = False
        End If
        If WithTxtRT Then
            frmMain.txtRT.Visible = True
            frmMain.txtRT.Enabled = True
        Else
            frmMain.txtRT.Visible = False
            frmMain.txtRT.Enabled = False
        End If
        If WithTxtRM Then
            frmMain.txtRM.Visible = True
            frmMain.txtRM.Enabled = True
        Else
            frmMain.txtRM.Visible = False
            frmMain.txtRM.Enabled = False
        End If
        If WithTxtRB Then
            frmMain.txtRB.Visible = True
            frmMain.txtRB.Enabled = True
        Else
            frmMain.txtRB.Visible = False
            frmMain.txtRB.Enabled = False
        End If
        If WithTxtRBedge Then
            frmMain.txtRBedge.Visible = True
            frmMain.txtRBedge.Enabled = True
        Else
            frmMain.txtRBedge.Visible = False
            frmMain.txtRBedge.Enabled = False
        End If
        ' This block runs last, so it overrides the visibility of cmboHierarchy03 set by the stab
        ' block. When hierarchy is off, the combo is reduced to the "-" entry, exactly as for the
        ' first editor.
        If WithHierarchy03 Then
            frmMain.lblCmboHierarchy03.Visible = True
            frmMain.cmboHierarchy03.SelectedIndex = frmMain.cmboHierarchy03.SelectedIndex
            frmMain.cmboHierarchy03.Visible = True
            frmMain.cmboHierarchy03.Enabled = True
            LoadHierarchy03()
        Else
            frmMain.cmboHierarchy03.Items.Clear()
            frmMain.cmboHierarchy03.Items.Add(New ComboItem(String.Empty, "-", ""))
            frmMain.cmboHierarchy03.SelectedIndex = 0
            frmMain.cmboHierarchy03.Enabled = False
            frmMain.lblCmboHierarchy03.Visible = False
            frmMain.cmboHierarchy03.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Tests whether the text before the first separator is a structure loaded by LoadStructure.
    ''' Unlike GetPrefixFromName, a separator in last position still counts, and input without a
    ''' separator returns False.
    ''' </summary>
    Public Function IsRegl03Prefix(ByVal prefix As String) As Boolean
        Dim index As Integer = prefix.IndexOf(My.Settings.PrefixSeparator)
        If index < 0 Then
            Return False
        End If
        Dim struktur As String = prefix.Substring(0, index)
        Return p_structureDictionary03.ContainsKey(struktur)
    End Function

End Class
