' Offers shared helpers for URL encoding, numeric character-reference escaping, UTF-8 file and XML
' loading and saving, per-user folder paths, combo-box selection by id, random numbers,
' colour-to-hex conversion and string padding or replacement. Most methods lock a private object
' of their own, so concurrent calls to the same helper run one at a time while different helpers
' do not block each other. The two path getters compute their folder once and cache it in a shared
' field. Failures in file and XML loading are logged rather than thrown, except in String2XML,
' which rethrows.
Imports System.Xml
Imports System.IO

Public Class Utility

    Public Shared ReadOnly IsDebugModus As Boolean = False

    ''' <summary>
    ''' Each lock guards a single method, so holding one lock never blocks a different helper.
    ''' </summary>
    Private Shared oSaveLock As New Object()
    Private Shared oLoadLock As New Object()
    Private Shared oComboLock As New Object()
    Private Shared oXMLLock As New Object()
    Private Shared oNodeLock As New Object()
    Private Shared oConvertLock As New Object()
    Private Shared oEncodeLock As New Object()
    Private Shared oDecodeLock As New Object()
    Private Shared oStrXMLLock As New Object()
    ''' <summary>
    ''' An empty string means "not computed yet"; the path getters fill these caches on first call.
    ''' </summary>
    Private Shared _applicationPath As String = String.Empty
    Private Shared _documentPath As String = String.Empty

    Public Shared Function Encode(input As String) As String
        SyncLock oEncodeLock
            Return System.Web.HttpUtility.UrlEncode(input)
        End SyncLock
    End Function

    Public Shared Function Decode(input As String) As String
        SyncLock oDecodeLock
            Return System.Web.HttpUtility.UrlDecode(input)
        End SyncLock
    End Function

    ''' <summary>
    ''' Replaces every character outside A-Z, a-z and 0-9 with a decimal character reference. For
    ''' example, "a b" becomes "a&amp;#32;b" and "é" becomes "&amp;#233;". Characters are read one
    ''' UTF-16 unit at a time, so a lone surrogate half makes Char.ConvertToUtf32 throw.
    ''' </summary>
    Public Shared Function Convert(input As String) As String
        SyncLock oConvertLock
            Dim myOutput As String = String.Empty
            Dim myChar As Char
            Dim myInt As Integer
            For Each myChar In input
                myInt = Char.ConvertToUtf32(CStr(myChar), 0)
                If (myInt < Asc("A") Or myInt > Asc("Z")) And (myInt < Asc("a") Or myInt > Asc("z")) And (myInt < Asc("0") Or myInt > Asc("9")) Then
                    myOutput += "&#" & myInt.ToString() & ";"
                Else
                    myOutput += CStr(myChar)
                End If
            Next
            Return myOutput
        End SyncLock
    End Function

    Public Shared Sub SaveFile(myText As String, myPath As String)
        SyncLock oSaveLock
            Dim fs As FileStream = Nothing
            Try
                ' FileMode.Create overwrites an existing file. Errors are logged and not rethrown,
                ' and the Finally block closes the stream on every path.
                fs = New FileStream(myPath, FileMode.Create)
                WriteToStream(fs, myText)
            Catch ex As Exception
                Logger.Write("Could not create file '" & myPath & "' : " & ex.Message, Logger.LEVEL.[ERROR])
            Finally
                If fs IsNot Nothing Then fs.Close()
            End Try
        End SyncLock
    End Sub

    Public Shared Sub WriteToStream(ByRef fs As FileStream, text As String)
        ' GetBytes returns only the encoded text; the true flag governs the preamble, which is
        ' never written here, so the file carries no byte-order mark.
        Dim info As Byte() = (New System.Text.UTF8Encoding(True)).GetBytes(text)
        fs.Write(info, 0, info.Length)
    End Sub

    ''' <summary>
    ''' Returns an empty string both for a missing file and for a read failure, so callers cannot
    ''' tell those cases from an empty file.
    ''' </summary>
    Public Shared Function LoadFile(myPath As String) As String
        SyncLock oLoadLock
            Dim myString As String = String.Empty
            If File.Exists(myPath) Then
                Dim sr As StreamReader = Nothing
                Try
                    ' This StreamReader constructor also detects a byte-order mark, so UTF-16
                    ' files with a mark are still read correctly.
                    sr = New StreamReader(myPath, New System.Text.UTF8Encoding(True))
                    myString = sr.ReadToEnd()
                Catch ex As Exception
                    Logger.Write("Could not read file '" & myPath & "' : " & ex.Message, Logger.LEVEL.[ERROR])
                Finally
                    If sr IsNot Nothing Then sr.Close()
                End Try
            End If
            Return myString
        End SyncLock
    End Function

    ''' <summary>
    ''' A missing file gives a new, empty XmlDocument rather than Nothing. Parse errors are logged
    ''' and not rethrown.
    ''' </summary>
    Public Shared Function LoadXML(xmlFile As String, Optional withResolver As Boolean = False) As XmlDocument
        SyncLock oXMLLock
            Dim xmlDoc As New XmlDocument()
            If File.Exists(xmlFile) Then
                Try
                    ' With no resolver, external DTDs and entities are not fetched; passing
                    ' withResolver keeps the document's default resolver.
                    If Not withResolver Then xmlDoc.XmlResolver = Nothing
                    xmlDoc.Load(xmlFile)
                Catch ex As Exception
                    Logger.Write("XML file '" & xmlFile & "' is not valid : " & ex.Message, Logger.LEVEL.[ERROR])
                End Try
            End If
            Return xmlDoc
        End SyncLock
    End Function

    Public Shared Function GetNodeList(xmlDocument As XmlDocument, tag As String) As XmlNodeList
        SyncLock oNodeLock
            ' GetElementsByTagName returns a live list that tracks later changes to the document,
            ' and "*" matches every element.
            Return xmlDocument.GetElementsByTagName(tag)
        End SyncLock
    End Function

    ''' <summary>
    ''' Unlike LoadXML, failures are rethrown after logging, so the Return is reached only when
    ''' parsing succeeds.
    ''' </summary>
    Public Shared Function String2XML(myString As String) As XmlDocument
        SyncLock oStrXMLLock
            Dim xmlDoc As XmlDocument = Nothing
            Try
                xmlDoc = New XmlDocument()
                xmlDoc.XmlResolver = Nothing
                xmlDoc.LoadXml(myString)
            Catch ex As Exception
                Logger.Write("Could not convert string to XML : " & ex.Message, Logger.LEVEL.WARNING)
                Throw
            End Try
            Return xmlDoc
        End SyncLock
    End Function

    Public Shared Function XML2String(myXML As XmlDocument) As String
        Return myXML.OuterXml
    End Function

    ''' <summary>
    ''' The folder is named after the assembly plus a three-part version, for example "App 1.2.3"
    ''' under the roaming AppData folder. CreateDirectory does nothing if the folder exists. A
    ''' trailing separator of the kind already in the path is appended, so callers can concatenate
    ''' file names directly.
    ''' </summary>
    Public Shared Function GetApplicationPath() As String
        If String.IsNullOrEmpty(_applicationPath) Then
            Dim appData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            Dim appFolder As String = My.Application.Info.AssemblyName & " " & GetVersionString()

            _applicationPath = Path.Combine(appData, appFolder)
            Directory.CreateDirectory(_applicationPath)
            If _applicationPath.IndexOf("\") > -1 AndAlso _applicationPath.LastIndexOf("\") < _applicationPath.Length - 1 Then
                _applicationPath = _applicationPath + "\"
            ElseIf _applicationPath.IndexOf("/") > -1 AndAlso _applicationPath.LastIndexOf("/") < _applicationPath.Length - 1 Then
                _applicationPath = _applicationPath + "/"
            End If
        End If

        Return _applicationPath
    End Function

    Public Shared Function GetDocumentPath() As String
        If String.IsNullOrEmpty(_documentPath) Then
            Try
                Dim checked As Boolean = True
                ' Fallback order: Personal, then MyComputer, then Desktop, then ApplicationData.
                ' Each candidate is skipped if it is empty or does not exist.
                Dim myDocuments As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

                If String.IsNullOrEmpty(myDocuments) OrElse Directory.Exists(myDocuments) = False Then
                    Logger.Write("Could not reach 'SpecialFolder.MyDocuments' folder, try next...", Logger.LEVEL.DEBUG)
                    myDocuments = Environment.GetFolderPath(Environment.SpecialFolder.MyComputer)
                    checked = False
                    If String.IsNullOrEmpty(myDocuments) OrElse Directory.Exists(myDocuments) = False Then
                        Logger.Write("Could not reach 'SpecialFolder.MyComputer' folder, try next...", Logger.LEVEL.DEBUG)
                        myDocuments = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                        If String.IsNullOrEmpty(myDocuments) OrElse Directory.Exists(myDocuments) = False Then
                            Logger.Write("Could not reach 'SpecialFolder.Desktop' folder, try next...", Logger.LEVEL.DEBUG)
                            myDocuments = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                            checked = True
                        End If
                    End If
                End If

                ' checked is true only when Personal or the final ApplicationData fallback was
                ' chosen. Only then is a versioned subfolder created and a trailing separator
                ' added.
                If checked Then
                    ' Uses the full four-part version, so this folder name can differ from the one
                    ' built by GetApplicationPath.
                    Dim appFolder As String = My.Application.Info.AssemblyName & " " & My.Application.Info.Version.ToString()

                    _documentPath = Path.Combine(myDocuments, appFolder)
                    Directory.CreateDirectory(_documentPath)
                    If _documentPath.IndexOf("\") > -1 AndAlso _documentPath.LastIndexOf("\") < _documentPath.Length - 1 Then
                        _documentPath = _documentPath + "\"
                    ElseIf _documentPath.IndexOf("/") > -1 AndAlso _documentPath.LastIndexOf("/") < _documentPath.Length - 1 Then
                        _documentPath = _documentPath + "/"
                    End If
                Else
                    ' The MyComputer or Desktop folder is used as it stands, with no subfolder and
                    ' no trailing separator appended.
                    _documentPath = myDocuments
                End If
            Catch ex As Exception
                Logger.Write("Could not define default document folder : " & ex.Message, Logger.LEVEL.WARNING)
                ' Leaving the cache empty makes the next call try the whole lookup again.
                _documentPath = String.Empty
            End Try
        End If

        Return _documentPath
    End Function

    Public Shared Function GetVersionString() As String
        Return My.Application.Info.Version.ToString(3)
    End Function

    ''' <summary>
    ''' Items must be ComboItem objects, otherwise the cast throws. With no item selected the id is
    ''' empty.
    ''' </summary>
    Public Shared Function GetComboActualId(combo As ComboBox) As String
        Dim myOutput As String = String.Empty
        If combo IsNot Nothing AndAlso combo.Items.Count > 0 AndAlso combo.SelectedItem IsNot Nothing Then
            myOutput = CType(combo.SelectedItem, ComboItem).id
        End If
        Return myOutput
    End Function

    ''' <summary>
    ''' Selects the first item whose id matches. If none matches and the list is not empty, the
    ''' first item is selected; an empty combo is left unchanged. Every item must be a ComboItem, or
    ''' the cast throws.
    ''' </summary>
    Public Shared Sub SetComboId(ByRef combo As ComboBox, id As String)
        SyncLock oComboLock
            Dim success As Boolean = False
            Dim item As Object
            For Each item In combo.Items
                If (CType(item, ComboItem).id = id) Then
                    combo.SelectedItem = item
                    success = True
                    Exit For
                End If
            Next
            If success = False AndAlso combo.Items.Count > 0 Then
                combo.SelectedIndex = 0
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' One generator for all calls, so calls in quick succession do not share a time seed.
    ''' </summary>
    Private Shared ReadOnly randomGen As Random = New Random()

    Public Shared Function GetRandom(min As Integer, max As Integer) As Integer
        ' max is exclusive, so GetRandom(1, 6) returns 1 to 5.
        Return randomGen.Next(min, max)
    End Function

    ''' <summary>
    ''' Alpha is ignored. For example, R=255, G=10, B=200 gives "FF", "A" padded to "0A", and "C8",
    ''' producing "#FF0AC8".
    ''' </summary>
    Public Shared Function ColorToString(myColor As Color) As String
        Return "#" & GetNDigits(myColor.R.ToString("X"), 2) & GetNDigits(myColor.G.ToString("X"), 2) & GetNDigits(myColor.B.ToString("X"), 2)
    End Function

    Private Shared Function GetNDigits(value As String, Optional digits As Integer = 2) As String
        Return FillString(value, digits, "0", True)
    End Function

    ''' <summary>
    ''' Adds filler until the length reaches size and never truncates, so FillString("7", 3, "0")
    ''' gives "007". A filler longer than one character can overshoot the size.
    ''' </summary>
    Public Shared Function FillString(value As String, size As Integer, Optional filler As String = " ", Optional begin As Boolean = True) As String
        While (value.Length < size)
            If (begin) Then
                value = filler & value
            Else
                value += filler
            End If
        End While
        Return value
    End Function

    Public Shared Function ReplaceAll(myString As String, oldString As String, newString As String) As String
        Dim myOutput As String = myString
        ' Repeats Replace until no match remains, which collapses results that form new matches.
        ' For example, "a   b" with two spaces replaced by one becomes "a  b" and then "a b". An
        ' empty oldString makes String.Replace throw an ArgumentException.
        While (myOutput.IndexOf(oldString) > -1)
            myOutput = myOutput.Replace(oldString, newString)
        End While
        Return myOutput
    End Function

End Class
