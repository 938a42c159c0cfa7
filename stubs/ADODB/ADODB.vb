' Stand-in for the ADO COM library (ADODB), which does not exist here (no COM under Mono).
' It keeps only the members the program calls. The real work is done by MySqlConnector: a
' Connection holds a MySqlConnection, and a Recordset is a client-side static copy of a query's
' result, so RecordCount, EOF/BOF and the Move* methods work as with ADO's static cursor.
Imports System.Data
Imports Microsoft.VisualBasic.CompilerServices
Imports MySqlConnector

Public Enum ObjectStateEnum
    adStateClosed = 0
    adStateOpen = 1
End Enum

Public Class Connection
    Public ReadOnly Property Connection As New MySqlConnection()

    Public Property ConnectionString As String
        Get
            Return Connection.ConnectionString
        End Get
        Set(value As String)
            Connection.ConnectionString = value
        End Set
    End Property

    Public ReadOnly Property State As Integer
        Get
            ' Only open or closed is ever reported. Any MySqlConnection state other than Open,
            ' such as Connecting or Broken, reads as adStateClosed, whereas ADO also sets its
            ' connecting, executing and fetching bits.
            Return If(Connection.State = ConnectionState.Open, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
        End Get
    End Property

    Public Sub Open()
        Connection.Open()
    End Sub

    Public Sub Close()
        Connection.Close()
    End Sub
End Class

Public Class Recordset
    Private ReadOnly dados As New DataTable()
    Private posicao As Integer

    Public ReadOnly Property Fields As New Fields(Me)
    Public ReadOnly Property State As Integer

    ' rs("name") and rs!name give the Field of the current row (rs("name").Value); a NULL gives
    ' DBNull itself, so IsDBNull(rs!name) tells it as with ADO's default value.
    Default Public ReadOnly Property Item(Index As Object) As Object
        Get
            Dim campo = Fields(Index)
            Return If(IsDBNull(campo.Value), DBNull.Value, campo)
        End Get
    End Property

    ' Source is the SQL text, or a MySqlCommand that carries its parameters.
    Public Sub Open(Source As Object, ActiveConnection As Connection)
        ' Opening a recordset that is already open silently drops its rows and columns here, while
        ' ADO raises an error and expects Close first.
        Close()
        Using cmd As MySqlCommand = If(TryCast(Source, MySqlCommand), New MySqlCommand(CStr(Source), ActiveConnection.Connection))
            Using reader = cmd.ExecuteReader()
                For i = 0 To reader.FieldCount - 1
                    ' A name seen twice (a join) is kept once; the second column is reached by index.
                    Dim nome = reader.GetName(i)
                    ' The renamed column's Field.Name then reads as the name followed by # and its
                    ' index, where ADO keeps the bare name on both columns.
                    If dados.Columns.Contains(nome) Then nome &= "#" & i
                    dados.Columns.Add(nome, GetType(Object))
                Next
                Dim valores(reader.FieldCount - 1) As Object
                While reader.Read()
                    reader.GetValues(valores)
                    dados.Rows.Add(valores)
                End While
            End Using
        End Using
        ' The state becomes open even when the command returns no result set, leaving no columns
        ' and no rows, while ADO leaves the recordset closed after such a statement.
        _State = ObjectStateEnum.adStateOpen
    End Sub

    Public Sub Close()
        ' Close never fails here, even on a recordset that is already closed, while ADO raises an
        ' error for that.
        dados.Clear()
        dados.Columns.Clear()
        posicao = 0
        _State = ObjectStateEnum.adStateClosed
    End Sub

    Public ReadOnly Property RecordCount As Integer
        Get
            Return dados.Rows.Count
        End Get
    End Property

    Public ReadOnly Property EOF As Boolean
        Get
            Return posicao >= dados.Rows.Count
        End Get
    End Property

    Public ReadOnly Property BOF As Boolean
        Get
            Return posicao < 0 OrElse dados.Rows.Count = 0
        End Get
    End Property

    Public Sub MoveNext()
        ' Past the last row this does nothing, while ADO raises an error when MoveNext is called
        ' with EOF already True.
        If posicao < dados.Rows.Count Then posicao += 1
    End Sub

    Public Sub MovePrevious()
        ' At BOF this does nothing, while ADO raises an error for MovePrevious with BOF already
        ' True.
        If posicao >= 0 Then posicao -= 1
    End Sub

    Public Sub MoveFirst()
        posicao = 0
    End Sub

    Public Sub MoveLast()
        posicao = dados.Rows.Count - 1
    End Sub

    Friend ReadOnly Property Tabela As DataTable
        Get
            Return dados
        End Get
    End Property

    Friend Function ValorAtual(coluna As Integer) As Object
        If posicao < 0 OrElse posicao >= dados.Rows.Count Then
            Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
        End If
        Return dados.Rows(posicao)(coluna)
    End Function
End Class

Public Class RecordsetClass
    Inherits Recordset
End Class

Public Class Fields
    Implements IEnumerable

    Private ReadOnly rs As Recordset

    Friend Sub New(rs As Recordset)
        Me.rs = rs
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return rs.Tabela.Columns.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Object) As Field
        Get
            Dim coluna As Integer
            If TypeOf Index Is String Then
                coluna = rs.Tabela.Columns.IndexOf(CStr(Index))
                If coluna < 0 Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(Index))
            Else
                coluna = CInt(Index)
            End If
            Return New Field(rs, coluna)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).GetEnumerator()
    End Function
