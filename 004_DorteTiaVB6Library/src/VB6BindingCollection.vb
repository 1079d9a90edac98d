Imports System.Collections
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Represents a binding between a data source and a collection of properties of a control
''' </summary>
''' <remarks></remarks>
<VB6Object("MSBind.BindingCollection", DefaultMember:="Item")> _
Public Class VB6BindingCollection
  Implements IEnumerable

  ''' <summary>
  ''' Bindings stay in insertion order. Item and Remove use 1-based positions, as VB6 collections
  ''' do.
  ''' </summary>
  Private bindings As New List(Of VB6Binding)
  Private m_DataMember As String = ""
  Private m_DataSource As Object = Nothing
  Private WithEvents m_RealDataSource As IVB6DataSource = Nothing
  Private WithEvents Recordset As ADODB.Recordset
  Private m_UpdateMode As MSBind.UpdateMode

  ''' <summary>
  ''' The new binding is filled from the current field straight away when a recordset is attached. A
  ''' failing read goes to the Error event.
  ''' </summary>
  Public Function Add(ByVal obj As Object, Optional ByVal propertyName As String = Nothing, Optional ByVal dataField As String = Nothing, Optional ByVal dataFormat As Object = Nothing, Optional ByVal Key As String = Nothing) As VB6Binding
    Dim bind As New VB6Binding()
    bind.BindingCollection = Me
    bind.Object = obj
    bind.PropertyName = propertyName
    bind.DataField = dataField
    bind.DataFormat = dataFormat
    bind.Key = Key
    Me.bindings.Add(bind)
    If Me.Recordset IsNot Nothing AndAlso Me.Recordset.State <> ADODB.ObjectStateEnum.adStateClosed AndAlso Not Me.Recordset.BOF AndAlso Not Me.Recordset.EOF Then
      Me.UpdateControl(bind)
    End If
    Return bind
  End Function

  Public Sub Clear()
    Me.bindings.Clear()
  End Sub

  Public Sub Remove(ByVal index As Integer)
    ' Positions are 1-based: Remove(1) removes the first binding.
    Me.bindings.RemoveAt(index - 1)
  End Sub

  Public Sub Remove(ByVal key As String)
    ' Keys are compared case-insensitively and the first match wins. A missing key calls
    ' VB6Errors.InvalidProcedureCall.
    Me.bindings.RemoveAt(Me.GetItemIndex(key, True))
  End Sub

  Public ReadOnly Property Count() As Integer
    Get
      Return bindings.Count
    End Get
  End Property

  Default Public ReadOnly Property Item(ByVal index As Integer) As VB6Binding
    Get
      Return Me.bindings(index - 1)
    End Get
  End Property

  Default Public ReadOnly Property Item(ByVal key As String) As VB6Binding
    Get
      Return Me.bindings(Me.GetItemIndex(key, True))
    End Get
  End Property


  Private Function GetItemIndex(ByVal key As String, ByVal throwIfNotFound As Boolean) As Integer
    For index As Integer = 0 To Me.bindings.Count - 1
      If String.Compare(Me.bindings(index).Key, key, True) = 0 Then Return index
    Next
    If throwIfNotFound Then
      VB6Errors.InvalidProcedureCall(Nothing)
    End If
    Return -1
  End Function


  Public Property DataMember() As String
    Get
      Return Me.m_DataMember
    End Get
    Set(ByVal value As String)
      ' Both setters recompute the real source from DataSource and DataMember, so they can be
      ' assigned in either order.
      Me.m_DataMember = VBMigrationPartner_Support.FixNullString0(value)
      Me.RealDataSource = VB6Utils.GetRealDataSource(DataSource, DataMember)
    End Set
  End Property

  Public Property DataSource() As Object
    Get
      Return Me.m_DataSource
    End Get
    Set(ByVal value As Object)
      Me.m_DataSource = value
      Me.RealDataSource = VB6Utils.GetRealDataSource(DataSource, DataMember)
    End Set
  End Property

  Private Property RealDataSource() As IVB6DataSource
    Get
      Return Me.m_RealDataSource
    End Get
    Set(ByVal value As IVB6DataSource)
      Me.m_RealDataSource = value
      ' In design mode Recordset keeps its previous value and no refresh runs. When the source is
      ' Nothing, Recordset is cleared and no refresh runs.
      If VB6Utils.IsDesignMode Then
      ElseIf value Is Nothing Then
        Me.Recordset = Nothing
      Else
        ' A source whose underlying recordset is not ADODB leaves Recordset Nothing, which turns
        ' every update into a no-op.
        Me.Recordset = TryCast(value.UnderlyingRecordset, ADODB.Recordset)
        Me.UpdateControls()
      End If
    End Set
  End Property

  Private Sub RealDataSource_DataSourceOpen(ByVal sender As Object, ByVal e As EventArgs) Handles m_RealDataSource.DataSourceOpen, m_RealDataSource.DataSourceClose
    ' Re-assigning the property reruns the setter, which picks up the recordset again after the
    ' source opens or closes.
    Me.RealDataSource = Me.RealDataSource
  End Sub

  Public Property UpdateMode() As MSBind.UpdateMode
    Get
      Return Me.m_UpdateMode
    End Get
    Set(ByVal value As MSBind.UpdateMode)
      Me.m_UpdateMode = value
    End Set
  End Property

  Public Sub UpdateControls()
    ' Nothing is read unless there is an open recordset positioned on a row.
    If Me.Recordset Is Nothing OrElse Me.Recordset.State = ADODB.ObjectStateEnum.adStateClosed OrElse Me.Recordset.BOF OrElse Me.Recordset.EOF Then
      Return
    End If
    For Each bind As VB6Binding In Me.bindings
      Me.UpdateControl(bind)
    Next
  End Sub

  Public Sub UpdateControl(ByVal bind As VB6Binding)

    If Me.Recordset Is Nothing Then
      Return
    ElseIf bind.Object Is Nothing Then
      Return
    ElseIf String.IsNullOrEmpty(bind.DataField) Then
      Return
    End If
    Try
      ' reading a value from the source is always safe
      Dim value As Object = Me.Recordset.Fields(bind.DataField).Value
      Dim dataFormat As VB6StdDataFormat = TryCast(bind.DataFormat, VB6StdDataFormat)
      If dataFormat IsNot Nothing Then value = dataFormat.FormatValue(bind.Object, value)
      Functions.SetProperty(bind.Object, bind.PropertyName, value)
      ' The control now matches the field, so it no longer counts as changed.
      bind.DataChanged = False
    Catch ex As Exception
      OnErrorEvent(Err.Number, Err.Description, bind)
    End Try
  End Sub

  Public Sub UpdateRecordset()
    If Me.Recordset Is Nothing OrElse Me.Recordset.State = ADODB.ObjectStateEnum.adStateClosed OrElse Me.Recordset.BOF OrElse Me.Recordset.EOF Then
      Return
    End If
    For Each bind As VB6Binding In Me.bindings
      UpdateRecordsetField(bind)
    Next
  End Sub

  Public Sub UpdateRecordsetField(ByVal bind As VB6Binding)
    If bind.Object Is Nothing Then Return
    If String.IsNullOrEmpty(bind.DataField) Then Return
    ' Simple bound classes are written only when flagged as changed. Other objects are always
    ' compared and may be written.
    If TypeOf bind.Object Is IVB6SimpleBoundClass AndAlso Not bind.DataChanged Then Return

    Try
      Dim value As Object = Functions.GetProperty(bind.Object, bind.PropertyName, Nothing)

      ' An empty or null property over a field that is already empty or null is skipped, so the
      ' record is not marked as modified.
      If Not bind.DataChanged Then
        ' If the property value is null (i.e. empty string which VB6 sees as vbNullString), and the recordset field associated is already null, skip the write 
        ' operation to ensure that IsDataChanged property does not raise a false positive.
        If VB6VariantMethods.IsNull6(value) OrElse value.Equals("") Then
          Dim dbValue As Object = Me.Recordset.Fields(bind.DataField).Value
          If VB6VariantMethods.IsNull6(dbValue) OrElse Object.Equals(dbValue, "") Then
            Return
          End If
        End If
      End If

      bind.DataChanged = True
      Dim dataFormat As VB6StdDataFormat = TryCast(bind.DataFormat, VB6StdDataFormat)
      If dataFormat IsNot Nothing Then value = dataFormat.UnformatValue(bind.Object, value)
      value = VB6StdDataFormat.ConvertToFieldType(value, Me.Recordset.Fields(bind.DataField))
      Me.Recordset.Fields(bind.DataField).Value = value

    Catch ex As Exception
      ' "Control value is not valid for the current data field."
      OnErrorEvent(Err.Number, Err.Description, bind)
    Finally
      ' DataChanged is reset whether the write succeeded or failed.
      bind.DataChanged = False
    End Try
  End Sub

  ' Error event
  Public Event [Error] As Events.VB6BindingCollectionErrorEventHandler

  Protected Sub OnErrorEvent(ByVal errNumber As Integer, ByVal description As String, ByVal bind As VB6Binding)
    Dim fDisplayError As Boolean = False
    ' A handler sets the flag to True to suppress the message box. Otherwise the current
    ' Err.Description is shown.
    RaiseEvent [Error](errNumber, description, bind, fDisplayError)
    If Not fDisplayError Then
      VB6Methods.MsgBox6(Err.Description, MsgBoxStyle.Critical, "Binding Error")
    End If
  End Sub

  ''' <summary>
  ''' After every move the controls are reloaded from the new current row.
  ''' </summary>
  Private Sub Recordset_MoveComplete(ByVal adReason As ADODB.EventReasonEnum, ByVal pError As ADODB.Error, ByRef adStatus As ADODB.EventStatusEnum, ByVal pRecordset As ADODB.Recordset) Handles Recordset.MoveComplete
    Me.UpdateControls()
  End Sub

  ''' <summary>
  ''' Before the recordset leaves a row, control values are written back to its fields.
  ''' </summary>
  Private Sub Recordset_WillMove(ByVal adReason As ADODB.EventReasonEnum, ByRef adStatus As ADODB.EventStatusEnum, ByVal pRecordset As ADODB.Recordset) Handles Recordset.WillMove
    Me.UpdateRecordset()
  End Sub

  Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
    Return Me.bindings.GetEnumerator
  End Function

  Public Overloads Shared Widening Operator CType(ByVal var As VB6Variant) As VB6BindingCollection
    Return VB6Variant.ConvertToType(Of VB6BindingCollection)(var)
  End Operator

  Public Overloads Shared Widening Operator CType(ByVal obj As VB6BindingCollection) As VB6Variant
    Return VB6Variant.ConvertFromType(Of VB6BindingCollection)(obj)
  End Operator
End Class
