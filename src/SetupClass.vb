' Keeps string settings as child elements of one XML root, where each key is an element name and
' its inner text is the value. The constructors load a file or fall back to an empty root. The
' setters ignore all calls until isInitialising is set False. SaveSetup writes to the remembered
' file or asks the user for a path.
Imports System.Xml

Public Class SetupClass
    'Declare variables

    Private Const RootName As String = "<WatermarkImage></WatermarkImage>"
    Private xmlDoc As New XmlDocument()
    Private xmlFilename As String

    ''' <summary>
    ''' Starts True, so every SetKeyValuePair call is dropped until a caller sets this False after
    ''' loading its UI.
    ''' </summary>
    Private m_isInitialising As Boolean = True

    Public Property isInitialising() As Boolean
        Get

            Return Me.m_isInitialising

        End Get
        Set(ByVal Value As Boolean)

            Me.m_isInitialising = Value

        End Set
    End Property

    Public Sub New()
        ' Nothing stops the document from resolving external resources such as DTDs.
        xmlDoc.XmlResolver = Nothing
        'Create the root element and add it to the document
        xmlDoc.LoadXml(RootName)
        xmlFilename = ""
    End Sub

    Public Sub New(ByVal filename As String)
        xmlDoc.XmlResolver = Nothing
        'Load the configuration file

        xmlFilename = filename
        Try
            ' Any failure, such as a missing file or malformed XML, leaves an empty root. The name
            ' is kept, so a later SaveSetup creates or replaces that file.
            xmlDoc.Load(filename)
        Catch ex As Exception
            'Create the root element and add it to the document
            xmlDoc.LoadXml(RootName)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the element the first time a key is used and overwrites its text afterwards. The key
    ''' must be a valid XML name, or CreateElement throws XmlException.
    ''' </summary>
    Public Sub SetKeyValuePair(ByVal key As String, ByVal value As String)
        If isInitialising Then
            Exit Sub
        End If
        'Find the element in the list
        If xmlDoc.DocumentElement.Item(key) Is Nothing Then
            'Create node
            Dim newElem As XmlElement = xmlDoc.CreateElement(key)

            'Add the node
            xmlDoc.DocumentElement.AppendChild(newElem)
        End If
        'Set the value
        xmlDoc.DocumentElement.Item(key).InnerText = value
    End Sub

    Public Sub SetKeyValuePair(ByVal key As String, ByVal value As Integer)
        If isInitialising Then
            Exit Sub
        End If
        ' For example, 42 is stored as "42".
        SetKeyValuePair(key, value.ToString())
    End Sub

    Public Sub SetKeyValuePair(ByVal key As String, ByVal value As Boolean)
        If isInitialising Then
            Exit Sub
        End If
        ' Booleans are stored as "1" or "0", which is the "1" that readers test for.
        If value Then
            SetKeyValuePair(key, "1")
        Else
            SetKeyValuePair(key, "0")
        End If
    End Sub

    ''' <summary>
    ''' A missing key returns "", the same as an empty stored value.
    ''' </summary>
    Public Function GetKeyValue(ByVal key As String) As String
        'Check it exists
        If Not xmlDoc.DocumentElement.Item(key) Is Nothing Then
            GetKeyValue = xmlDoc.DocumentElement.Item(key).InnerText
        Else
            GetKeyValue = ""
        End If
    End Function

    Public Function SaveSetup() As Boolean
        ' Applies when the parameterless constructor was used. If the user cancels the dialog, the
        ' name stays empty and the method returns False.
        If xmlFilename = "" Then
            Dim SaveFileDialog1 As New SaveFileDialog()

            Dim result As DialogResult = SaveFileDialog1.ShowDialog()
            If result = DialogResult.OK Then
                xmlFilename = SaveFileDialog1.FileName
            End If

        End If

        If xmlFilename <> "" Then
            Return SaveSetup(xmlFilename)
        Else
            Return False
        End If
    End Function

    Public Function LoadSetup(ByVal filename As String) As Boolean
        Dim success As Boolean = False
        ' The name is kept even when the load fails, so the next save targets it.
        xmlFilename = filename
        Try
            xmlDoc.Load(filename)
            success = True
        Catch ex As Exception
            'Create the root element and add it to the document
            xmlDoc.LoadXml(RootName)
        End Try
        Return success
    End Function

    Public Function SaveSetup(ByVal filename As String) As Boolean
        Try
            xmlDoc.Save(filename)
            ' The name is recorded only after a successful write. A failed write returns False
            ' instead of throwing.
            xmlFilename = filename
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
End Class