End Class

' A column of the row that was current when the field was taken (its value stays with it, so a
' field kept in a grid cell still shows its row). It converts like its value, so `x = rs!col`
' works as with ADO.
Public Class Field
    Implements IConvertible

    Private ReadOnly rs As Recordset
    Private ReadOnly coluna As Integer
    Private ReadOnly valor As Object
    Private ReadOnly temValor As Boolean

    Friend Sub New(rs As Recordset, coluna As Integer)
        Me.rs = rs
        Me.coluna = coluna
        If Not rs.EOF AndAlso Not rs.BOF Then
            valor = rs.ValorAtual(coluna)
            temValor = True
        End If
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return rs.Tabela.Columns(coluna).ColumnName
        End Get
    End Property

    Public ReadOnly Property Value As Object
        Get
            Return If(temValor, valor, rs.ValorAtual(coluna))
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Convert.ToString(Value)
    End Function

    ' Arithmetic and comparisons work on the value, as `rs!valor * -1` or `rs!tipo = "D"` expect.
    Private Shared Function V(x As Object) As Object
        Return If(TypeOf x Is Field, DirectCast(x, Field).Value, x)
    End Function

    Public Shared Operator +(a As Field, b As Object) As Object
        Return Operators.AddObject(V(a), V(b))
    End Operator
    Public Shared Operator +(a As Object, b As Field) As Object
        Return Operators.AddObject(V(a), V(b))
    End Operator
    Public Shared Operator +(a As Field, b As Field) As Object
        Return Operators.AddObject(V(a), V(b))
    End Operator
    Public Shared Operator -(a As Field, b As Object) As Object
        Return Operators.SubtractObject(V(a), V(b))
    End Operator
    Public Shared Operator -(a As Object, b As Field) As Object
        Return Operators.SubtractObject(V(a), V(b))
    End Operator
    Public Shared Operator -(a As Field, b As Field) As Object
        Return Operators.SubtractObject(V(a), V(b))
    End Operator
    Public Shared Operator *(a As Field, b As Object) As Object
        Return Operators.MultiplyObject(V(a), V(b))
    End Operator
    Public Shared Operator *(a As Object, b As Field) As Object
        Return Operators.MultiplyObject(V(a), V(b))
    End Operator
    Public Shared Operator *(a As Field, b As Field) As Object
        Return Operators.MultiplyObject(V(a), V(b))
    End Operator
    Public Shared Operator /(a As Field, b As Object) As Object
        Return Operators.DivideObject(V(a), V(b))
    End Operator
    Public Shared Operator /(a As Object, b As Field) As Object
        Return Operators.DivideObject(V(a), V(b))
    End Operator
    Public Shared Operator /(a As Field, b As Field) As Object
        Return Operators.DivideObject(V(a), V(b))
    End Operator
    Public Shared Operator &(a As Field, b As Object) As Object
        Return Operators.ConcatenateObject(V(a), V(b))
    End Operator
    Public Shared Operator &(a As Object, b As Field) As Object
        Return Operators.ConcatenateObject(V(a), V(b))
    End Operator
    Public Shared Operator &(a As Field, b As Field) As Object
        Return Operators.ConcatenateObject(V(a), V(b))
    End Operator
    Public Shared Operator =(a As Field, b As Object) As Object
        Return Operators.CompareObjectEqual(V(a), V(b), False)
    End Operator
    Public Shared Operator =(a As Object, b As Field) As Object
        Return Operators.CompareObjectEqual(V(a), V(b), False)
    End Operator
    Public Shared Operator =(a As Field, b As Field) As Object
        Return Operators.CompareObjectEqual(V(a), V(b), False)
    End Operator
    Public Shared Operator <>(a As Field, b As Object) As Object
        Return Operators.CompareObjectNotEqual(V(a), V(b), False)
    End Operator
    Public Shared Operator <>(a As Object, b As Field) As Object
        Return Operators.CompareObjectNotEqual(V(a), V(b), False)
    End Operator
    Public Shared Operator <>(a As Field, b As Field) As Object
        Return Operators.CompareObjectNotEqual(V(a), V(b), False)
    End Operator
    Public Shared Operator <(a As Field, b As Object) As Object
        Return Operators.CompareObjectLess(V(a), V(b), False)
    End Operator
    Public Shared Operator <(a As Object, b As Field) As Object
        Return Operators.CompareObjectLess(V(a), V(b), False)
    End Operator
    Public Shared Operator <(a As Field, b As Field) As Object
        Return Operators.CompareObjectLess(V(a), V(b), False)
    End Operator
    Public Shared Operator >(a As Field, b As Object) As Object
        Return Operators.CompareObjectGreater(V(a), V(b), False)
    End Operator
    Public Shared Operator >(a As Object, b As Field) As Object
        Return Operators.CompareObjectGreater(V(a), V(b), False)
    End Operator
    Public Shared Operator >(a As Field, b As Field) As Object
        Return Operators.CompareObjectGreater(V(a), V(b), False)
    End Operator
    Public Shared Operator <=(a As Field, b As Object) As Object
        Return Operators.CompareObjectLessEqual(V(a), V(b), False)
    End Operator
    Public Shared Operator <=(a As Object, b As Field) As Object
        Return Operators.CompareObjectLessEqual(V(a), V(b), False)
    End Operator
    Public Shared Operator <=(a As Field, b As Field) As Object
        Return Operators.CompareObjectLessEqual(V(a), V(b), False)
    End Operator
    Public Shared Operator >=(a As Field, b As Object) As Object
        Return Operators.CompareObjectGreaterEqual(V(a), V(b), False)
    End Operator
    Public Shared Operator >=(a As Object, b As Field) As Object
        Return Operators.CompareObjectGreaterEqual(V(a), V(b), False)
    End Operator
    Public Shared Operator >=(a As Field, b As Field) As Object
        Return Operators.CompareObjectGreaterEqual(V(a), V(b), False)
    End Operator
    Public Shared Operator -(a As Field) As Object
        Return Operators.NegateObject(a.Value)
    End Operator

    Public Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
        Return Convert.GetTypeCode(Value)
    End Function

    Public Function ToBoolean(provider As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
        Return Convert.ToBoolean(Value, provider)
    End Function

    Public Function ToChar(provider As IFormatProvider) As Char Implements IConvertible.ToChar
        Return Convert.ToChar(Value, provider)
    End Function

    Public Function ToSByte(provider As IFormatProvider) As SByte Implements IConvertible.ToSByte
        Return Convert.ToSByte(Value, provider)
    End Function

    Public Function ToByte(provider As IFormatProvider) As Byte Implements IConvertible.ToByte
        Return Convert.ToByte(Value, provider)
    End Function

    Public Function ToInt16(provider As IFormatProvider) As Short Implements IConvertible.ToInt16
        Return Convert.ToInt16(Value, provider)
    End Function

    Public Function ToUInt16(provider As IFormatProvider) As UShort Implements IConvertible.ToUInt16
        Return Convert.ToUInt16(Value, provider)
    End Function

    Public Function ToInt32(provider As IFormatProvider) As Integer Implements IConvertible.ToInt32
        Return Convert.ToInt32(Value, provider)
    End Function

    Public Function ToUInt32(provider As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
        Return Convert.ToUInt32(Value, provider)
    End Function

    Public Function ToInt64(provider As IFormatProvider) As Long Implements IConvertible.ToInt64
        Return Convert.ToInt64(Value, provider)
    End Function

    Public Function ToUInt64(provider As IFormatProvider) As ULong Implements IConvertible.ToUInt64
        Return Convert.ToUInt64(Value, provider)
    End Function

    Public Function ToSingle(provider As IFormatProvider) As Single Implements IConvertible.ToSingle
        Return Convert.ToSingle(Value, provider)
    End Function

    Public Function ToDouble(provider As IFormatProvider) As Double Implements IConvertible.ToDouble
        Return Convert.ToDouble(Value, provider)
    End Function

    Public Function ToDecimal(provider As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
        Return Convert.ToDecimal(Value, provider)
    End Function

    Public Function ToDateTime(provider As IFormatProvider) As Date Implements IConvertible.ToDateTime
        Return Convert.ToDateTime(Value, provider)
    End Function

    Public Overloads Function ToString(provider As IFormatProvider) As String Implements IConvertible.ToString
        Return Convert.ToString(Value, provider)
    End Function

    Public Function ToType(conversionType As Type, provider As IFormatProvider) As Object Implements IConvertible.ToType
        Return Convert.ChangeType(Value, conversionType, provider)
    End Function
End Class
