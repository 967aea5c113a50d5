' Wraps a Server.Ticker for editing in a property grid. The constructor copies the ticker's
' settings into private fields, and each property exposes one of them with the category, label,
' description and editor or converter the grid uses. Every setter stores the new value and raises
' Changed, except Speed, which refuses values outside 1 to 100. Nested classes supply the grid's
' editing aids: a modal text editor, the OLE DB connection dialog, and drop-down lists of
' installed fonts, database objects and columns. The list converters read the edited instance's
' public _database and _dataobject fields, so a connection string must be set before objects can
' be listed, and an object must be chosen before its columns can be listed.
Imports ValneRio.IPoint.Server
Imports Janus.Windows.UI
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Public Class TickerProperties

    ''' <summary>
    ''' The ticker this instance was built from; the setters below change only this object's fields
    ''' and never write to _ticker.
    ''' </summary>
    Public _ticker As Server.Ticker


    ''' <summary>
    ''' Raised after a setter accepts a value; a rejected Speed raises nothing.
    ''' </summary>
    Public Event Changed()

    Public Event RedrawPreview()

    ''' <summary>
    ''' Field initializers run before this body, so each default declared on the copied fields is
    ''' replaced here by the ticker's own value.
    ''' </summary>
    Public Sub New(ByVal value As Server.Ticker)
        ' Creating a FontList enumerates the installed font families, and DefaultValue picks Arial
        ' when present, otherwise the first family; the assignment from value.Font further down
        ' replaces this choice.
        Dim fonts As FontList = New FontList()
        Me._font = fonts.DefaultValue()

        _ticker = value
        'indien bestaand ticker wrt waarde ingevuld 

        _name = value.Name
        _description = value.Description
        _mode = value.Mode
        ' The plain text is wrapped so the grid shows a placeholder and opens the modal editor
        ' declared on Text instead of an inline text box.
        _text = New MultiLineString(value.Text)
        _BackColor = value.BackColor
        _FontColor = value.FontColor
        _font = value.Font
        _Location = value.Location
        _size = value.Size
        _speed = value.Speed
        _direction = value.Direction

        ' The database settings are copied too, so the object and column drop-downs work at once
        ' for a ticker that already has a connection.
        _database = value.Database
        _dataobject = value.DataObject
        _datafield = value.DataField
        _recordseparator = value.RecordSeparator
        _refreshrate = value.RefreshRate

    End Sub

    ''' <summary>
    ''' Like every property here, the getter returns the private field and the setter stores the
    ''' value and raises Changed; the attributes only steer how the grid shows and groups the row.
    ''' </summary>
    <Category("Identification")> _
    <Browsable(True)> _
    <[ReadOnly](False)> _
    <Bindable(False)> _
    <DefaultValue("")> _
    <DesignOnly(False)> _
    <Description("Enter the name of the ticker")> _
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal Value As String)
            _name = Value
            RaiseEvent Changed()
        End Set
    End Property

    <Category("Identification")> _
    <Browsable(True)> _
    <[ReadOnly](False)> _
    <Bindable(False)> _
    <DefaultValue("")> _
    <DesignOnly(False)> _
    <Description("Enter the description of the ticker")> _
    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal Value As String)

            _description = Value
            RaiseEvent Changed()
        End Set
    End Property

    ''' <summary>
    ''' Chooses between the fixed Text and database content; the field starts as
    ''' RealTimeDatabaseOnly before the constructor copies the ticker's mode.
    ''' </summary>
    <Category("Content")> _
    <Browsable(True)> _
    <[ReadOnly](False)> _
    <Bindable(False)> _
    <DefaultValue("")> _
    <DesignOnly(False)> _
    <Description("Choose to display fixed text or realtime database text")> _
    Public Property Mode() As Server.TickerDisplayMode
        Get
            Return _mode
        End Get
        Set(ByVal Value As Server.TickerDisplayMode)
            _mode = Value
            RaiseEvent Changed()
        End Set
    End Property

    ''' <summary>
    ''' The Editor attribute gives this row a button that opens MultiLineStringEditor; the cell
    ''' itself shows the MultiLineString's ToString, which is either empty or a placeholder.
    ''' </summary>
    <Editor(GetType(MultiLineStringEditor), GetType(UITypeEditor))> _
    <Category("Content")> _
    <Browsable(True)> _
    <[ReadOnly](False)> _
    <Bindable(False)> _
    <DefaultValue("")> _
    <DesignOnly(False)> _
    <Description("Fixed text to display")> _
    Public Property Text() As MultiLineString
        Get
            Return _text
        End Get
        Set(ByVal Value As MultiLineString)
            _text = Value
            RaiseEvent Changed()
        End Set
    End Property

#Region "Database .."
    '---------------------------------------ADO DATABASE-----------------------
    ' Its label differs from its category: Mono's property grid files a category under the row of
    ' the same name, and the whole Database category then goes missing.
    <Editor(GetType(databaseEditor), GetType(UITypeEditor))> _
     <Category("Database")> _
     <Browsable(True)> _
     <[ReadOnly](False)> _
     <DisplayName("Database connection")> _
     <Bindable(False)> _
     <DefaultValue("")> _
     <DesignOnly(False)> _
     <Description("Connect to this database to get information from")> _
     Public Property Database() As String
        Get
            ' Holds an OLE DB connection string as produced by databaseEditor; DataObjectList and
            ' DataFieldList open it by reading the public _database field, not through this
            ' property.
            Return _database
        End Get
        Set(ByVal Value As String)
            _database = Value
            RaiseEvent Changed()
        End Set
    End Property

    ''' <summary>
    ''' The drop-down comes from DataObjectList, which lists the tables, views and procedures
    ''' reachable through Database; the name chosen here is what DataFieldList uses to list columns.
    ''' </summary>
    <TypeConverterAttribute(GetType(DataObjectList))> _
    <Category("Database")> _
   <Browsable(True)> _
   <[ReadOnly](False)> _
   <DisplayName("Database object")> _
   <Bindable(False)> _
   <DefaultValue("")> _
   <DesignOnly(False)> _
   <Description("Name of the table, view or query to get the information from")> _
    Public Property DataObject() As String
        Get
            Return _dataobject
        End Get
        Set(ByVal Value As String)
            _dataobject = Value
            RaiseEvent Changed()
        End Set
    End Property

    ''' <summary>
    ''' Filled by DataFieldList from the columns of the object in DataObject; while DataObject is
    ''' empty no list is offered.
    ''' </summary>
    <TypeConverterAttribute(GetType(DataFieldList))> _
    <Category("Database")> _
<Browsable(True)> _
<[ReadOnly](False)> _
<DisplayName("Database column")> _
<Bindable(False)> _
<DefaultValue("")> _
<DesignOnly(False)> _
<Description("Name of the field or column you want to use in the text")> _
    Public Property DataField() As String
        Get
            Return _datafield
        End Get
        Set(ByVal Value As String)
            _datafield = Value
            RaiseEvent Changed()
        End Set
    End Property

    ''' <summary>
    ''' A plain string with no converter, so any characters, including spaces or an empty string,
    ''' can be typed.
    ''' </summary>
    <Category("Database")> _
<Browsable(True)> _
<[ReadOnly](False)> _
<DisplayName("Row separator")> _
<Bindable(False)> _
<DefaultValue("")> _
<DesignOnly(False)> _
<Description("A character or character series that is used to seperate records from a database")> _
    Public Property RecordSeparator() As String
        Get
            Return _recordseparator
        End Get
        Set(ByVal Value As String)
            _recordseparator = Value
            RaiseEvent Changed()
        End Set
    End Property

    ''' <summary>
    ''' Stored as a Double in seconds, with no range check; zero or negative values are accepted
    ''' like any other.
    ''' </summary>
    <Category("Database")> _
<Browsable(True)> _
<[ReadOnly](False)> _
<DisplayName("Refresh rate")> _
<Bindable(False)> _
<DefaultValue("")> _
<DesignOnly(False)> _
<Description("Set the database refresh rate or requery interval to find new information (in seconds)")> _
    Public Property RefreshRate() As Double
        Get
            Return _refreshrate
        End Get
        Set(ByVal Value As Double)
            _refreshrate = Value
            RaiseEvent Changed()
        End Set
    End Property
#End Region


    ''' <summary>
    ''' FontList turns this row into a drop-down restricted to installed font family names; only the
    ''' name is stored, with the point size kept separately in Size.
    ''' </summary>
    <TypeConverterAttribute(GetType(FontList))> _
    <Category("Layout")> _
<Browsable(True)> _
<[ReadOnly](False)> _
<Bindable(False)> _
<DefaultValue("")> _
<DesignOnly(False)> _
<Description("The font used to display the text in the ticker")> _
    Public Property Font() As String
        Get
            Return _font
        End Get
        Set(ByVal Value As String)

            _font = Value
            RaiseEvent Changed()
        End Set
    End Property

    ''' <summary>
    ''' System.Drawing.Color gets the grid's built-in color picker, so no editor attribute is needed
    ''' here or on BackColor.
    ''' </summary>
    <Category("Layout")> _
<Browsable(True)> _
<[ReadOnly](False)> _
<DisplayName("Font color")> _
<Bindable(False)> _
<DefaultValue("")> _
<DesignOnly(False)> _
<Description("The foreground color of this ticker which is used to display the text")> _
    Public Property FontColor() As System.Drawing.Color
        Get
            Return _FontColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _FontColor = Value
            RaiseEvent Changed()
        End Set
    End Property

    <Category("Layout")> _
<Browsable(True)> _
<[ReadOnly](False)> _
<DisplayName("Back color")> _
<Bindable(False)> _
<DefaultValue("")> _
<DesignOnly(False)> _
<Description("The background color of this ticker which is used at the background of the text")> _
    Public Property BackColor() As System.Drawing.Color
        Get
            Return _BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _BackColor = Value
            RaiseEvent Changed()
        End Set
    End Property

    <Category("Layout")> _
<Browsable(True)> _
<[ReadOnly](False)> _
<Bindable(False)> _
<DefaultValue("")> _
<DesignOnly(False)> _
<Description("Choose to display the ticker at the top or the bottom of your presentation")> _
    Public Property Location() As Server.TickerLocation
        Get
            Return _Location
        End Get
        Set(ByVal Value As Server.TickerLocation)
            _Location = Value
            RaiseEvent Changed()
        End Set
    End Property

    ''' <summary>
    ''' Unlike Speed, no range is checked: any Integer, including zero or a negative number, is
    ''' stored and raises Changed.
    ''' </summary>
    <Category("Layout")> _
                <Browsable(True)> _
                <[ReadOnly](False)> _
                <Bindable(False)> _
                <DefaultValue("")> _
                <DesignOnly(False)> _
    <Description("The size of the font used to display the text")> _
    Public Property Size() As Integer
        Get
            Return _size
        End Get
        Set(ByVal Value As Integer)
            _size = Value
            RaiseEvent Changed()
        End Set
    End Property

    <Category("Layout")> _
            <Browsable(True)> _
            <[ReadOnly](False)> _
            <Bindable(False)> _
            <DefaultValue("")> _
            <DesignOnly(False)> _
    <Description("Controls how the ticker is moving")> _
    Public Property Direction() As Server.TickerDirection
        Get
            Return _direction
        End Get
        Set(ByVal Value As Server.TickerDirection)
            _direction = Value
            RaiseEvent Changed()
        End Set
    End Property


    <Category("Layout")> _
            <Browsable(True)> _
            <[ReadOnly](False)> _
            <Bindable(False)> _
            <DefaultValue("")> _
            <DesignOnly(False)> _
        <Description("Set the speed at which the text will move from right to left. A value between 1 and 100 is expected.")> _
        Public Property Speed() As Integer
        Get
            Return _speed
        End Get
        Set(ByVal Value As Integer)
            ' And evaluates both comparisons; input such as 0 or 150 shows a warning and leaves
            ' the previous speed, e.g. 30, unchanged without raising Changed, while 1 and 100 are
            ' accepted as the inclusive bounds.
            If Not (1 <= Value And Value <= 100) Then
                MsgBox("Incorrect value. Please enter a value between 1 and 100.", MsgBoxStyle.Exclamation, ccProgramName)
                Exit Property
            End If
            _speed = Value
            RaiseEvent Changed()
        End Set
    End Property

    Private _name As String
    Private _description As String
    Private _mode As Server.TickerDisplayMode = Server.TickerDisplayMode.RealTimeDatabaseOnly
    Private _text As New MultiLineString("Enter your text here")
    Private _font As String
    Private _size As Integer = 20
    Private _speed As Integer = 30
    Private _direction As Server.TickerDirection = Server.TickerDirection.RightToLeft
    Private _FontColor As System.Drawing.Color
    Private _BackColor As System.Drawing.Color
    Private _Location As Server.TickerLocation = Server.TickerLocation.Bottom

#Region "Type Converters"

    '-------------------------------------------------------------------------------------
    ' MultiLineString class with overridden ToString only.
    '-------------------------------------------------------------------------------------
    Public Class MultiLineString
        Private mString, mS As String
        Public Sub New()
            '--  empty constructor
        End Sub
        Public Sub New(ByVal s As String)
            mString = s
        End Sub

        Public Property Value() As String
            Get
                Return mString
            End Get
            Set(ByVal Value As String)
                mString = Value
            End Set
        End Property

        ''' <summary>
        ''' IIf returns Object, hence the ToString; comparing Nothing with "" is True in VB, so both
        ''' null and empty text show as an empty cell, and any other text, one line or many, shows
        ''' as &lt;...&gt;.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return IIf((mString = ""), "", "<...>").ToString
        End Function
    End Class


    '-------------------------------------------------------------------------------------
    ' TypeConverter for MultiLineString class.  Tell environment how to make MultiLineString
    ' objects from string values and how to make string values from MultiLineString values.
    '-------------------------------------------------------------------------------------
    Public Class MultiLineStringConverter : Inherits TypeConverter
        Public Sub New()
            '--  empty
        End Sub
        '-- overrides CanConvertFrom
        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function
        '-- Override the CanConvertTo method.
        Public Overrides Function CanConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
            ' String is the only target claimed here; every other target type falls back to
            ' TypeConverter's default answer.
            If (destinationType Is GetType(System.String)) Then
                Return True
            End If
            Return MyBase.CanConvertTo(context, destinationType)
        End Function
        '-- converts from
        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
            ' A string typed into the grid becomes a new MultiLineString holding it unchanged;
            ' e.g. "Hello" gives an object whose Value is "Hello".
            If TypeOf value Is String Then
                Try
                    Return New MultiLineString(value.ToString)
                Catch
                    ' Any failure while wrapping is reported as an InvalidCastException carrying
                    ' the input text.
                    Throw New InvalidCastException(value.ToString)
                End Try
            End If
            Return MyBase.ConvertFrom(context, culture, value)
        End Function
        '-- overrides convert to
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            If (destinationType.Equals(GetType(System.String))) Then
                ' For a MultiLineString this returns its placeholder, "" or "<...>", so the string
                ' form does not carry the text itself.
                Return value.ToString
            Else
                Return MyBase.ConvertTo(context, culture, value, destinationType)
            End If
        End Function
    End Class

    '-------------------------------------------------------------------------------------
    ' UITypeEditor class for the MultiLineString class.  uses a form with a text box for editing.
    '-------------------------------------------------------------------------------------
    Public Class MultiLineStringEditor : Inherits UITypeEditor
        ''' <summary>
        ''' Set on each EditValue call from the provider; it is not reused between calls.
        ''' </summary>
        Private service As IWindowsFormsEditorService
        Public Sub New()
            '--  Empty
        End Sub
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, _
                                            ByVal value As Object) As Object
            ' The three checks are joined with And, so all of them are evaluated; when any fails
            ' or no editor service is offered, value is returned exactly as received.
            If (Not context Is Nothing And Not context.Instance Is Nothing And Not provider Is Nothing) Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If (Not service Is Nothing) Then
                    If value Is Nothing Then
                        ' A null value is replaced with an empty MultiLineString so the edit form
                        ' always receives an object.
                        value = New MultiLineString("")
                    End If
                    ' The form title is built from the property's name, e.g. "Edit Text" for the
                    ' Text row, and whatever frmEditorLongString.Edit returns becomes the new
                    ' property value.
                    value = frmEditorLongString.Edit(CType(value, MultiLineString), String.Concat("Edit ", context.PropertyDescriptor.Name))
                End If
            End If
            Return value
        End Function
        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            If (Not context Is Nothing And Not context.Instance Is Nothing) Then
                ' Modal makes the grid show an ellipsis button that calls EditValue; without an
                ' instance the base class decides the style.
                Return UITypeEditorEditStyle.Modal
            Else
                Return MyBase.GetEditStyle(context)
            End If
        End Function
    End Class

    ''' <summary>
    ''' Same shape as MultiLineString but for a connection string: ToString shows "" for null or
    ''' empty text and "&lt;...&gt;" otherwise.
    ''' </summary>
    Public Class databasebuilder
        Private mdatabase, mS As String
        Public Sub New()
            '--  empty constructor
        End Sub
        Public Sub New(ByVal s As String)
            mdatabase = s
        End Sub

        Public Property Value() As String
            Get
                Return mdatabase
            End Get
            Set(ByVal Value As String)
                mdatabase = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return IIf((mdatabase = ""), "", "<...>").ToString
        End Function
    End Class

    Public Class databaseConverter : Inherits TypeConverter
        Public Sub New()
            '--  empty
        End Sub
        '-- overrides CanConvertFrom
        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function
        '-- Override the CanConvertTo method.
        Public Overrides Function CanConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
            If (destinationType Is GetType(System.String)) Then
                Return True
            End If
            Return MyBase.CanConvertTo(context, destinationType)
        End Function
        '-- converts from
        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
            ' The string is returned as is, so a typed connection string passes through unchanged.
            If TypeOf value Is String Then
                Try
                    Return value.ToString
                Catch
                    Throw New InvalidCastException(value.ToString)
                End Try
            End If
            Return MyBase.ConvertFrom(context, culture, value)
        End Function
        '-- overrides convert to
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            If (destinationType.Equals(GetType(System.String))) Then
                Return value.ToString
            Else
                Return MyBase.ConvertTo(context, culture, value, destinationType)
            End If
        End Function
    End Class

    Public Class databaseEditor : Inherits UITypeEditor
        Private service As IWindowsFormsEditorService
        Public Sub New()
            '--  Empty
        End Sub
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, _
                                            ByVal value As Object) As Object
            ' Every failure, such as a COM class that cannot be created or an error raised by the
            ' dialog, lands in the Catch, which shows the message and returns the value as it was
            ' received.
            Try

                ' As in MultiLineStringEditor, And evaluates all three checks, and a failed check
                ' returns value untouched.
                If (Not context Is Nothing And Not context.Instance Is Nothing And Not provider Is Nothing) Then
                    service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                    If Not (service Is Nothing) Then
                        If value Is Nothing Then
                            ' A null value becomes an empty string so it can be assigned as the
                            ' ADO connection's ConnectionString.
                            value = ""
                        End If

                        Dim dl As Object
                        Dim conn As Object

                        ' Both objects are created late-bound from COM ProgIDs, so the member
                        ' calls below are resolved at run time; PromptEdit shows the data link
                        ' dialog on the connection and, only when it returns True, the edited
                        ' connection string replaces value, so cancelling keeps the old string.
                        dl = CreateObject("DataLinks")
                        'create the dialog instance

                        conn = CreateObject("ADODB.Connection")
                        'create a connection object

                        conn.ConnectionString = value
                        'set the connection string TO OUR STRING

                        If dl.PromptEdit(conn) Then
                            'show the dialog so the user can edit 
                            value = conn.ConnectionString
                            ' set the new connection string
                        End If


                    End If
                End If
                Return value
            Catch ex As Exception
                MsgBox("Error: " & ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
                Return value
            End Try
        End Function

        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            If (Not context Is Nothing And Not context.Instance Is Nothing) Then
                Return UITypeEditorEditStyle.Modal
            Else
                Return MyBase.GetEditStyle(context)
            End If
        End Function
    End Class

    ''' <summary>
    ''' Offers installed font family names as a drop-down; the names are read once in the
    ''' constructor, so fonts installed afterwards appear only in a newly created FontList.
    ''' </summary>
    Public Class FontList
        Inherits StringConverter
        Private _fonts() As String

        Public Function DefaultValue() As String
            ' On Error Resume Next lets a failing step be skipped, so the function still returns
            ' whatever retval holds at that point.
            On Error Resume Next

            'We have to be a bit defensive, just in case no fonts
            'are installed!
            Dim retval As String = Nothing

            Dim fc As New System.Drawing.Text.InstalledFontCollection
            For Each ff As FontFamily In fc.Families
                'If we don't find Arial, we'll just take the first one
                If retval Is Nothing Then retval = ff.Name


                ' Example: families Calibri, Arial, Verdana first set retval to Calibri, then to
                ' Arial when it is reached; without Arial the first family wins, and with no
                ' families the result stays Nothing. ToUpper makes the match ignore case.
                If ff.Name.ToUpper = "ARIAL" Then retval = ff.Name
            Next
            Return retval
        End Function
        Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Returns the array filled in the constructor, not a fresh enumeration.
            Return New StandardValuesCollection(_fonts)
        End Function

        Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            'Must return true for GetStandardValuesExclusive AND
            'GetStandardValues to have a chance to be called
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
            'Just to be clear.  However, this is actually the 
            'default value.  Return False to allow edit control
            'to be not readonly and the user can enter values
            'not in your list!
            Return True
        End Function

        Sub New()
            On Error Resume Next
            'Get a list of the currently installed fonts
            Dim fc As New System.Drawing.Text.InstalledFontCollection
            Dim i As Integer = 0

            ' Sizing the array to the family count lets the loop fill it by index; with no
            ' families Length - 1 is -1, which gives an empty array.
            ReDim _fonts(fc.Families.Length - 1)
            For Each ff As FontFamily In fc.Families
                _fonts(i) = ff.Name
                i += 1
            Next
        End Sub

    End Class


    ''' <summary>
    ''' Builds its list afresh on each GetStandardValues call by opening the connection named in the
    ''' edited instance, so the drop-down reflects the database at the moment it is opened.
    ''' </summary>
    Public Class DataObjectList
        Inherits StringConverter
        Private _dataobjects() As String

        Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' With On Error Resume Next, a statement that fails is skipped and execution
            ' continues; Exit Function returns Nothing, which means no drop-down list is shown.
            On Error Resume Next
            ' Mono has no OLE DB: each OleDb object it makes throws again when finalized, which ends
            ' the program, so there no list is offered.
            If System.Type.GetType("Mono.Runtime") IsNot Nothing Then Exit Function
            Static lastDatabase As String = ""
            Dim conn As System.Data.OleDb.OleDbConnection
            Dim dt As DataTable
            Dim i As Integer

            'get the value of the database string
            'this is provided by the connection builder editor
            conn = New System.Data.OleDb.OleDbConnection(context.Instance._database)
            ' context.Instance is typed Object, so _database is read late-bound, which works
            ' because that field is Public.
            conn.Open()

            'iterate through the table schema
            'we are building a default list of tables
            dt = conn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing)
            ' SortedList keeps names unique and in key order; the Contains check avoids the
            ' exception Add throws for a key already present, e.g. a name reported under two table
            ' types.
            Dim list As New SortedList()
            For Each row As DataRow In dt.Rows
                ' Only these four Table_Type values are kept; any other type the provider reports
                ' is left out.
                If row("Table_Type").ToString = "TABLE" Or row("Table_Type").ToString = "VIEW" Or row("Table_Type").ToString = "PASS-THROUGH" Or row("Table_Type").ToString = "LINK" Then
                    If Not list.Contains(row("TABLE_NAME")) Then
                        list.Add(row("TABLE_NAME"), row("TABLE_NAME"))
                    End If
                End If
            Next
            ''now do stored procedures, i don't want to add stored procedures that take input parameters
            dt = conn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Procedures, Nothing)
            For Each row As DataRow In dt.Rows
                ' Only procedure rows whose Procedure_Type equals 2 are added, and they share the
                ' SortedList with the tables, so a procedure named like a table appears once.
                If row("Procedure_Type") = 2 Then
                    If Not list.Contains(row("Procedure_NAME")) Then
                        list.Add(row("Procedure_NAME"), row("Procedure_NAME"))
                    End If
                End If
            Next
            conn.Close()
            ' The merged names are copied out in sorted order; e.g. tables Orders and Customers
            ' plus a procedure Report give Customers, Orders, Report.
            ReDim _dataobjects(list.Count - 1)
            For Each Value As String In list.Values
                _dataobjects(i) = Value
                i += 1
            Next
            lastDatabase = context.Instance._database
            Return New StandardValuesCollection(_dataobjects)
        End Function

        Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            'Must return true for GetStandardValuesExclusive AND
            'GetStandardValues to have a chance to be called
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
            'Just to be clear.  However, this is actually the 
            'default value.  Return False to allow edit control
            'to be not readonly and the user can enter values
            'not in your list!
            Return True
        End Function

        Sub New()

        End Sub


    End Class

    ''' <summary>
    ''' Lists the column names of the object held in the instance's _dataobject, using the same
    ''' _database connection string as DataObjectList.
    ''' </summary>
    Public Class DataFieldList
        Inherits StringConverter
        Private _datafields() As String

        Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection

            On Error Resume Next
            'gets list of fields in a table or view of the query
            Static lastDatabase As String = ""
            Static tvq As String = ""
            ' With no object chosen the function returns Nothing, so no drop-down is shown; this
            ' check comes before the Mono test and needs no database.
            If context.Instance._dataobject = "" Then
                Exit Function
            End If
            ' No OLE DB on Mono, as in DataObjectList.
            If System.Type.GetType("Mono.Runtime") IsNot Nothing Then Exit Function
            Dim conn As System.Data.OleDb.OleDbConnection
            Dim i As Integer

            'get the value of the database string
            'this is provided by the connection builder editor
            conn = New System.Data.OleDb.OleDbConnection(context.Instance._database)
            conn.Open()

            'get the columns
            Dim DBC As New System.Data.OleDb.OleDbCommand
            Dim dt As New System.Data.DataTable
            ' TableDirect passes the object name as the whole command, so the provider returns all
            ' of that object's rows and columns.
            DBC.CommandType = CommandType.TableDirect
            DBC.CommandText = context.Instance._dataobject
            DBC.Connection = conn
            Dim DBA As New System.Data.OleDb.OleDbDataAdapter(DBC)
            ' Fill loads the rows as well as the schema, yet only the column captions are used
            ' below; a caption that was never set equals the column name.
            DBA.Fill(dt)
            dt.TableName = context.Instance._dataobject
            conn.Close()

            lastDatabase = context.Instance._database

            tvq = context.Instance._dataobject

            ' Example: an object with columns Id, Name and Price gives a three-entry array in the
            ' table's column order.
            ReDim _datafields(dt.Columns.Count - 1)
            For Each col As DataColumn In dt.Columns
                _datafields(i) = col.Caption
                i += 1
            Next

            Return New StandardValuesCollection(_datafields)
        End Function

        Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            'Must return true for GetStandardValuesExclusive AND
            'GetStandardValues to have a chance to be called
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
            'Just to be clear.  However, this is actually the 
            'default value.  Return False to allow edit control
            'to be not readonly and the user can enter values
            'not in your list!
            Return True
        End Function

        Sub New()

        End Sub


    End Class
#End Region

    ''' <summary>
    ''' _database and _dataobject are Public because the nested list converters read them late-bound
    ''' through context.Instance.
    ''' </summary>
    Public _database As String = ""
    Public _dataobject As String = ""
    Dim _dataobjects As New DataObjectList
    Dim _datafield As String
    ''' <summary>
    ''' These defaults, " * " and 10 seconds, hold only until the constructor copies the ticker's
    ''' own separator and refresh rate.
    ''' </summary>
    Dim _recordseparator As String = " * "
    Dim _refreshrate As Double = 10

End Class
