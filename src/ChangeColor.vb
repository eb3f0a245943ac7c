' Rewrites colors inside SVG markup held as a string. ChangeForegroundColor uses GetIndexList to
' find every occurrence of an old color and replaces each one by position. ChangeBackgroundColor
' parses the markup and sets the fill of the first element whose name appears in myForms, trying
' the names in order. myForms is copied from My.Settings.BackColorForm when the instance is built.
' Both methods return the input unchanged when an exception occurs.
Imports System.Web
Imports System.Xml

Public Class ChangeColor


#Region "Constants"

    ''' <summary>
    ''' Order matters: ChangeBackgroundColor tries these element names one by one, starting at index
    ''' 0.
    ''' </summary>
    Private myForms As List(Of String) = New List(Of String)

#End Region
#Region "Functions to Manage"

    '------------------------------------------------------------------------------
    Public Sub New()
        For Each myValue As String In My.Settings.BackColorForm
            myForms.Add(myValue)
        Next
    End Sub
    '------------------------------------------------------------------------------
    Public Function ChangeForegroundColor(ByVal mySVG As String, ByVal newColor As String, ByVal oldColor As String) As String
        Dim myString As String = mySVG
        Try
            Dim myStart As String
            Dim myEnd As String
            ' Each match is overwritten as exactly 7 characters, whatever the length of oldColor.
            ' Positions come from the original mySVG, so they line up with myString only while
            ' newColor is also 7 characters. For example, "#000000" becoming "#ff0000" at indexes
            ' 10 and 40 replaces both.
            For Each myIndex As Integer In GetIndexList(mySVG, oldColor)
                myStart = myString.Substring(0, myIndex)
                myEnd = myString.Substring(myIndex + 7)
                myString = myStart & newColor & myEnd
            Next
        Catch ex As Exception
            Logger.Write("Could not change foreground color from '" & oldColor & "' to '" & newColor & "' : " & ex.Message, Logger.LEVEL.ERROR)
            myString = mySVG
        End Try
        Return myString
    End Function
    '------------------------------------------------------------------------------
    Public Function ChangeBackgroundColor(ByVal mySVG As String, ByVal newColor As String, Optional ByVal myFormIndex As Integer = 0) As String
        Dim myString As String = mySVG
        Dim found As Boolean = False
        Try
            Dim myDocument As XmlDocument = String2XML(mySVG)
            Dim myNode As XmlNode
            Dim myNodeChild As XmlNode
            ' Only children of the document's top-level nodes are examined, such as the direct
            ' children of the root svg element. Deeper elements are not searched.
            For Each myNode In myDocument.ChildNodes
                For Each myNodeChild In myNode.ChildNodes
                    If myNodeChild.Name = myForms(myFormIndex) Then
                        Dim myAttribute As XmlAttribute = myNodeChild.Attributes("fill")
                        If myAttribute IsNot Nothing Then
                            ' Appending an attribute whose name is already in the collection
                            ' replaces the existing one, so this overwrites the old fill. Only
                            ' elements that already carry a fill are changed.
                            Dim newAttribute As XmlAttribute = myDocument.CreateAttribute("fill")
                            newAttribute.Value = newColor
                            myNodeChild.Attributes.Append(newAttribute)
                            ' Moving the element to first child makes it paint before, and so
                            ' beneath, its siblings. The loops exit right away because the child
                            ' list has just changed.
                            myNode.RemoveChild(myNodeChild)
                            myNode.PrependChild(myNodeChild)
                            found = True
                            Exit For
                        End If
                    End If
                Next
                If found Then
                    Exit For
                End If
            Next
            ' With no match, the next name is tried on the original markup. For myForms = {"rect",
            ' "circle"} and no filled rect, the call retries with "circle"; if that also fails,
            ' the last call returns the reserialized, unchanged document.
            If Not found And myFormIndex < myForms.Count - 1 Then
                myFormIndex = myFormIndex + 1
                myString = ChangeBackgroundColor(mySVG, newColor, myFormIndex)
            Else
                myString = XML2String(myDocument)
            End If
        Catch ex As Exception
            Logger.Write("Could not change background color to '" & newColor & "' : " & ex.Message, Logger.LEVEL.ERROR)
            myString = mySVG
        End Try
        Return myString
    End Function
    '------------------------------------------------------------------------------
    Private Function GetIndexList(ByVal myString As String, ByVal mySearch As String) As List(Of Integer)
        Dim myList As List(Of Integer) = New List(Of Integer)
        Dim myIndex As Integer = -1
        myIndex = myString.IndexOf(mySearch)
        Try
            While myIndex > -1
                myList.Add(myIndex)
                ' The search resumes after the end of each match, so overlapping occurrences are
                ' not counted.
                myIndex = myString.IndexOf(mySearch, myIndex + mySearch.Length)
            End While
        Catch ex As Exception
            Logger.Write("Could not search index of '" & mySearch & "' in string (" & myString.Length.ToString & ") after position '" & (myIndex + 1).ToString & "' : " & ex.Message, Logger.LEVEL.WARNING)
        End Try
        Return myList
    End Function

#End Region

End Class
