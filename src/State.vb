' Persists settings in an XML document whose root is a Configuration element. Each value is stored
' as an add element with key and value attributes, under a child element named by the caller.
' xml_Load and xml_Save open or create the document and pass it to a caller-supplied delegate,
' which then calls the typed xml_LoadProp and xml_SetProp overloads. Each typed setter turns its
' value into text and passes it to the string xml_SetProp. Each loader reads text through the
' three-argument xml_GetProp and converts it back, using a supplied default when the key is absent
' or the text cannot be converted.
Option Strict On
Option Explicit On 
Imports System.IO
Imports System.Xml

''' <summary>
''' Holds a document reference and naming settings for the IState members; all XML reading and
''' writing is done by the shared helpers, which need no instance.
''' </summary>
Public Class State
    Implements IState
#Region " State Management "
    ''' <summary>
    ''' State_Node and State_keyPrefix read and write stateNode and statePrefix. The parameterless
    ''' and one-argument load and save overloads pass node and keyPrefix instead, so the two pairs
    ''' are independent of each other.
    ''' </summary>
    Private Structure StateProps
        Dim stateNode As String
        Dim statePrefix As String
        Dim node As String
        Dim keyPrefix As String
    End Structure
    Private mudtProps As StateProps
    ''' <summary>
    ''' Document used by the parameterless State_Load and State_Save; it is whatever the constructor
    ''' received, possibly Nothing.
    ''' </summary>
    Private mxDoc As XmlDocument
    ''' <summary>
    ''' Keeps the given document for the parameterless overloads; no root element is checked or
    ''' created here.
    ''' </summary>
    Public Sub New(ByVal xDoc As XmlDocument)
        mxDoc = xDoc
        mudtProps.stateNode = "state"
        mudtProps.statePrefix = String.Empty
        mudtProps.node = String.Empty
        mudtProps.keyPrefix = String.Empty

    End Sub
    ''' <summary>
    ''' Declared inside State and implemented by it, so outside code refers to it as State.IState.
    ''' </summary>
    Public Interface IState
        Property State_Node() As String
        Property State_keyPrefix() As String
        Sub State_Save(ByVal xDoc As XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        Sub State_Save(ByVal xDoc As XmlDocument)
        Sub State_Load(ByVal xDoc As XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        Sub State_Load(ByVal xDoc As XmlDocument)
    End Interface
    Public Property node() As String
        Get
            Return mudtProps.node
        End Get
        Set(ByVal value As String)
            mudtProps.node = value
        End Set
    End Property
    Public Property keyPrefix() As String
        Get
            Return mudtProps.keyPrefix
        End Get
        Set(ByVal value As String)
            mudtProps.keyPrefix = value
        End Set
    End Property
    Public Property State_Node() As String Implements IState.State_Node
        Get
            Return mudtProps.stateNode
        End Get
        Set(ByVal value As String)
            mudtProps.stateNode = value
        End Set
    End Property
    Public Property State_keyPrefix() As String Implements IState.State_keyPrefix
        Get
            Return mudtProps.statePrefix
        End Get
        Set(ByVal value As String)
            mudtProps.statePrefix = value
        End Set
    End Property
    ''' <summary>
    ''' The parameterless overloads use the constructor's document together with the stored node and
    ''' keyPrefix, then defer to the three-argument form.
    ''' </summary>
    Public Sub State_Load()
        State_Load(mxDoc, mudtProps.node, mudtProps.keyPrefix)
    End Sub
    Public Sub State_Load(ByVal xDoc As XmlDocument) Implements IState.State_Load
        State_Load(xDoc, mudtProps.node, mudtProps.keyPrefix)
    End Sub
    Public Sub State_Load(ByVal xDoc As XmlDocument, ByVal sNode As String, ByVal keyPrefix As String) Implements IState.State_Load
    End Sub
    Public Sub State_Save()
        State_Save(mxDoc, mudtProps.node, mudtProps.keyPrefix)
    End Sub
    Public Sub State_Save(ByVal xDoc As XmlDocument) Implements IState.State_Save
        State_Save(xDoc, mudtProps.node, mudtProps.keyPrefix)
    End Sub

    Public Sub State_Save(ByVal xDoc As XmlDocument, ByVal sNode As String, ByVal keyPrefix As String) Implements IState.State_Save
    End Sub
    '////////////////////////////////////////////////////
    'XML functions
    'XML_LoadProp functions - autopopulate propref from SStreams.
    'prop <propref> must be mutator, use private member
    'return value will be value as stored in xml file, default if not present,
    'or throw exception.
    '////////////////////////////////////////////////////
    Public Delegate Sub xml_LoadDelegate(ByVal xDoc As XmlDocument)
    ''' <summary>
    ''' Callbacks that receive the prepared document; xml_Load and xml_Save both ensure it has a
    ''' document element before invoking them.
    ''' </summary>
    Public Delegate Sub xml_SaveDelegate(ByVal xDoc As XmlDocument)
    ''' <summary>
    ''' Root element name used whenever a document has to be created or given a root.
    ''' </summary>
    Const xml_xDocConfigElement As String = "Configuration"
    ''' <summary>
    ''' Reads xFile if it exists, otherwise starts from an empty document, adds a Configuration root
    ''' when there is none, then hands the document to xLoad. The document is dropped afterwards, so
    ''' xLoad must copy out whatever it needs.
    ''' </summary>
    Public Shared Sub xml_Load( _
      ByVal xFile As String, _
      ByVal xLoad As xml_LoadDelegate)
        Dim xDoc As New XmlDocument
        ' Any exception from reading the file or from xLoad ends the call quietly; the caller gets
        ' no error, and xLoad may have run only partly.
        Try
            If File.Exists(xFile) Then
                xDoc.Load(xFile)
            End If
            If xDoc.DocumentElement Is Nothing Then
                xDoc.AppendChild(xDoc.CreateElement(xml_xDocConfigElement))
            End If
            xLoad.Invoke(xDoc)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Re-reads the current file first, so keys that xSave does not touch are kept. It then lets
    ''' xSave modify the document and overwrites xFile with indented XML. Returns True on success
    ''' and False if loading, the callback or writing throws.
    ''' </summary>
    Public Shared Function xml_Save( _
      ByVal xFile As String, _
      ByVal xSave As xml_SaveDelegate _
      ) As Boolean
        Dim xDoc As New XmlDocument
        Try
            ' Test whether file exists
            If File.Exists(xFile) Then
                'load the file
                xDoc.Load(xFile)
                'open the document element if not open.
                If xDoc.DocumentElement Is Nothing Then
                    xDoc.CreateElement(xml_xDocConfigElement)
                End If
            Else
                'create a generic element under which we attach our data.
                xDoc.LoadXml("<Configuration></Configuration>")
            End If

            'save data at the document element.
            xSave.Invoke(xDoc)
            ' save the file
            Dim xtw As XmlTextWriter = New XmlTextWriter(xFile, Nothing)
            ' The Finally closes the writer even when Save throws, releasing the file before the
            ' outer Catch returns False.
            Try
                xtw.Formatting = Formatting.Indented
                xDoc.Save(xtw)
            Finally
                xtw.Close()
            End Try
            ' Only reached after the document has been written and the writer closed.
            xml_Save = True

        Catch ex As Exception
            Return False
        End Try
    End Function
    '////////////////////////////////////////////////////
    'XML Functions - prep, create, query, and set properties in xml 
    'file.
    'States for each xml_functions (call them yourself if you want 
    'non-automated control) include:
    ' Load - xDoc is created from file.
    ' Save - xdoc is loaded or created then saved to file.
    ' LoadProp(...) - Loads property <propRef> from xml key <key> and 
    '   node <sNode>, and assigns passed value <PropRef> to this xml
    '   property, or passed default value <PropDefaultValue>
    ' SaveProp(...) - Saves property <propRef> to xml key <key> on node
    '   <sNode>, or passes <propRef> to GetDefault
    'To use these functions and get state persistance:
    '
    ' Dim xDoc as new xml.XmlDocument
    ' xml_Save(<filename>, Addressof MySaveFunction)
    '
    'MySaveFunction(xdoc)
    'typically, xdoc will be opened or created for you with the root node. 
    '  so if you assume that your data will be stored only on your 
    '  class node <sNode> in the xdoc tree, then save on node <sNode>
    '  as follows:
    '   SaveProp(xdoc, <sNode>,<key>,<propref>)
    '   LoadProp(xdoc, <sNode>,<key>,DefaultValue,<propref>)
    '   <sNode> will be appended to root if not found on query/save. 
    '  If you can assume that the root object node <sNode> already
    '  exists, you can query it as follows:
    '     Dim node as xmlnode
    '     node = xDoc.Documentelement.selectSingle(<nodeName>)
    '  and set/query any value under this node with your own 
    '  xml code, or with GetProp(...), SetProp(...) as follows:
    '  <value> = GetProp(<xdoc>, <sNode>,<key>)
    '    ^ <value> can be string or any value type as per overloads.
    '  SetProp(xdoc,<sNode>,<key>,<value>)
    '    ^ <xDoc> is always passed ByRef.
    '////////////////////////////////////////////////////
    Public Shared Function xml_xDocPrep( _
    Optional ByVal xDoc As XmlDocument = Nothing) As XmlDocument
        ' Returns a document ready for the helpers: a new one with a Configuration root when none
        ' is given, or the given one with a root appended when it has none. A document that
        ' already has a root element is returned unchanged, whatever that element is named.
        If xDoc Is Nothing Then
            xDoc = New XmlDocument
            xDoc.LoadXml("<Configuration></Configuration>")
        ElseIf xDoc.DocumentElement Is Nothing Then
            xDoc.AppendChild(xDoc.CreateElement(xml_xDocConfigElement))
        Else
            If xDoc.DocumentElement(xml_xDocConfigElement) Is Nothing Then
                xDoc.CreateElement(xml_xDocConfigElement)
            End If
        End If
        Return xDoc
    End Function

    ''' <summary>
    ''' Returns the value attribute of the add element with the given key under root/sNode. Returns
    ''' Nothing when the document has no root, no such element exists, or the element lacks a value
    ''' attribute.
    ''' </summary>
    Public Shared Function xml_GetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String _
    ) As String
        Dim xValue As String
        If xDoc.DocumentElement Is Nothing Then Return Nothing
        ' The path is absolute, so it resolves from the document root even though SelectSingleNode
        ' is called on the root element. With root Configuration, sNode "Main" and key "Width" it
        ' becomes /Configuration/Main/add[@key="Width"]. The key is inserted verbatim, so a key
        ' containing a double quote makes an invalid expression; SelectSingleNode then throws, and
        ' this overload does not catch it.
        Dim xNodeStr As String = "/" & _
         xDoc.DocumentElement.Name & "/" & sNode
        Dim xAddStr As String = _
         xNodeStr & "/add[@key=" & ControlChars.Quote & key & ControlChars.Quote & "]"

        Dim xNode As XmlNode = xDoc.DocumentElement.SelectSingleNode(xAddStr)
        If xNode Is Nothing Then Return Nothing
        Try
            ' A missing value attribute makes GetNamedItem return Nothing, so the .Value access
            ' throws; the Catch turns that into Nothing.
            xValue = xNode.Attributes.GetNamedItem("value").Value
        Catch e As Exception
            xValue = Nothing
        End Try
        Return xValue
    End Function

    ''' <summary>
    ''' Same lookup, but returns PropDefaultValue instead of Nothing and also absorbs lookup
    ''' exceptions. A stored empty string is returned as is, not replaced by the default.
    ''' </summary>
    Public Shared Function xml_GetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal PropDefaultValue As String _
    ) As String
        Dim xPropStr As String
        xPropStr = PropDefaultValue
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            If Not xValue Is Nothing Then
                xPropStr = xValue
            End If
        Catch e As Exception
            xPropStr = PropDefaultValue
        End Try
        Return xPropStr
    End Function

    ''' <summary>
    ''' Integer form: a stored "12" yields 12. Text that CInt cannot convert, such as "abc", or a
    ''' number outside Integer range yields PropDefaultValue.
    ''' </summary>
    Public Shared Function xml_GetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal PropDefaultValue As Integer _
    ) As Integer
        Dim xPropInt As Integer
        xPropInt = PropDefaultValue
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            If Not xValue Is Nothing Then
                xPropInt = CInt(xValue)
            End If
        Catch e As Exception
            xPropInt = PropDefaultValue
        End Try
        Return xPropInt
    End Function

    ''' <summary>
    ''' Creates or updates an add element under root/sNode. The document must already have a root
    ''' element, and sNode must be a single valid element name because it is also passed to
    ''' CreateElement. With an empty root, sNode "Main", key "Width" and value "640", the result is
    ''' &lt;Configuration&gt;&lt;Main&gt;&lt;add key="Width" value="640"
    ''' /&gt;&lt;/Main&gt;&lt;/Configuration&gt;. A second call with "800" only rewrites the value
    ''' attribute.
    ''' </summary>
    Public Shared Sub xml_SetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal value As String _
    )
        Dim xNodeStr As String = _
         "/" & xDoc.DocumentElement.Name & "/" & sNode
        Dim xAddStr As String = _
         xNodeStr & "/add[@key=" & ControlChars.Quote & key & ControlChars.Quote & "]"

        Dim xNode As XmlNode = xDoc.DocumentElement.SelectSingleNode(xAddStr)
        If xNode Is Nothing Then
            xNode = xDoc.CreateNode(XmlNodeType.Element, "add", "")
            Dim keyAttr As XmlNode = xDoc.CreateNode(XmlNodeType.Attribute, "key", "")
            keyAttr.Value = key
            xNode.Attributes.SetNamedItem(keyAttr)
            Dim valueAttr As XmlNode = xDoc.CreateNode(XmlNodeType.Attribute, "value", "")
            valueAttr.Value = value
            xNode.Attributes.SetNamedItem(valueAttr)
            ' The sNode element is appended to the root only when it is absent, so later keys for
            ' the same sNode land under the same element.
            Dim xBaseNode As XmlNode = xDoc.DocumentElement.SelectSingleNode(xNodeStr)
            If xBaseNode Is Nothing Then
                Dim xBaseElement As XmlElement = xDoc.CreateElement(sNode)
                xBaseNode = xDoc.DocumentElement.AppendChild(xBaseElement)
                xBaseNode.AppendChild(xNode)
            Else
                xBaseNode.AppendChild(xNode)
            End If
        Else
            ' An existing add element is updated in place; if it has no value attribute,
            ' GetNamedItem returns Nothing and this line throws.
            xNode.Attributes.GetNamedItem("value").Value = value
        End If
    End Sub
    ''' <summary>
    ''' String loader: assigns the stored text to PropRef, or PropDefaultValue when the key is
    ''' missing or the lookup throws. PropRef is assigned on every path, so its previous value is
    ''' never kept.
    ''' </summary>
    Public Shared Sub xml_LoadProp( _
        ByRef PropRef As String, _
        ByVal PropDefaultValue As String, _
        ByVal key As String, _
        ByVal sNode As String, _
        ByRef xDoc As XmlDocument _
    )
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            ' The single-line If runs both statements only when the value is missing; otherwise
            ' execution continues to the assignment below.
            If xValue Is Nothing Then _
                PropRef = PropDefaultValue : Exit Sub
            PropRef = xValue
        Catch e As Exception
            PropRef = PropDefaultValue
        End Try
    End Sub
    ''' <summary>
    ''' Fallback for types with no specific overload; the stored text is whatever ToString returns,
    ''' and a Nothing value throws a NullReferenceException here.
    ''' </summary>
    Public Shared Sub xml_SetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal value As Object _
    )
        xml_SetProp(xDoc, sNode, key, value.ToString)
    End Sub


    ''' <summary>
    ''' Integer loader; a conversion failure falls into the Catch and gives PropDefaultValue, as in
    ''' the other typed loaders.
    ''' </summary>
    Public Shared Sub xml_LoadProp( _
        ByRef PropRef As Integer, _
        ByVal PropDefaultValue As Integer, _
        ByVal key As String, _
        ByVal sNode As String, _
        ByRef xDoc As XmlDocument _
    )
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            If xValue Is Nothing Then _
                PropRef = PropDefaultValue : Exit Sub
            PropRef = CInt(xValue)
        Catch e As Exception
            PropRef = PropDefaultValue
        End Try
    End Sub
    ''' <summary>
    ''' CSng parses with the current culture, the same culture Single.ToString uses when the Single
    ''' setter writes the value.
    ''' </summary>
    Public Shared Sub xml_LoadProp( _
        ByRef PropRef As Single, _
        ByVal PropDefaultValue As Single, _
        ByVal key As String, _
        ByVal sNode As String, _
        ByRef xDoc As XmlDocument _
    )
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            If xValue Is Nothing Then _
                PropRef = PropDefaultValue : Exit Sub
            PropRef = CSng(xValue)
        Catch e As Exception
            PropRef = PropDefaultValue
        End Try
    End Sub

    ''' <summary>
    ''' CBool accepts the "True" and "False" text written by the Boolean setter, and also numeric
    ''' text, where zero gives False.
    ''' </summary>
    Public Shared Sub xml_LoadProp( _
        ByRef PropRef As Boolean, _
        ByVal PropDefaultValue As Boolean, _
        ByVal key As String, _
        ByVal sNode As String, _
        ByRef xDoc As XmlDocument _
    )
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            If xValue Is Nothing Then _
                PropRef = PropDefaultValue : Exit Sub
            PropRef = CBool(xValue)
        Catch e As Exception
            PropRef = PropDefaultValue
        End Try
    End Sub
    Public Shared Sub xml_LoadProp( _
        ByRef PropRef As System.Drawing.Color, _
        ByVal PropDefaultValue As System.Drawing.Color, _
        ByVal key As String, _
        ByVal sNode As String, _
        ByRef xDoc As XmlDocument _
    )
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            If xValue Is Nothing Then _
                PropRef = PropDefaultValue : Exit Sub
            ' The stored text is the signed ARGB integer from ToArgb, so opaque red is read as
            ' -65536 and rebuilt through FromArgb.
            PropRef = System.Drawing.Color.FromArgb(CInt(xValue))
        Catch e As Exception
            PropRef = PropDefaultValue
        End Try
    End Sub
    Public Shared Sub xml_SetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal value As Integer _
    )
        xml_SetProp(xDoc, sNode, key, value.ToString)
    End Sub
    Public Shared Sub xml_SetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal value As Single _
    )
        xml_SetProp(xDoc, sNode, key, value.ToString)
    End Sub
    Public Shared Sub xml_SetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal value As Boolean _
    )
        xml_SetProp(xDoc, sNode, key, value.ToString)
    End Sub
    Public Shared Sub xml_SetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal value As Color _
    )
        ' Colors are written as ToArgb integer text, the form the Color loader converts with CInt.
        xml_SetProp(xDoc, sNode, key, value.ToArgb.ToString)
    End Sub
    ''' <summary>
    ''' Parses the text produced by Point.ToString, such as {X=10,Y=20}.
    ''' </summary>
    Public Shared Sub xml_LoadProp( _
        ByRef PropRef As System.Drawing.Point, _
        ByVal PropDefaultValue As System.Drawing.Point, _
        ByVal key As String, _
        ByVal sNode As String, _
        ByRef xDoc As XmlDocument _
    )
        Dim xPoint() As String
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            If xValue Is Nothing Then _
                PropRef = PropDefaultValue : Exit Sub
            ' Splitting on '=' gives "{X", "10,Y" and "20}"; Val reads the leading number of each
            ' piece, giving 10 and 20. Fewer than three pieces cause an index error, which is
            ' caught below.
            xPoint = xValue.Split("=".ToCharArray())
            PropRef.X = CInt(Val(xPoint(1)))
            PropRef.Y = CInt(Val(xPoint(2)))
        Catch e As Exception
            ' The default replaces the whole structure, so a failure after X was assigned does not
            ' leave a half-updated value.
            PropRef = PropDefaultValue
        End Try
    End Sub
    ''' <summary>
    ''' Same parsing for PointF; Val reads '.' as the decimal point, so {X=1.5, Y=2.5} gives 1.5 and
    ''' 2.5.
    ''' </summary>
    Public Shared Sub xml_LoadProp( _
        ByRef PropRef As System.Drawing.PointF, _
        ByVal PropDefaultValue As System.Drawing.PointF, _
        ByVal key As String, _
        ByVal sNode As String, _
        ByRef xDoc As XmlDocument _
    )
        Dim xPoint() As String
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            If xValue Is Nothing Then _
                PropRef = PropDefaultValue : Exit Sub
            xPoint = xValue.Split("=".ToCharArray())
            PropRef.X = CSng(Val(xPoint(1)))
            PropRef.Y = CSng(Val(xPoint(2)))
        Catch e As Exception
            PropRef = PropDefaultValue
        End Try
    End Sub

    ''' <summary>
    ''' Written as Point.ToString text, the format the Point loader splits on '='.
    ''' </summary>
    Public Shared Sub xml_SetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal value As System.Drawing.Point _
    )
        xml_SetProp(xDoc, sNode, key, value.ToString)
    End Sub
    Public Shared Sub xml_SetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal value As System.Drawing.PointF _
    )
        xml_SetProp(xDoc, sNode, key, value.ToString)
    End Sub

    ''' <summary>
    ''' Size.ToString text such as {Width=640, Height=480} splits into "{Width", "640, Height" and
    ''' "480}", giving 640 and 480.
    ''' </summary>
    Public Shared Sub xml_LoadProp( _
        ByRef PropRef As System.Drawing.Size, _
        ByVal PropDefaultValue As System.Drawing.Size, _
        ByVal key As String, _
        ByVal sNode As String, _
        ByRef xDoc As XmlDocument _
    )
        Dim xArr() As String
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            If xValue Is Nothing Then _
                PropRef = PropDefaultValue : Exit Sub
            xArr = xValue.Split("=".ToCharArray())
            PropRef.Width = CInt(Val(xArr(1)))
            PropRef.Height = CInt(Val(xArr(2)))
        Catch e As Exception
            PropRef = PropDefaultValue
        End Try
    End Sub
    ''' <summary>
    ''' SizeF version of the Size loader, converting with CSng.
    ''' </summary>
    Public Shared Sub xml_LoadProp( _
        ByRef PropRef As System.Drawing.SizeF, _
        ByVal PropDefaultValue As System.Drawing.SizeF, _
        ByVal key As String, _
        ByVal sNode As String, _
        ByRef xDoc As XmlDocument _
    )
        Dim xArr() As String
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            If xValue Is Nothing Then _
                PropRef = PropDefaultValue : Exit Sub
            xArr = xValue.Split("=".ToCharArray())
            PropRef.Width = CSng(Val(xArr(1)))
            PropRef.Height = CSng(Val(xArr(2)))
        Catch e As Exception
            PropRef = PropDefaultValue
        End Try
    End Sub
    Public Shared Sub xml_SetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal value As System.Drawing.Size _
    )
        xml_SetProp(xDoc, sNode, key, value.ToString)
    End Sub
    Public Shared Sub xml_SetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal value As System.Drawing.SizeF _
    )
        xml_SetProp(xDoc, sNode, key, value.ToString)
    End Sub

    ''' <summary>
    ''' Rectangle text such as {X=1,Y=2,Width=3,Height=4} splits into five pieces; pieces 1 to 4
    ''' feed X, Y, Width and Height in that order.
    ''' </summary>
    Public Shared Sub xml_LoadProp( _
        ByRef PropRef As System.Drawing.Rectangle, _
        ByVal PropDefaultValue As System.Drawing.Rectangle, _
        ByVal key As String, _
        ByVal sNode As String, _
        ByRef xDoc As XmlDocument _
    )
        Dim xArr() As String
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            If xValue Is Nothing Then _
                PropRef = PropDefaultValue : Exit Sub
            xArr = xValue.Split("=".ToCharArray())
            PropRef.X = CInt(Val(xArr(1)))
            PropRef.Y = CInt(Val(xArr(2)))
            PropRef.Width = CInt(Val(xArr(3)))
            PropRef.Height = CInt(Val(xArr(4)))
        Catch e As Exception
            PropRef = PropDefaultValue
        End Try
    End Sub
    ''' <summary>
    ''' RectangleF version; the fields are read in RectangleF.ToString order: X, Y, Width, Height.
    ''' </summary>
    Public Shared Sub xml_LoadProp( _
        ByRef PropRef As System.Drawing.RectangleF, _
        ByVal PropDefaultValue As System.Drawing.RectangleF, _
        ByVal key As String, _
        ByVal sNode As String, _
        ByRef xDoc As XmlDocument _
    )
        Dim xArr() As String
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            If xValue Is Nothing Then _
                PropRef = PropDefaultValue : Exit Sub
            xArr = xValue.Split("=".ToCharArray())
            PropRef.X = CSng(Val(xArr(1)))
            PropRef.Y = CSng(Val(xArr(2)))
            PropRef.Width = CSng(Val(xArr(3)))
            PropRef.Height = CSng(Val(xArr(4)))
        Catch e As Exception
            PropRef = PropDefaultValue
        End Try
    End Sub
    Public Shared Sub xml_SetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal value As System.Drawing.Rectangle _
    )
        xml_SetProp(xDoc, sNode, key, value.ToString)
    End Sub
    Public Shared Sub xml_SetProp( _
        ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal value As System.Drawing.RectangleF _
    )
        xml_SetProp(xDoc, sNode, key, value.ToString)
    End Sub
    ''' <summary>
    ''' Reads pieces 1 to 4 of the '='-split text into left, right, top and bottom.
    ''' out_Margin.ToString, which the matching setter writes, must therefore put a number after
    ''' each of its first four '=' signs in that order.
    ''' </summary>
    Public Shared Sub xml_LoadProp( _
        ByRef PropRef As out_Margin, _
        ByVal PropDefaultValue As out_Margin, _
        ByVal key As String, _
        ByVal sNode As String, _
        ByRef xDoc As XmlDocument _
    )
        Dim xArr() As String
        Try
            Dim xValue As String
            xValue = xml_GetProp(xDoc, sNode, key)
            If xValue Is Nothing Then _
                PropRef = PropDefaultValue : Exit Sub
            xArr = xValue.Split("=".ToCharArray())
            PropRef.left = CSng(Val(xArr(1)))
            PropRef.right = CSng(Val(xArr(2)))
            PropRef.top = CSng(Val(xArr(3)))
            PropRef.bottom = CSng(Val(xArr(4)))
        Catch e As Exception
            PropRef = PropDefaultValue
        End Try
    End Sub
    ''' <summary>
    ''' Stores out_Margin.ToString text; the loader above shows the order in which it is read back.
    ''' </summary>
    Public Shared Sub xml_SetProp( _
       ByRef xDoc As XmlDocument, _
        ByVal sNode As String, _
        ByVal key As String, _
        ByVal value As out_Margin _
    )
        xml_SetProp(xDoc, sNode, key, value.ToString)
    End Sub
#End Region


End Class
