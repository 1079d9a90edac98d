Imports System.Runtime.InteropServices
Imports DorteTia.VB6Library.VB6DataFormatConstants
#Region "VB6DataBindings"
<VB6Object("VBRUN.DataBindings", DefaultMember:="Item")>
Public Class VB6DataBindings
    Implements IEnumerable

    Private dataBindings As List(Of VB6DataBinding) = New List(Of VB6DataBinding)

    'VB6 compatibility

    Public ReadOnly Property Count() As Integer
        Get
            Return dataBindings.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(index As Integer) As VB6DataBinding
        Get
            ' 1-based. Item(1) is the first binding, and Item(0) throws.
            Return dataBindings.Item(index - 1)
        End Get
    End Property

    Default Public ReadOnly Property Item(key As String) As VB6DataBinding
        Get
            For Each db As VB6DataBinding In dataBindings
                ' Case-insensitive comparison, and the first matching binding wins.
                If db.PropertyName.ToLower = key.ToLower Then Return db
            Next
            ' Reached only when no binding matches. Nothing is returned only if this call returns
            ' instead of raising.
            VB6Errors.InvalidProcedureCall(Nothing)
            Return Nothing
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return dataBindings.GetEnumerator
    End Function

    Public Shared Widening Operator CType(var As VB6Variant) As VB6DataBindings
        Return VB6Variant.ConvertToType(Of VB6DataBindings)(var)
    End Operator

    Public Shared Widening Operator CType(obj As VB6DataBindings) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6DataBindings)(obj)
    End Operator
End Class

<VB6Object("VBRUN.DataBinding", DefaultMember:="DataField")>
Public Class VB6DataBinding

    Private m_DataChanged As Boolean
    Private m_DataField As String
    Private m_DataFormat As VB6StdDataFormat
    Private m_DataMember As String
    Private m_DataSource As Object
    ''' <summary>
    ''' ReadOnly fields can only be assigned in a constructor, and none is declared here, so
    ''' IsBindable and IsDataSource read False.
    ''' </summary>
    Private ReadOnly m_IsBindable As Boolean
    Private ReadOnly m_IsDataSource As Boolean
    Private m_PropertyName As String

    Public Property DataChanged() As Boolean
        Get
            Return m_DataChanged
        End Get
        Set(value As Boolean)
            m_DataChanged = value
        End Set
    End Property

    Public Property DataField() As String
        Get
            Return m_DataField
        End Get
        Set(value As String)
            m_DataField = value
        End Set
    End Property

    Public Property DataFormat() As VB6StdDataFormat
        Get
            Return m_DataFormat
        End Get
        Set(value As VB6StdDataFormat)
            m_DataFormat = value
        End Set
    End Property

    Public Property DataMember() As String
        Get
            Return m_DataMember
        End Get
        Set(value As String)
            m_DataMember = value
        End Set
    End Property

    Public Property DataSource() As Object
        Get
            Return m_DataSource
        End Get
        Set(value As Object)
            m_DataSource = value
        End Set
    End Property

    Public ReadOnly Property IsBindable() As Boolean
        Get
            Return m_IsBindable
        End Get
    End Property

    Public ReadOnly Property IsDataSource() As Boolean
        Get
            Return m_IsDataSource
        End Get
    End Property

    Public Property PropertyName() As String
        Get
            Return m_PropertyName
        End Get
        Set(value As String)
            m_PropertyName = value
        End Set
    End Property

    Public Shared Widening Operator CType(var As VB6Variant) As VB6DataBinding
        Return VB6Variant.ConvertToType(Of VB6DataBinding)(var)
    End Operator

    Public Shared Widening Operator CType(obj As VB6DataBinding) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6DataBinding)(obj)
    End Operator

End Class

