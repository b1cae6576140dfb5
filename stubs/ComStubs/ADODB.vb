' Stand-in for the ADODB COM library (Microsoft ActiveX Data Objects): only the members the code
' calls, over a disconnected in-memory recordset (Fields.Append, Open, AddNew, Fields(i).Value,
' MoveFirst, BOF/EOF, RecordCount, State).
Namespace ADODB

    Public Enum DataTypeEnum
        adEmpty = 0
        adSmallInt = 2
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adCurrency = 6
        adDate = 7
        adBoolean = 11
        adTinyInt = 16
        adBigInt = 20
        adChar = 129
        adWChar = 130
        adDBDate = 133
        adDBTimeStamp = 135
        adVarChar = 200
        adVarWChar = 202
    End Enum

    Public Enum FieldAttributeEnum
        adFldUnspecified = -1
        adFldMayDefer = 2
        adFldUpdatable = 4
        adFldUnknownUpdatable = 8
        adFldFixed = 16
        adFldIsNullable = 32
        adFldMayBeNull = 64
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Class Field
        Friend rs As Recordset
        Friend iPos As Integer
        Private sName As String
        Private eType As DataTypeEnum
        Private iSize As Integer
        Private eAttr As FieldAttributeEnum

        Friend Sub New(ByVal oRs As Recordset, ByVal pos As Integer, ByVal Name As String, ByVal Type As DataTypeEnum, _
                       ByVal DefinedSize As Integer, ByVal Attrib As FieldAttributeEnum)
            rs = oRs : iPos = pos : sName = Name : eType = Type : iSize = DefinedSize
            ' Without attributes a fabricated field is updatable and not nullable.
            If Attrib = FieldAttributeEnum.adFldUnspecified Then Attrib = FieldAttributeEnum.adFldUpdatable
            eAttr = Attrib
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return sName
            End Get
        End Property

        Public ReadOnly Property Type() As DataTypeEnum
            Get
                Return eType
            End Get
        End Property

        Public ReadOnly Property DefinedSize() As Integer
            Get
                Return iSize
            End Get
        End Property

        Public ReadOnly Property Attributes() As Integer
            Get
                Return eAttr
            End Get
        End Property

        Public Property Value() As Object
            Get
                Return rs.filaActual()(iPos)
            End Get
            Set(ByVal v As Object)
                ' Only character fields get converted: a value for a numeric, date or boolean
                ' field is stored exactly as passed, so the string "5" put in an adInteger field
                ' stays a String, whereas ADO converts it to the field's type or fails.
                If v Is Nothing OrElse TypeOf v Is DBNull Then
                    If (eAttr And FieldAttributeEnum.adFldIsNullable) = 0 Then
                        Throw New InvalidOperationException("Multiple-step operation generated errors: field " & sName & " is not nullable.")
                    End If
                    v = DBNull.Value
                ElseIf (eType = DataTypeEnum.adVarWChar Or eType = DataTypeEnum.adVarChar Or eType = DataTypeEnum.adChar Or _
                        eType = DataTypeEnum.adWChar) Then
                    v = CStr(v)
                    If iSize > 0 And Len(v) > iSize Then
                        Throw New InvalidOperationException("Multiple-step operation generated errors: value longer than field " & sName & ".")
                    End If
                End If
                rs.filaActual()(iPos) = v
            End Set
        End Property
    End Class

    Public Class Fields
        Private rs As Recordset
        Private lst As New List(Of Field)

        Friend Sub New(ByVal oRs As Recordset)
            rs = oRs
        End Sub

        Public Sub Append(ByVal Name As String, ByVal Type As DataTypeEnum, Optional ByVal DefinedSize As Integer = 0, _
                          Optional ByVal Attrib As FieldAttributeEnum = FieldAttributeEnum.adFldUnspecified, _
                          Optional ByVal FieldValue As Object = Nothing)
            If rs.State <> ObjectStateEnum.adStateClosed Then Throw New InvalidOperationException("Recordset is open.")
            If Name Is Nothing OrElse Name = "" Then Throw New ArgumentException("Field name missing.")
            For Each f As Field In lst
                If String.Compare(f.Name, Name, True) = 0 Then Throw New ArgumentException("Field " & Name & " already exists.")
            Next
            lst.Add(New Field(rs, lst.Count, Name, Type, DefinedSize, Attrib))
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return lst.Count
            End Get
        End Property

        ''' <summary>Index is the 0-based position or the field name.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                If TypeOf Index Is String Then
                    For Each f As Field In lst
                        If String.Compare(f.Name, CStr(Index), True) = 0 Then Return f
                    Next
                    Throw New IndexOutOfRangeException("Item cannot be found: " & CStr(Index))
                End If
                Return lst(CInt(Index))
            End Get
        End Property
    End Class

    Public Class Recordset
        Private oFields As Fields
        Private files As New List(Of Object())
        Private iPos As Integer = -1
        Private iState As Integer = ObjectStateEnum.adStateClosed

        Public Sub New()
            oFields = New Fields(Me)
        End Sub

        Public ReadOnly Property Fields() As Fields
            Get
                Return oFields
            End Get
        End Property

        ''' <summary>Opens the fabricated recordset (no source or connection is used).</summary>
        Public Sub Open(Optional ByVal Source As Object = Nothing, Optional ByVal ActiveConnection As Object = Nothing, _
                        Optional ByVal CursorType As Integer = -1, Optional ByVal LockType As Integer = -1, _
                        Optional ByVal Options As Integer = -1)
            ' The cursor, lock and option arguments are ignored as well, so every recordset here
            ' behaves alike whatever is asked for, whereas in ADO they choose the cursor behaviour
            ' and the locking.
            If iState <> ObjectStateEnum.adStateClosed Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            If oFields.Count = 0 Then Throw New InvalidOperationException("Recordset has no fields.")
            iState = ObjectStateEnum.adStateOpen
            files.Clear()
            iPos = -1
        End Sub

        Public ReadOnly Property State() As Integer
            Get
                Return iState
            End Get
        End Property

        Public Sub AddNew()
            comprovaObert()
            Dim fila(oFields.Count - 1) As Object
            For i As Integer = 0 To fila.Length - 1
                fila(i) = DBNull.Value
            Next
            files.Add(fila)
            iPos = files.Count - 1
        End Sub

        Public Sub MoveFirst()
            comprovaObert()
            iPos = 0
        End Sub

        Public Sub MoveNext()
            comprovaObert()
            If iPos >= files.Count Then Throw New InvalidOperationException("Either BOF or EOF is True.")
            iPos += 1
        End Sub

        Public ReadOnly Property BOF() As Boolean
            Get
                comprovaObert()
                Return files.Count = 0 Or iPos < 0
            End Get
        End Property

        Public ReadOnly Property EOF() As Boolean
            Get
                comprovaObert()
                Return files.Count = 0 Or iPos >= files.Count
            End Get
        End Property

        Public ReadOnly Property RecordCount() As Integer
            Get
                comprovaObert()
                Return files.Count
            End Get
        End Property

        Friend Function filaActual() As Object()
            comprovaObert()
            If iPos < 0 Or iPos >= files.Count Then Throw New InvalidOperationException("Either BOF or EOF is True.")
            Return files(iPos)
        End Function

        Private Sub comprovaObert()
            If iState = ObjectStateEnum.adStateClosed Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        End Sub
    End Class

End Namespace
