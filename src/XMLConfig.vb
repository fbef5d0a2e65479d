Imports System.IO
Imports Microsoft.Win32
Imports System.Xml

''' <summary>
''' Holds settings as key and value rows in one DataSet table, read from and written to an XML
''' file. Changes stay in memory until SaveXML is called.
''' </summary>
Public Class XMLConfig

    Private Const XML_Suffix As String = ".cfg"

#Region " Data Structures "

    Public Enum YesNoEnum
        Yes
        No
    End Enum

#End Region

#Region " XMLConfig Vars "

    Private _XMLPath As String
    Private _AppPath As String
    Private _ExeName As String

#End Region

#Region " Data Table Initialization "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Initializes the DataSet.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private _ds As New DataSet
    ''' <summary>
    ''' Every other member reaches this table as Tables(0), so it must stay the first table.
    ''' </summary>
    Private Sub InitializeDataset()
        ' WriteXml uses the DataSet name as the root element, so the file's root is the
        ' lower-cased program file name.
        _ds.DataSetName = _ExeName.ToLower
        _ds.Tables.Add("appSettings")
        _ds.Tables(0).Columns.Add("key", GetType(String))
        _ds.Tables(0).Columns.Add("value", GetType(String))
    End Sub

#End Region

#Region " Constructors "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    New
    ''' </summary>
    ''' <param name="LoadXML">
    '''    The load XML.
    ''' </param>
    ''' -----------------------------------------------------------------------------
    Private Sub [_New](ByVal LoadXML As YesNoEnum)

        _AppPath = System.Reflection.Assembly.GetExecutingAssembly.Location
        ' Dir returns only the file name part of the assembly path, for example "notes.exe".
        _ExeName = Dir(_AppPath)
        ' Cutting the name off leaves the folder with its trailing separator, for example
        ' "C:\Apps\". ResetXMLPath relies on that separator.
        _AppPath = System.IO.Path.GetFullPath(Left(_AppPath, Len(_AppPath) - Len(_ExeName)))
        ' Both _AppPath and _ExeName must be set before these two calls, because the path and
        ' the DataSet name are built from them.
        ResetXMLPath()
        InitializeDataset()
        If LoadXML = YesNoEnum.Yes Then
            Me.LoadXML()
        End If

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Constructor for XMLConfig
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()
        [_New](YesNoEnum.No)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Constructor for XMLConfig
    ''' </summary>
    ''' <param name="LoadXML">
    '''    The load XML.
    ''' </param>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal LoadXML As YesNoEnum)
        MyBase.New()
        [_New](LoadXML)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Constructor for XMLConfig
    ''' </summary>
    ''' <param name="XMLPath">
    '''    The XML path.
    ''' </param>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal XMLPath As String, Optional ByVal LoadXML As YesNoEnum = YesNoEnum.No)
        MyBase.New()
        ' Loading is held back here so that it reads the given path rather than the default
        ' Config.cfg.
        [_New](YesNoEnum.No)
        Me.XMLPath = XMLPath
        If LoadXML = YesNoEnum.Yes Then
            Me.LoadXML()
        End If
    End Sub


#End Region

#Region " Load / Save Subroutines "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Loads the XML into the dataset.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub LoadXML()
        Try
            ' This empties the rows but keeps the table, so ReadXml fills the same appSettings
            ' table.
            _ds.Clear()
            _ds.ReadXml(_XMLPath, XmlReadMode.InferSchema)
        Catch ex As Exception
            ' Any read failure, a missing file included, reaches the caller as this exception
            ' with only the path in its message.
            Throw New Exception("Unable to load " & _XMLPath & ".")
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Saves the dataset to the XML path.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub SaveXML()
        Try
            _ds.WriteXml(_XMLPath)
        Catch ex As Exception
            Throw New Exception("Could not save to " & _XMLPath & ".")
        End Try
    End Sub

#End Region


#Region " Item "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Returns value of the specified key.
    ''' </summary>
    ''' <param name="Key">
    '''    The Key to look for.
    ''' </param>
    ''' <value>
    '''    The value.
    ''' </value>
    ''' -----------------------------------------------------------------------------
    Default Public Property Item(ByVal Key As String) As String
        Get
            Dim dv As New DataView(_ds.Tables(0))
            Dim intRow As Integer = -1

            dv.Sort = "key"
            ' Keys are stored upper-cased and trimmed, so " theme" and "THEME" are the same
            ' key. A Nothing key fails here. Find returns -1 when no row matches.
            intRow = dv.Find(Key.ToUpper.Trim)

            If intRow > -1 Then
                Return dv.Item(intRow)("value")
            Else
                Throw New Exception("Cannot find the specified key.")
            End If
        End Get

        Set(ByVal NewValue As String)
            Dim dv As New DataView(_ds.Tables(0))
            Dim intRow As Integer = -1

            dv.Sort = "key"
            intRow = dv.Find(Key.ToUpper.Trim)

            ' An unknown key adds a new row, so setting a key never throws for a missing
            ' entry.
            If intRow = -1 Then
                Dim row() As String = New String() {Key.ToUpper.Trim, NewValue}
                _ds.Tables(0).Rows.Add(row)
            Else
                ' The DataSet compares without regard to case by default, so a key read from
                ' the file as "theme" matches. It is rewritten here in the stored upper-case
                ' form.
                dv.Item(intRow)("key") = Key.ToUpper.Trim
                dv.Item(intRow)("value") = NewValue
            End If
        End Set
    End Property

#End Region

#Region " KeyCount "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Returns the number of Keys in the Dataset.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function KeyCount()
        ' Rows removed with Remove stay in Rows until changes are accepted; a DataView leaves
        ' them out.
        KeyCount = New DataView(_ds.Tables(0)).Count
    End Function

#End Region

#Region " Clear "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Clears the Keys in the Dataset.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub Clear()
        _ds.Tables(0).Rows.Clear()
    End Sub

#End Region


#Region " XMLPath "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Gets and Sets the XML path.
    ''' </summary>
    ''' <value>
    '''    The XML path.
    ''' </value>
    ''' -----------------------------------------------------------------------------
    Public Property XMLPath() As Object
        Get
            Return Me._XMLPath
        End Get
        Set(ByVal Value As Object)
            _XMLPath = Value
        End Set
    End Property

#End Region

#Region " ResetXMLPath "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Resets the XML path to Config.cfg in the application directory.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub ResetXMLPath()
        ' With an application folder of "C:\Apps\", this gives "C:\Apps\Config.cfg".
        _XMLPath = _AppPath & "Config" & XML_Suffix
    End Sub

#End Region

#Region " Remove "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Removes the specified Key from the Dataset.
    ''' </summary>
    ''' <param name="Key">
    '''    The Key to remove.
    ''' </param>
    ''' -----------------------------------------------------------------------------
    Public Sub Remove(ByVal Key As String)
        Dim dv As New DataView(_ds.Tables(0))
        Dim intRow As Integer = -1

        dv.Sort = "key"
        intRow = dv.Find(Key.ToUpper.Trim)

        If intRow > -1 Then
            ' Delete only marks the row. WriteXml leaves out deleted rows, so the key is gone
            ' from the file after SaveXML.
            dv.Item(intRow).Delete()
        Else
            Throw New Exception("Cannot find the specified key.")
        End If
    End Sub

#End Region

#Region " GetDataTable "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Returns the AppSettings table within the Dataset.
    ''' </summary>
    ''' <returns>
    '''    The data table.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetDataTable() As DataTable
        ' This returns the live table, so edits made through it change the stored settings.
        Return _ds.Tables(0)
    End Function

#End Region

End Class