<VB6Object("VBRUN.DataMembers")>
Public Class VB6DataMembers
    Inherits List(Of VB6DataMember)

    ''' <summary>
    ''' Wraps the string in a new VB6DataMember. Duplicate names are not rejected.
    ''' </summary>
    Public Overloads Sub Add(dataMember As String)
        Dim dm As VB6DataMember = New VB6DataMember()
        dm.Name = dataMember
        Add(dm)
    End Sub

    Public Overloads Sub Add(dataMember As VB6DataMember)
        MyBase.Add(dataMember)
    End Sub

    Public Shared Widening Operator CType(var As VB6Variant) As VB6DataMembers
        Return VB6Variant.ConvertToType(Of VB6DataMembers)(var)
    End Operator

    Public Shared Widening Operator CType(obj As VB6DataMembers) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6DataMembers)(obj)
    End Operator
End Class

Public Class VB6DataMember
    Private m_Name As String

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(value As String)
            m_Name = value
        End Set
    End Property

    Public Shared Widening Operator CType(var As VB6Variant) As VB6DataMember
        Return VB6Variant.ConvertToType(Of VB6DataMember)(var)
    End Operator

    Public Shared Widening Operator CType(obj As VB6DataMember) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6DataMember)(obj)
    End Operator
End Class
#End Region

#Region "VB6DataObject"
''' <summary>
''' Implements the VB6 DataObject control
''' </summary>
<VB6Object("VBRUN.DataObject")>
Public Class VB6DataObject

    ' hold the exact values passed to SetData for a given format
    Private valueDict As New Dictionary(Of Short, Object)

    ''' <summary>
    ''' Created lazily by the Files property. Its creation also registers the vbCFFiles format.
    ''' </summary>
    Private m_Files As VB6DataObjectFiles

    Private Const ShellIDListArrayFormat As String = "Shell IDList Array"

    ''' <summary>
    ''' Clears the data contained in the data object
    ''' </summary>
    Public Sub Clear()
        ' Keeps the m_Files instance but drops its vbCFFiles entry. Because Files will not
        ' re-register the format, GetFormat(vbCFFiles) stays False until SetData adds files again.
        valueDict.Clear()
        If m_Files IsNot Nothing Then m_Files.Clear()
    End Sub

    ''' <summary>
    ''' Returns the collection of managed files in the data source
    ''' </summary>
    Public ReadOnly Property Files() As VB6DataObjectFiles
        Get
            ' First access has a side effect: vbCFFiles is registered even while the list is
            ' empty, so GetFormat(vbCFFiles) then returns True.
            If m_Files Is Nothing Then
                m_Files = New VB6DataObjectFiles()
                ' ensure the drop format is available
                EnsureDropFileFormat()
            End If
            Return m_Files
        End Get
    End Property

    ''' <summary>
    ''' Returns the data contained inside the VB6 data object
    ''' </summary>
    ''' <param name="format">Specifies the format of the captured data</param>
    Public Function GetData(ByRef format As Short) As Object
        Dim value As Object = Nothing
        ' Returns Nothing both for unknown formats and for formats registered with no value yet.
        valueDict.TryGetValue(format, value)
        Return value
    End Function

    ''' <summary>
    ''' Determines whether the contained data can be captured in the specified format
    ''' </summary>
    ''' <param name="format">Specifies the requested format</param>
    Public Function GetFormat(ByRef format As Short) As Boolean
        Return valueDict.ContainsKey(format)
    End Function

    ''' <summary>
    ''' Adds data contained inside the VB6 data object
    ''' </summary>
    ''' <param name="value">Specifies the source data</param>
    ''' <param name="format">Specifies the format of the captured data</param>
    Public Sub SetData(Optional value As Object = Nothing, Optional format As Short = -32768)
        ' -32768 (Short.MinValue) marks an omitted format. Images map to bitmap, and anything
        ' else, Nothing included, maps to text.
        If format = -32768 Then
            ' determine format from object type
            If TypeOf value Is Image Then
                format = VB6DataFormatConstants.vbCFBitmap
            Else
                format = VB6DataFormatConstants.vbCFText
            End If
        End If
        ' if this is a vbCFFiles format, then iterate over the collection items
        If format = VB6DataFormatConstants.vbCFFiles Then
            ' File paths are appended to Files, never replacing it. A value that is not an
            ' enumerable of strings is silently ignored, and paths added before the failure stay.
            Try
                If value IsNot Nothing Then
                    For Each path As String In DirectCast(value, IEnumerable)
                        Files.Add(path)
                    Next
                End If
                EnsureDropFileFormat()
            Catch ex As Exception

            End Try
        Else
            ' Throws ArgumentException for an unsupported format before valueDict is touched, so
            ' bad formats are never stored.
            Dim netformat As String = GetNetDataFormat(format)
            ' The latest SetData for a format replaces the earlier value.
            If valueDict.ContainsKey(format) Then valueDict.Remove(format)
            valueDict.Add(format, value)
        End If
    End Sub

    ' ensure that the vbCFFiles format is treated
    Private Sub EnsureDropFileFormat()
        Dim format As Short = vbCFFiles
        If Not valueDict.ContainsKey(format) Then
            ' Stores the live Files collection, so files added later are visible through
            ' GetData(vbCFFiles).
            valueDict.Add(format, Files)
        End If
    End Sub

    Friend Sub RequestData(sourceControl As Object)

        Dim formats As New List(Of Short)
        ' must iterate over the dictionary (key/value pair) because the dictionary could be modified in the event
        For Each kv As KeyValuePair(Of Short, Object) In valueDict
            ' if the value is Nothing, then ask the control for the real value
            If kv.Value Is Nothing Then formats.Add(kv.Key)
        Next

        ' A control takes precedence over a form. If sourceControl is neither, no OLESetData event
        ' is raised.
        Dim sourceCtl As IVB6Control = TryCast(sourceControl, IVB6Control)
        Dim sourceFrm As VB6Form = TryCast(sourceControl, VB6Form)

        For Each format As Short In formats
            If sourceCtl IsNot Nothing Then
                VB6Utils.DispatchEvent(sourceCtl, "OLESetData", Me, format)
            ElseIf sourceFrm IsNot Nothing Then
                VB6Utils.DispatchEvent(sourceFrm, "OLESetData", Me, format)
            End If
        Next

    End Sub

    ' create a simple .NET data object to pass to the DoDragDrop method
    Friend Function GetNetDataObject() As DataObject
        Dim result = New DataObject()

        ' Entries whose value is still Nothing are passed on as well.
        For Each kv As KeyValuePair(Of Short, Object) In valueDict
            Dim netformat = VB6DataObject.GetNetDataFormat(kv.Key)
            result.SetData(netformat, kv.Value)
        Next

        ' Must stay after the loop. The Files getter can add an entry to valueDict, which would
        ' break the enumeration above.
        If Files.Count > 0 Then
            result.SetFileDropList(Files)
        End If


        Return result
    End Function

    ' retrieve .NET data, RTF and pass to a VB6DataObject in a single format
    Friend Shared Function CreateFromNetDataObject(data As IDataObject) As VB6DataObject
        ' netData is Nothing for other IDataObject implementations. File lists are then dropped,
        ' since FileDrop has no mapping in GetVB6DataFormat.
        Dim netData As DataObject = TryCast(data, DataObject)

        Dim result As New VB6DataObject()

        For Each format As String In data.GetFormats(False)
            ' Unmapped formats yield 0, which equals Nothing for Short, and are skipped.
            Dim vb6Format = GetVB6DataFormat(format)
            If netData IsNot Nothing AndAlso format = DataFormats.FileDrop Then
                ' iterate over the file drop list, if any
                Dim list As Specialized.StringCollection = netData.GetFileDropList
                If list IsNot Nothing Then
                    For Each path As String In list
                        result.Files.Add(path)
                    Next
                End If
            ElseIf vb6Format <> Nothing Then
                ' A format whose data cannot be read is left out instead of failing the whole
                ' conversion.
                Try
                    Dim value As Object = data.GetData(format, False)
                    result.SetData(value, vb6Format)
                Catch ex As Exception

                End Try
            End If
        Next
        Return result
    End Function

    ' convert from vb6 format to .NET format
    Private Shared Function GetNetDataFormat(format As Short) As String
        Select Case format
            Case VB6DataFormatConstants.vbCFText
                Return DataFormats.Text
            Case VB6DataFormatConstants.vbCFBitmap
                Return DataFormats.Bitmap
            Case VB6DataFormatConstants.vbCFMetafile
                Return DataFormats.MetafilePict
            Case VB6DataFormatConstants.vbCFDIB
                Return DataFormats.Dib
            Case VB6DataFormatConstants.vbCFPalette
                Return DataFormats.Palette
            Case 14
                Return DataFormats.EnhancedMetafile
            Case VB6DataFormatConstants.vbCFFiles
                Return DataFormats.FileDrop
            Case vbCFRTF
                Return DataFormats.Rtf
            Case vbCFLink
                Return DataFormats.SymbolicLink
            Case Else
                Throw New ArgumentException("Unsupported data format")
        End Select
    End Function

    ' convert from .NET format to vb6 format
    Private Shared Function GetVB6DataFormat(format As String) As Short
        ' No reverse entries exist for EnhancedMetafile or FileDrop, so those two formats do not
        ' round-trip through this function.
        Select Case format
            Case DataFormats.Text
                Return VB6DataFormatConstants.vbCFText
            Case DataFormats.Bitmap
                Return VB6DataFormatConstants.vbCFBitmap
            Case DataFormats.MetafilePict
                Return VB6DataFormatConstants.vbCFMetafile
            Case DataFormats.Dib
                Return VB6DataFormatConstants.vbCFDIB
            Case DataFormats.Palette
                Return VB6DataFormatConstants.vbCFPalette
            Case DataFormats.Rtf
                Return vbCFRTF
            Case DataFormats.SymbolicLink
                Return vbCFLink
            Case Else
                ' Nothing converts to 0 for Short. Callers treat 0 as "no VB6 equivalent".
                Return Nothing
        End Select
    End Function

    Public Shared Widening Operator CType(var As VB6Variant) As VB6DataObject
        Return VB6Variant.ConvertToType(Of VB6DataObject)(var)
    End Operator

    Public Shared Widening Operator CType(obj As VB6DataObject) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6DataObject)(obj)
    End Operator
