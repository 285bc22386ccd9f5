' Loads the properties of one MSHTML element, and of its inline style, into two tables of a typed
' dataset by reflection, and later writes edited rows back to the element. Setting TheObject,
' which the constructor also does, clears and refills the ELEMENT table through FillObject by
' walking the shared list of MSHTML interfaces. It then refills the STYLE table from the element's
' style object, and a fill that completes ends with AcceptChanges so freshly loaded rows count as
' unchanged. IsEdited reports any added, modified or deleted row, and CommitTagChanges pushes only
' Modified rows back, properties first, then styles. Values travel as strings, with "(null)"
' marking a property read as Nothing.
Imports System.ComponentModel
Imports dramevel.bi.et.common.BExTrace
Imports dramevel.bi.et.common.BExData
Imports dramevel.bi.et.common.appl
Imports dramevel.bi.et.wad.wadconst
Imports dramevel.bi.et.common
Imports mshtml



Public Class WADHTMLElementBuffer
    Implements IWADHTMLElementManipulator

    ''' <summary>
    ''' Prefix that CommitProperties looks for at the start of string values; a match makes it set
    ''' the sapbwhasattr attribute on the element.
    ''' </summary>
    Const mSAPBWPackProtocol As String = "sapbwpack://"
    ''' <summary>
    ''' The wrapped element, kept as Object so members can be reached late-bound (.style) as well as
    ''' through the mshtml interfaces.
    ''' </summary>
    Private mTheObject As Object
    ''' <summary>
    ''' Filled by the shared constructor with one System.Type per slot; slot i pairs with
    ''' MSHTMLTypeNames(i).
    ''' </summary>
    Public Shared MSHTMLTypes As System.Array
    ''' <summary>
    ''' Interface names parallel to MSHTMLTypes; FillObject stores them as INTERFACENAME, and
    ''' CommitProperties maps them back to a type with Array.IndexOf.
    ''' </summary>
    Public Shared MSHTMLTypeNames As System.Array

    ''' <summary>
    ''' In the code shown, these two flags are only ever set to False, in the failure handlers of
    ''' FillObject and TheObjectStylesToDTS.
    ''' </summary>
    Public StyleFilled As Boolean = False
    Public StyleAvailable As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run before TheObject is assigned, because the setter fills
    ''' dtsPropertiesStyles, which is created there.
    ''' </summary>
    Public Sub New(ByVal iObject As Object)
        '
        ' Need to create a single instance with Styles as Ancestors Dataset
        '

        InitializeComponent()

        ' Going through the property setter rather than the field is what triggers the initial
        ' load of both tables.
        TheObject = iObject

    End Sub

    ''' <summary>
    ''' View over the STYLE table with AllowNew off, so bound consumers can edit or remove style
    ''' rows but not add them.
    ''' </summary>
    Friend WithEvents dtvStyles As System.Data.DataView
    ''' <summary>
    ''' Typed dataset holding the ELEMENT (attribute) and STYLE tables. Its row states drive
    ''' IsEdited, CommitProperties and CommitStyles.
    ''' </summary>
    Friend WithEvents dtsPropertiesStyles As dramevel.bi.et.wad.wadhtmlediting.WADHTMLElementProperties
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.dtvStyles = New System.Data.DataView
        Me.dtsPropertiesStyles = New dramevel.bi.et.wad.wadhtmlediting.WADHTMLElementProperties
        CType(Me.dtvStyles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtsPropertiesStyles, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'dtvStyles
        '
        Me.dtvStyles.AllowNew = False
        Me.dtvStyles.Table = Me.dtsPropertiesStyles.STYLE
        '
        'dtsPropertiesStyles
        '
        Me.dtsPropertiesStyles.DataSetName = "DTSTableStyles"
        Me.dtsPropertiesStyles.Locale = New System.Globalization.CultureInfo("en-US")
        CType(Me.dtvStyles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtsPropertiesStyles, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Returns the same object as TheObject, converted implicitly to IHTMLElement; a non-element
    ''' object fails at that conversion.
    ''' </summary>
    Public ReadOnly Property HTMLElement() As mshtml.IHTMLElement
        Get
            Return mTheObject
        End Get
    End Property
    Public ReadOnly Property IsEdited() As Boolean
        Get
            ' GetChanges returns Nothing when a table has no rows in the requested state. Both
            ' fills call AcceptChanges, so this is True only for edits made after the last load.
            Dim ReturnValue As Boolean = _
                (Me.dtsPropertiesStyles.ELEMENT.GetChanges(DataRowState.Modified) IsNot Nothing OrElse _
                Me.dtsPropertiesStyles.ELEMENT.GetChanges(DataRowState.Deleted) IsNot Nothing OrElse _
                Me.dtsPropertiesStyles.ELEMENT.GetChanges(DataRowState.Added) IsNot Nothing OrElse _
                Me.dtsPropertiesStyles.STYLE.GetChanges(DataRowState.Modified) IsNot Nothing OrElse _
                Me.dtsPropertiesStyles.STYLE.GetChanges(DataRowState.Deleted) IsNot Nothing OrElse _
                Me.dtsPropertiesStyles.STYLE.GetChanges(DataRowState.Added) IsNot Nothing)
            ' Dumping the changed rows is only done with verbose tracing on and when something
            ' actually changed; it does not affect the returned value.
            If TrcApp.TraceVerbose Then
                If ReturnValue Then
                    Me.outputChanges("ELEMENT-Mod", DataRowState.Modified, dtsPropertiesStyles.ELEMENT)
                    Me.outputChanges("ELEMENT-Del", DataRowState.Deleted, dtsPropertiesStyles.ELEMENT)
                    Me.outputChanges("ELEMENT-Add", DataRowState.Added, dtsPropertiesStyles.ELEMENT)
                    Me.outputChanges("STYLE-Mod", DataRowState.Modified, dtsPropertiesStyles.STYLE)
                    Me.outputChanges("STYLE-Del", DataRowState.Deleted, dtsPropertiesStyles.STYLE)
                    Me.outputChanges("STYLE-Add", DataRowState.Added, dtsPropertiesStyles.STYLE)
                End If
            End If
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Logs a count line and then one line per changed ELEMENT row of the given state, as
    ''' label:PROPERTYNAME-IsVALUENull, with the value appended when it is not null.
    ''' </summary>
    Private Sub outputChanges(ByVal iLabel As String, ByVal iRowState As DataRowState, ByVal iTable As dramevel.bi.et.wad.wadhtmlediting.WADHTMLElementProperties.ELEMENTDataTable)
        Dim theel As dramevel.bi.et.wad.wadhtmlediting.WADHTMLElementProperties.ELEMENTRow
        Dim mystring As String
        Dim myTable As DataTable = iTable.GetChanges(iRowState)
        If myTable IsNot Nothing Then
            Log.Push(iLabel & " " & myTable.Rows.Count.ToString)
            For Each theel In myTable.Rows
                ' ELEMENT rows whose PROPERTYNAME is null are counted in the header line but get
                ' no line of their own. The STYLE overload below has no such check.
                If Not theel.IsPROPERTYNAMENull Then
                    mystring = iLabel & ":" & theel.PROPERTYNAME & "-" & theel.IsVALUENull.ToString
                    If Not theel.IsVALUENull Then
                        mystring = mystring & ":" & theel.VALUE
                    End If
                    Log.Push(mystring)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same log format as the ELEMENT overload, applied to the STYLE table.
    ''' </summary>
    Private Sub outputChanges(ByVal iLabel As String, ByVal iRowState As DataRowState, ByVal iTable As dramevel.bi.et.wad.wadhtmlediting.WADHTMLElementProperties.STYLEDataTable)
        Dim theel As dramevel.bi.et.wad.wadhtmlediting.WADHTMLElementProperties.STYLERow
        Dim mystring As String
        Dim myTable As DataTable = iTable.GetChanges(iRowState)
        If myTable IsNot Nothing Then
            Log.Push(iLabel & " " & myTable.Rows.Count.ToString)
            For Each theel In myTable.Rows
                mystring = iLabel & ":" & theel.PROPERTYNAME & "-" & theel.IsVALUENull.ToString
                If Not theel.IsVALUENull Then
                    mystring = mystring & ":" & theel.VALUE
                End If
                Log.Push(mystring)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Assigning a new object discards all pending row edits in both tables, because both fill
    ''' routines clear their table first.
    ''' </summary>
    Public Property TheObject() As Object
        Get
            Return mTheObject
        End Get
        Set(ByVal Value As Object)
            mTheObject = Value
            ' Properties load before styles; TheObjectStylesToDTS empties and refills the STYLE
            ' table.
            TheObjectPropertiesToDTS()

            TheObjectStylesToDTS()

        End Set
    End Property

    ''' <summary>
    ''' Clear, fill, then AcceptChanges, so every row FillObject added starts as Unchanged. Only
    ''' later edits become Modified and reach CommitProperties.
    ''' </summary>
    Public Sub TheObjectPropertiesToDTS()
        dtsPropertiesStyles.ELEMENT.Clear()
        FillObject()
        dtsPropertiesStyles.ELEMENT.AcceptChanges()
    End Sub



    ''' <summary>
    ''' Entries come in pairs: a type, then its name. Pair i lands at index i of both
    ''' MSHTMLTypes and MSHTMLTypeNames, so the order must stay paired. The names are stored as
    ''' INTERFACENAME in ELEMENT rows, and CommitProperties finds the type again by searching
    ''' for that name. The 44 entries give 22 slots.
    ''' </summary>
    Shared Sub New()
        ' List of MSHTML Interfaces - must inherit from ihtmlelement
        Dim myLoadTypes As Object() = {GetType(mshtml.IHTMLElement), _
                                        "mshtml.IHTMLElement", _
                                        GetType(mshtml.IHTMLAnchorElement), _
                                        "mshtml.IHTMLAnchorElement", _
                                         GetType(mshtml.IHTMLAnchorElement2), _
                                        "mshtml.IHTMLAnchorElement2", _
                                        GetType(mshtml.IHTMLBodyElement), _
                                        "mshtml.IHTMLBodyElement", _
                                        GetType(mshtml.IHTMLBodyElement2), _
                                        "mshtml.IHTMLBodyElement2", _
                                        GetType(mshtml.IHTMLTable), _
                                        "mshtml.IHTMLTable", _
                                        GetType(mshtml.IHTMLTable2), _
                                        "mshtml.IHTMLTable2", _
                                        GetType(mshtml.IHTMLTableRow), _
                                        "mshtml.IHTMLTableRow", _
                                           GetType(mshtml.IHTMLTableRow2), _
                                        "mshtml.IHTMLTableRow2", _
                                         GetType(mshtml.IHTMLTableCell), _
                                        "mshtml.IHTMLTableCell", _
                                          GetType(mshtml.IHTMLTableCell2), _
                                        "mshtml.IHTMLTableCell2", _
                                         GetType(mshtml.IHTMLDivElement), _
                                        "mshtml.IHTMLDivElement", _
                                         GetType(mshtml.IHTMLImgElement), _
                                        "mshtml.IHTMLImgElement", _
                                         GetType(mshtml.IHTMLLabelElement), _
                                        "mshtml.IHTMLLabelElement", _
                                         GetType(mshtml.IHTMLTitleElement), _
                                        "mshtml.IHTMLTitleElement", _
                                         GetType(mshtml.IHTMLMetaElement), _
                                        "mshtml.IHTMLMetaElement", _
                                         GetType(mshtml.IHTMLLinkElement), _
                                        "mshtml.IHTMLLinkElement", _
                                         GetType(mshtml.IHTMLLinkElement2), _
                                        "mshtml.IHTMLLinkElement2", _
                                         GetType(mshtml.IHTMLIFrameElement), _
                                        "mshtml.IHTMLIFrameElement", _
                                         GetType(mshtml.IHTMLIFrameElement2), _
                                        "mshtml.IHTMLIFrameElement2", _
                                         GetType(mshtml.IHTMLSpanElement), _
                                        "mshtml.IHTMLSpanElement", _
                                         GetType(mshtml.IHTMLScriptElement), _
                                        "mshtml.IHTMLScriptElement" _
                                   }
        ' Integer division gives one slot per type/name pair: 44 entries make 22 slots.
        MSHTMLTypes = Array.CreateInstance(GetType(System.Type), myLoadTypes.Length \ 2)
        MSHTMLTypeNames = Array.CreateInstance(GetType(System.String), myLoadTypes.Length \ 2)
        Dim count As Integer
        Dim theType As System.Type
        Dim theName As String
        ' count steps 0, 2, …, 42. Slot count \ 2 receives the type at count and the name at count
        ' + 1; for example count = 4 fills slot 2 with IHTMLAnchorElement2.
        For count = 0 To myLoadTypes.Length - 1 Step 2
            theType = myLoadTypes(count)
            theName = myLoadTypes(count + 1)
            MSHTMLTypes(count \ 2) = theType
            MSHTMLTypeNames(count \ 2) = theName
        Next
    End Sub
    ''' <summary>
    ''' Adds one ELEMENT row for each readable, non-object property of each listed interface that
    ''' the element supports. The same property name can therefore appear under several
    ''' INTERFACENAME values.
    ''' </summary>
    Private Sub FillObject()
        Dim myType As Type
        Dim myTypeString As String
        Dim myValueString As String
        Dim myPropertyInfo As System.Reflection.PropertyInfo()
        Dim myPropertyInfoObj As System.Reflection.PropertyInfo
        Dim myHTMLelement As mshtml.IHTMLElement
        Dim myTypeHandle As RuntimeTypeHandle
        Dim Element As Object
        Dim typeIdx As Integer
        Dim loadIdx As Integer
        Dim myFilter As System.Reflection.TypeFilter
        Try
            ' Implicit conversion to IHTMLElement. If it fails, control goes to the outer catch,
            ' which leaves ELEMENT as cleared and sets both style flags to False.
            myHTMLelement = mTheObject
            myTypeHandle = Type.GetTypeHandle(myHTMLelement)
            myType = Type.GetTypeFromHandle(myTypeHandle)


            ' The runtime type and handle data below are only logged. Property discovery uses the
            ' interface types from MSHTMLTypes instead.
            Log.Push(" mytype1 : " & myHTMLelement.tagName)
            Log.Push(" mytype1 : " & myType.ToString)
            Log.Push(" mytype1 : Fullname: " & myType.FullName)
            Log.Push(" mytype1 : ISIF: " & myType.IsInterface.ToString)
            Log.Push(" mytype1 : ISCOM: " & myType.IsCOMObject.ToString)
            Log.Push(" mytype1 : Fullname HandleValue: " & myType.TypeHandle.Value.ToString)
            Log.Push(" mytype1 : Fullname HandleValue:komma " & myType.TypeHandle.Value.ToString)
            Log.Push(" mytype1 : Fullname HandleTostring: " & myType.TypeHandle.ToString)


            myFilter = New System.Reflection.TypeFilter(AddressOf MyInterfaceFilter)
            ' Must include all non-readonly attributes that are in IHTMLELement
            myType = GetType(mshtml.IHTMLElement)
            ' Each interface is tried against the element. An interface the element lacks shows up
            ' as a TargetException, which the per-interface catch turns into a log line before
            ' moving to the next slot.
            For typeIdx = 0 To MSHTMLTypes.Length - 1
                myType = DirectCast(MSHTMLTypes(typeIdx), Type)
                myTypeString = CStr(MSHTMLTypeNames(typeIdx))
                Log.Push(Log.Level.DebugL1, "working on : " & myTypeString, Nothing)
                Try
                    ' Properties are read from the interface type, not the runtime type, so the
                    ' ELEMENT row records which interface later has to be used to set the value.
                    myPropertyInfo = myType.GetProperties(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)

                    Log.Push(Log.Level.DebugL1, "Interface " & myTypeString & " #Props:" & myPropertyInfo.Length.ToString, Nothing)
                    For loadIdx = 0 To myPropertyInfo.Length - 1
                        myPropertyInfoObj = myPropertyInfo(loadIdx)

                        myValueString = "(null)"
                        Dim wasnull As Boolean = False
                        'make sure i know what type i have
                        If myPropertyInfoObj.PropertyType.IsCOMObject Then
                        ElseIf myPropertyInfoObj.PropertyType.IsInterface = True Then
                        Else
                            ' Value types such as Int32 or Boolean pass straight through. Classes
                            ' other than Object and String are skipped with Continue For.
                            If myPropertyInfoObj.PropertyType.IsClass Then
                                If myPropertyInfoObj.PropertyType.Name = "Object" Then
                                ElseIf myPropertyInfoObj.PropertyType.Name = "String" Then
                                Else : Continue For
                                End If
                            End If
                            Try
                                ' Reading through the interface's PropertyInfo is what raises
                                ' TargetException when the element does not implement that
                                ' interface.
                                Element = myType.GetProperty(myPropertyInfo(loadIdx).Name).GetValue(myHTMLelement, Nothing)
                                If Element Is Nothing Then
                                    myValueString = "(null)"
                                    wasnull = True
                                Else
                                    myValueString = System.Convert.ToString(Element)
                                End If
                                ' Convert.ToString on a COM object yields its type name.
                                ' Properties typed Object that return such objects are skipped
                                ' here instead of being stored as rows.
                                If Not myValueString = "System.__ComObject" Then
                                    Dim newRow As WADHTMLElementProperties.ELEMENTRow = Me.dtsPropertiesStyles.ELEMENT.AddELEMENTRow( _
                                                myTypeString, myPropertyInfoObj.Name, myPropertyInfoObj.PropertyType.Name, myValueString, True)
                                End If
                            Catch e As System.Reflection.TargetException
                                ' Rethrown so the per-interface catch below abandons the whole
                                ' interface rather than just this property.
                                Throw
                            Catch ex As Exception
                                ' Any other read failure is only logged; no row is added for that
                                ' property, and the loop carries on with the next one.
                                myValueString = "<!novalue> " & ex.Message
                                wasnull = True
                                Log.Push(ex.Message)
                                Log.Push(Log.Level.NoteL3, "Failed to obtain value: " & myTypeString & ex.ToString & " " & ex.Message & " " & myHTMLelement.tagName & ": " & myPropertyInfo(loadIdx).Name, Nothing)
                            End Try
                        End If
                    Next
                Catch e As System.Reflection.TargetException
                    Log.Push(Log.Level.DebugL1, "Tag " & myHTMLelement.tagName & " does not support " & myTypeString & "(" + e.ToString + e.Message + ")", Nothing)
                End Try

            Next

            ' TheObjectPropertiesToDTS accepts changes again after this; the call here covers the
            ' success path of FillObject itself.
            Me.dtsPropertiesStyles.ELEMENT.AcceptChanges()
            Log.Push(Log.Level.DebugL1, "$ # Props Obtained " & Me.dtsPropertiesStyles.ELEMENT.Rows.Count.ToString, Nothing)
        Catch ex As Exception
            ' Rows added before the failure stay in the table.
            Log.Push(Log.Level.DebugL1, "$ # Props FAILED ! " & Me.dtsPropertiesStyles.ELEMENT.Rows.Count.ToString, Nothing)
            StyleAvailable = False
            StyleFilled = False
        End Try

    End Sub

    ''' <summary>
    ''' Accepts every type it is given.
    ''' </summary>
    Public Shared Function MyInterfaceFilter(ByVal typeObj As Type, ByVal criteriaObj As Object) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Rebuilds STYLE in two passes over the element's style object. The first pass uses the
    ''' style's runtime type and skips COM-typed properties. The second pass uses IHTMLStyle and
    ''' keeps every property, including ones whose read throws.
    ''' </summary>
    Public Sub TheObjectStylesToDTS()
        dtsPropertiesStyles.STYLE.Clear()
        dtsPropertiesStyles.STYLE.AcceptChanges()

        Dim myType As Type
        Dim myTypeString As String
        Dim myPropertyInfo As System.Reflection.PropertyInfo()
        Dim myPropertyInfoObj As System.Reflection.PropertyInfo
        Dim myHTMLstyle As mshtml.IHTMLStyle

        Dim myTypeHandle As RuntimeTypeHandle
        Dim Element As Object
        Dim loadIdx As Integer
        Try
            'Create the Styles Dataset
            myHTMLstyle = CType(TheObject.style, mshtml.IHTMLStyle)
            myTypeHandle = Type.GetTypeHandle(myHTMLstyle)
            myType = Type.GetTypeFromHandle(myTypeHandle)
            ' Clear the NEW styleset 
            dtsPropertiesStyles.STYLE.Clear()
            ' Must include all non-readonly attributes that are in IHTML
            myPropertyInfo = myType.GetProperties(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.SetProperty)
            Console.WriteLine("The number of public properties is {0}.", myPropertyInfo.Length.ToString())
            ' Asserts that the runtime type exposed at least one property; the loop simply does
            ' nothing when the count is zero.
            Log.Debug.Assert(myPropertyInfo.Length <> 0, "No information provided", "")
            For loadIdx = 0 To myPropertyInfo.Length - 1
                myPropertyInfoObj = myPropertyInfo(loadIdx)
                myTypeString = "(null)"
                Dim wasnull As Boolean = False
                ' ActiveX defaults to Textbox - Workaround
                If myPropertyInfo(loadIdx).PropertyType.IsCOMObject Then
                    ' Don't Declare Objects
                Else
                    Try
                        ' A read yielding Nothing is stored as "(null)" with the last argument
                        ' True, and a failed read as "<!novalue> " plus the exception message with
                        ' the same flag. A successful read is stored as its string form with
                        ' False.
                        Element = myType.GetProperty(myPropertyInfo(loadIdx).Name).GetValue(myHTMLstyle, Nothing)
                        If Element Is Nothing Then
                            myTypeString = "(null)"
                            wasnull = True
                        Else
                            myTypeString = System.Convert.ToString(Element)
                        End If
                    Catch ex As Exception
                        myTypeString = "<!novalue> " & ex.Message

                        wasnull = True

                    End Try
                    ' PROPERTYNAME is passed for both of the first two columns.
                    Dim newRow As WADHTMLElementProperties.STYLERow = Me.dtsPropertiesStyles.STYLE.AddSTYLERow( _
                                    myPropertyInfoObj.Name, myPropertyInfoObj.Name, myPropertyInfoObj.PropertyType.Name, myTypeString, wasnull)
                End If
            Next

            ' The second pass reads every public property of the IHTMLStyle interface with no type
            ' filter. These rows use the same "(null)" and "<!novalue> " markers as the first
            ' pass.
            myType = GetType(mshtml.IHTMLStyle)
            ' Must include all non-readonly attributes that are in IHTML
            myPropertyInfo = myType.GetProperties(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
            Console.WriteLine("The number of public properties is {0}.", myPropertyInfo.Length.ToString())
            For loadIdx = 0 To myPropertyInfo.Length - 1
                myPropertyInfoObj = myPropertyInfo(loadIdx)
                Dim wasnull As Boolean = False
                Try
                    Element = myType.GetProperty(myPropertyInfo(loadIdx).Name).GetValue(myHTMLstyle, Nothing)
                    If Element Is Nothing Then
                        myTypeString = "(null)"
                        wasnull = True
                    Else
                        myTypeString = System.Convert.ToString(Element)
                    End If
                Catch ex As Exception
                    myTypeString = "<!novalue> " & ex.Message

                    wasnull = True

                End Try
                Dim newRow As WADHTMLElementProperties.STYLERow = Me.dtsPropertiesStyles.STYLE.AddSTYLERow( _
                                myPropertyInfoObj.Name, myPropertyInfoObj.Name, myPropertyInfoObj.PropertyType.Name, myTypeString, wasnull)
            Next

            ' Makes all loaded style rows Unchanged. If an exception jumps past this, rows added
            ' so far keep the Added state, and IsEdited reports them.
            dtsPropertiesStyles.STYLE.AcceptChanges()
        Catch ex As Exception
            StyleAvailable = False
            StyleFilled = False
        End Try

    End Sub


    '----------------------------------------------------------------------------------------
    ' Methods required by interface IWADHTMLElementManipulator
    '----------------------------------------------------------------------------------------
    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
    End Sub

    ''' <summary>
    ''' This routine transfers information from the class's dataset to the HTMLObject 
    ''' the class was initialised with.
    ''' This is done here instead of in the dialog to try to encapsulate all functionality
    ''' needed for WADHTMLElementBuffer and other future IWADHTMLElementManipulator classes 
    '''  within their domain.
    ''' </summary>
    ''' <param name="iShowWarnings"></param>
    ''' <returns></returns>
    ''' <remarks>since Vista (mshtml 2004?) bad values are no longer rejected</remarks>
    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        ' And, not AndAlso, so styles are committed even when properties fail. The result is True
        ' only if both return True; for example, False And True gives False.
        Return (Me.CommitProperties(iShowWarnings) And Me.CommitStyles(iShowWarnings))
    End Function
    ''' <summary>
    ''' Writes each Modified STYLE row to the element's IHTMLStyle through reflection. A failure
    ''' counts against the result only when iShowWarnings is set; otherwise it is ignored and the
    ''' result stays True.
    ''' </summary>
    Private Function CommitStyles(ByVal iShowWarnings As Boolean) As Boolean
        Dim theHTMLStyle As mshtml.IHTMLStyle
        Dim ReturnValue As Boolean = True
        ' Late-bound .Style on the element. This line is outside any Try, so a failure here
        ' propagates to the caller of CommitTagChanges.
        theHTMLStyle = CType(CObj(CType(Me.TheObject, mshtml.IHTMLElement2)).Style, mshtml.IHTMLStyle)
        Dim theStyle As dramevel.bi.et.wad.wadhtmlediting.WADHTMLElementProperties.STYLERow
        Dim myPropertyInfo As System.Reflection.PropertyInfo()
        Dim myMember As String
        Dim PropObject As String
        Dim myType As Type
        myType = GetType(mshtml.IHTMLStyle)
        ' Must include all non-readonly attributes that are in IHTML
        myPropertyInfo = myType.GetProperties(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
        Console.WriteLine("The number of public properties is {0}.", myPropertyInfo.Length.ToString())

        ' Rows are not accepted after a commit, so they stay Modified and IsEdited keeps returning
        ' True until TheObject is set again.
        For Each theStyle In dtsPropertiesStyles.STYLE.Rows
            If theStyle.RowState = DataRowState.Modified Then
                Try
                    PropObject = theStyle.VALUE
                    ' "(null)" is the marker written by the load for a value read as Nothing.
                    ' Committing it writes an empty string to the property.
                    If PropObject = "(null)" Then
                        myMember = ""
                        myType.GetProperty(theStyle.PROPERTYNAME).SetValue(theHTMLStyle, myMember, Nothing)
                    ElseIf theStyle.TYPE = "Int32" Then
                        ' CType converts the text to Integer: "12" becomes 12, while "12px" throws
                        ' and takes the warning path.
                        myType.GetProperty(theStyle.PROPERTYNAME).SetValue(theHTMLStyle, CType(PropObject, Integer), Nothing)
                    Else
                        myType.GetProperty(theStyle.PROPERTYNAME).SetValue(theHTMLStyle, PropObject, Nothing)
                    End If
                Catch ex As Exception
                    If iShowWarnings Then
                        Dim RejectedValue As String
                        Try
                            ' The current value is read back to show what the property kept. If
                            ' that read throws, RejectedValue stays Nothing.
                            RejectedValue = myType.GetProperty(theStyle.PROPERTYNAME).GetValue(theHTMLStyle, Nothing)
                        Catch ex2 As Exception
                        End Try
                        ' For strings in VB, = Nothing is also True for an empty string, so both
                        ' Nothing and "" are shown as "(null)".
                        If RejectedValue = Nothing Then
                            RejectedValue = "(null)"
                        End If
                        ' The message is built from text keys 842 to 845, each with a default text
                        ' whose &1 and &2 are replaced by the arguments that follow.
                        Message.MsgBox(WADR3Text.WADText("842", "The attempt to set the CSS Style property '&1' with value '&2' has failed.", theStyle.PROPERTYNAME, PropObject) & vbCrLf &
                            WADR3Text.WADText("843", "This value cannot be commited to the HTML document and will be left unchanged at '&1'.", RejectedValue) & vbCrLf & _
                            WADR3Text.WADText("844", "Please pay attention to the documentation for tag '&1'.", CType(TheObject, mshtml.IHTMLDOMNode).nodeName), MsgBoxStyle.Exclamation, WADR3Text.WADText("845", "Wrong CSS Style Property Value"))
                        ReturnValue = False
                    End If
                End Try
            End If
        Next
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Sets Modified ELEMENT rows through the element's runtime type instead of the per-interface
    ''' types. Failures are only written to the debug log, and no result is returned.
    ''' </summary>
    Private Sub CommitPropertiesOLD()
        Dim theProp As dramevel.bi.et.wad.wadhtmlediting.WADHTMLElementProperties.ELEMENTRow
        Dim theHTMLElement As mshtml.IHTMLElement
        Dim myPropertyInfo As System.Reflection.PropertyInfo()
        Dim myMember As String
        Dim myType As Type
        Dim PropObject As String

        Try
            theHTMLElement = CType(Me.TheObject, mshtml.IHTMLElement)
            Dim myTypeHandle As RuntimeTypeHandle = Type.GetTypeHandle(theHTMLElement)
            myType = Type.GetTypeFromHandle(myTypeHandle)
            myPropertyInfo = myType.GetProperties(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
            Console.WriteLine("The number of public properties is {0}.", myPropertyInfo.Length.ToString())
            For Each theProp In dtsPropertiesStyles.ELEMENT.Rows
                If theProp.RowState = DataRowState.Modified Then
                    Try
                        PropObject = theProp.VALUE
                        If PropObject = "(null)" Then
                            myMember = ""
                            myType.GetProperty(theProp.PROPERTYNAME).SetValue(theHTMLElement, myMember, Nothing)
                        ElseIf theProp.TYPE = "Int32" Then
                            myType.GetProperty(theProp.PROPERTYNAME).SetValue(theHTMLElement, CType(PropObject, Integer), Nothing)
                        Else
                            myType.GetProperty(theProp.PROPERTYNAME).SetValue(theHTMLElement, PropObject, Nothing)
                        End If
                    Catch ex As Exception
                        Log.Debug.Exception("$ CommitStyles: Attempt to set " & theProp.PROPERTYNAME & " with " & PropObject, ex)
                        'Exception Expected - DOES NOT Raise an application event
                    End Try

                End If
            Next
        Catch ex As Exception
            Log.Debug.Exception("$ ", ex)
        End Try


    End Sub

    ''' <summary>
    ''' Commits the CA properties back to the Backend
    ''' Attempts to handle the case where the CA has writen changed virtual files.
    ''' This only allows virtual files created var a Drag and drop fomr the repository
    ''' or the framework dialog
    ''' </summary>
    ''' <param name="iShowWarnings"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' since Vista (mshtml 2004) bad properties are not rejected by the browser anymore.
    ''' return code can still be unreliable, so a better getter logic needs to be implemented 06.09.2006</remarks>
    Private Function CommitProperties(ByVal iShowWarnings As Boolean) As Boolean
        'true if no error has been encountered false otherwise 
        Dim ReturnValue As Boolean = True
        ' Set when any committed string value starts with mSAPBWPackProtocol. It is set before the
        ' write, so it stays True even if that write then fails.
        Dim HasPack As Boolean
        Dim theProp As dramevel.bi.et.wad.wadhtmlediting.WADHTMLElementProperties.ELEMENTRow
        Dim theHTMLElement As mshtml.IHTMLElement
        Dim myPropertyInfo As System.Reflection.PropertyInfo()
        Dim myType As Type
        Dim myTypeString As String
        Dim myMember As String
        Dim PropObject As String

        Try
            ' The runtime type and property list gathered here are logged and used as the initial
            ' PropertyInterfaceType; the writes below use the interface found from each row.
            theHTMLElement = CType(Me.TheObject, mshtml.IHTMLElement)
            Dim myTypeHandle As RuntimeTypeHandle = Type.GetTypeHandle(theHTMLElement)
            myType = Type.GetTypeFromHandle(myTypeHandle)
            myPropertyInfo = myType.GetProperties(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
            Console.WriteLine("The number of public properties is {0}.", myPropertyInfo.Length.ToString())
            Dim PropertyInterfaceType As Type = myType
            HasPack = False
            For Each theProp In dtsPropertiesStyles.ELEMENT.Rows
                If theProp.RowState = DataRowState.Modified Then
                    Try
                        ' myTypeString is not assigned in this method, so VB compares it as an
                        ' empty string, and the lookup runs for every modified row with a
                        ' non-empty INTERFACENAME.
                        If theProp.INTERFACENAME <> myTypeString Then
                            ' For example, INTERFACENAME "mshtml.IHTMLTableCell" gives index 9 and
                            ' the IHTMLTableCell type. A name not in the list gives -1, and
                            ' indexing with it throws into this row's catch.
                            Dim index As Integer = System.Array.IndexOf(MSHTMLTypeNames, theProp.INTERFACENAME)
                            PropertyInterfaceType = DirectCast(MSHTMLTypes(index), Type)
                        End If
                        PropObject = theProp.VALUE
                        If PropObject = "(null)" Then
                            myMember = ""
                            ' As in CommitStyles, "(null)" is written as an empty string, and TYPE
                            ' "Int32" values are converted with CType, so non-numeric text goes to
                            ' the catch.
                            PropertyInterfaceType.GetProperty(theProp.PROPERTYNAME).SetValue(Me.TheObject, myMember, Nothing)
                        ElseIf theProp.TYPE = "Int32" Then
                            PropertyInterfaceType.GetProperty(theProp.PROPERTYNAME).SetValue(Me.TheObject, CType(PropObject, Integer), Nothing)
                        Else

                            If PropObject.StartsWith(mSAPBWPackProtocol) Then
                                HasPack = True
                            End If
                            PropertyInterfaceType.GetProperty(theProp.PROPERTYNAME).SetValue(Me.TheObject, PropObject, Nothing)

                        End If

                    Catch ex As Exception
                        If iShowWarnings Then
                            Dim RemainingValue As String
                            Try
                                ' Reads what the element kept after the rejected write, for the
                                ' message. If the read throws, RemainingValue stays Nothing and is
                                ' shown as "(null)".
                                RemainingValue = PropertyInterfaceType.GetProperty(theProp.PROPERTYNAME).GetValue(Me.TheObject, Nothing)
                            Catch ex2 As Exception
                            End Try
                            If RemainingValue = Nothing Then
                                RemainingValue = "(null)"
                            End If
                            ' Uses text keys 846 to 849 with &1/&2 placeholders, in the same way
                            ' as the CSS style message in CommitStyles.
                            Message.MsgBox(WADR3Text.WADText("846", "The attempt to set the Attribute property '&1' with value '&2' has failed.", theProp.PROPERTYNAME, PropObject) & vbCrLf &
                                  WADR3Text.WADText("847", "This value cannot be commited to the HTML document and will be left unchanged at '&1'.", RemainingValue) & vbCrLf & _
                                 WADR3Text.WADText("848", "Please pay attention to the documentation for tag '&1'.", CType(TheObject, mshtml.IHTMLDOMNode).nodeName), MsgBoxStyle.Exclamation, WADR3Text.WADText("849", "Wrong Attribute Property Value"))

                            ReturnValue = False
                        End If
                    End Try

                End If
            Next
            ' Marks the element once after the loop if any row carried a value with the pack
            ' prefix.
            If HasPack Then
                theHTMLElement.setAttribute("sapbwhasattr", "true", 1)
            End If
        Catch ex As Exception
            ' An exception outside the per-row handling, such as a failed cast of TheObject, is
            ' only logged; the function then returns ReturnValue as it stood, which is True if no
            ' row had failed with warnings on.
            Log.Trace.Fail("Commit Properties Exception", "")
            Log.Debug.Exception("$ ", ex)
        End Try
        Return ReturnValue
    End Function

End Class