End Class

''' <summary>
''' Implements the VB6 DataObject.Files control
''' </summary>
<VB6Object("VBRUN.DataObjectFiles", DefaultMember:="Item")>
Public Class VB6DataObjectFiles
    Inherits Specialized.StringCollection

    Default Public Overloads ReadOnly Property Item(index As Integer) As String
        Get
            ' 1-based. Item(1) returns the first path.
            Return MyBase.Item(index - 1)
        End Get
    End Property

    Public Shared Widening Operator CType(var As VB6Variant) As VB6DataObjectFiles
        Return VB6Variant.ConvertToType(Of VB6DataObjectFiles)(var)
    End Operator

    Public Shared Widening Operator CType(obj As VB6DataObjectFiles) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6DataObjectFiles)(obj)
    End Operator
End Class


#Region "Derived types"

''' <summary>
''' Each derived class has identical behaviour and differs only in the ProgID it is registered
''' under.
''' </summary>
<VB6Translate("VB6DataObject", VB6WarningID.None)>
<VB6Object("MSComctlLib.DataObject")>
Public Class VB6DataObject2
    Inherits VB6DataObject
End Class

<VB6Translate("VB6DataObject", VB6WarningID.None)>
<VB6Object("MSComCtl2.DataObject")>
Public Class VB6DataObject3
    Inherits VB6DataObject
End Class

<VB6Translate("VB6DataObject", VB6WarningID.None)>
<VB6Object("ComCtl3.DataObject")>
Public Class VB6DataObject4
    Inherits VB6DataObject
End Class

<VB6Translate("VB6DataObject", VB6WarningID.None)>
<VB6Object("RichTextLib.DataObject")>
Public Class VB6DataObject5
    Inherits VB6DataObject
End Class

<VB6Translate("VB6DataObject", VB6WarningID.None)>
<VB6Object("MSWLess.DataObject")>
Public Class VB6DataObject6
    Inherits VB6DataObject
End Class

<VB6Translate("VB6DataObject", VB6WarningID.None)>
<VB6Object("MSMask.DataObject")>
Public Class VB6DataObject7
    Inherits VB6DataObject
End Class

<VB6Translate("VB6DataObject", VB6WarningID.None)>
<VB6Object("MSDataListLib.DataObject")>
Public Class VB6DataObject8
    Inherits VB6DataObject
End Class

<VB6Translate("VB6DataObject", VB6WarningID.None)>
<VB6Object("TabDlg.DataObject")>
Public Class VB6DataObject9
    Inherits VB6DataObject
End Class

<VB6Translate("VB6DataObject", VB6WarningID.None)>
<VB6Object("Threed.SSDataObject")>
Public Class VB6DataObject10
    Inherits VB6DataObject
End Class

<VB6Translate("VB6DataObject", VB6WarningID.None)>
<VB6Object("ActiveScroll.SSDataObject")>
Public Class VB6DataObject11
    Inherits VB6DataObject
End Class

<VB6Translate("VB6DataObjectFiles", VB6WarningID.None)>
<VB6Object("MSComctlLib.DataObjectFiles")>
Public Class VB6DataObjectFiles2
    Inherits VB6DataObjectFiles
End Class

<VB6Translate("VB6DataObjectFiles", VB6WarningID.None)>
<VB6Object("MSComCtl2.DataObjectFiles")>
Public Class VB6DataObjectFiles3
    Inherits VB6DataObjectFiles
End Class

<VB6Translate("VB6DataObjectFiles", VB6WarningID.None)>
<VB6Object("ComCtl3.DataObjectFiles")>
Public Class VB6DataObjectFiles4
    Inherits VB6DataObjectFiles
End Class

<VB6Translate("VB6DataObjectFiles", VB6WarningID.None)>
<VB6Object("RichTextLib.DataObjectFiles")>
Public Class VB6DataObjectFiles5
    Inherits VB6DataObjectFiles
End Class

<VB6Translate("VB6DataObjectFiles", VB6WarningID.None)>
<VB6Object("MSWLess.DataObjectFiles")>
Public Class VB6DataObjectFiles6
    Inherits VB6DataObjectFiles
End Class

<VB6Translate("VB6DataObjectFiles", VB6WarningID.None)>
<VB6Object("MSMask.DataObjectFiles")>
Public Class VB6DataObjectFiles7
    Inherits VB6DataObjectFiles
End Class

<VB6Translate("VB6DataObjectFiles", VB6WarningID.None)>
<VB6Object("MSDataListLib.DataObjectFiles")>
Public Class VB6DataObjectFiles8
    Inherits VB6DataObjectFiles
End Class

<VB6Translate("VB6DataObjectFiles", VB6WarningID.None)>
<VB6Object("TabDlg.DataObjectFiles")>
Public Class VB6DataObjectFiles9
    Inherits VB6DataObjectFiles
End Class

<VB6Translate("VB6DataObjectFiles", VB6WarningID.None)>
<VB6Object("Threed.SSDataObjectFiles")>
Public Class VB6DataObjectFiles10
    Inherits VB6DataObjectFiles
End Class

<VB6Translate("VB6DataObjectFiles", VB6WarningID.None)>
<VB6Object("ActiveScroll.SSDataObjectFiles")>
Public Class VB6DataObjectFiles11
    Inherits VB6DataObjectFiles
End Class

#End Region
#End Region
