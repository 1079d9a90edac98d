#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

Namespace ProviderInfo
    ''' <summary>
    ''' Stores the descriptive details contained by the TIERS table to
    ''' describe a schema
    ''' </summary>
    Public Class clsVersionInfo
        Implements Types.IversionInfo


#Region " Member properties and associated declarations "

        Dim mstrParentVersion As String = String.Empty
        ''' <summary>
        ''' Holds a numeric string, because clsTierRepository parses it with Convert.ToInt32 to
        ''' order and filter versions.
        ''' </summary>
        Dim mstrVersion As String = String.Empty
        Private mobjProvider As Types.Iprovider
        ''' <summary>
        ''' Set by callers and not tied to whether Provider is assigned. Dispose does not clear it.
        ''' </summary>
        Private mblnProviderLoaded As Boolean = False
        Private mstrSchemaFile As String = String.Empty

#End Region

#Region " Properties of the Types.IversionInfo interface"

        Private ReadOnly Property IversionInfo_ParentVersion As String Implements Types.IversionInfo.ParentVersion
            Get
                Return mstrParentVersion
            End Get
        End Property

        Private Property IversionInfo_ProviderLoaded As Boolean _
      Implements Types.IversionInfo.ProviderLoaded
            Get
                Return mblnProviderLoaded
            End Get
            Set(value As Boolean)
                mblnProviderLoaded = value
            End Set
        End Property

        Private ReadOnly Property IversionInfo_SchemaFile As String Implements Types.IversionInfo.SchemaFile
            Get
                Return mstrSchemaFile
            End Get
        End Property

        Private ReadOnly Property IversionInfo_Version As String Implements Types.IversionInfo.Version
            Get
                Return mstrVersion
            End Get
        End Property

        ''' <summary>
        ''' These Friend setters let the loader fill values that the interface exposes read-only.
        ''' </summary>
        Friend Property ParentVersion As String
            Get
                Return mstrParentVersion
            End Get
            Set(value As String)
                mstrParentVersion = value
            End Set
        End Property

        Friend Property Version As String
            Get
                Return mstrVersion
            End Get
            Set(value As String)
                mstrVersion = value
            End Set
        End Property

        Private Property IversionInfo_Provider As Types.Iprovider Implements Types.IversionInfo.Provider
            Get
                Return mobjProvider
            End Get
            Set(value As Types.Iprovider)
                mobjProvider = value
            End Set
        End Property

        Friend Property SchemaFile As String
            Get
                Return mstrSchemaFile
            End Get
            Set(value As String)
                mstrSchemaFile = value
            End Set
        End Property

#End Region 'Properties of the Types.IversionInfo interface

#Region " Methods of the Types.IversionInfo interface"

        ''' <summary>
        ''' clone this object
        ''' </summary>
        ''' <returns>A clone of the caller</returns>
        ''' <remarks></remarks>
        Public Function Clone() As Types.IversionInfo Implements Types.IversionInfo.Clone

            ' MemberwiseClone is shallow, so the clone shares the same provider object and copies
            ' disposedValue. Disposing either copy disposes the provider the other still holds,
            ' and cloning a disposed object yields one whose Dispose does nothing.
            Return DirectCast(Me.MemberwiseClone(), Types.IversionInfo)
        End Function 'Clone

#End Region 'Methods of the Types.IversionInfo interface

#Region " IDisposable Support "

        ''' <summary>
        ''' Implementation of the IDisposable.Dispose method (using the Dispose 
        ''' pattern).
        ''' </summary>
        ''' <remarks>
        ''' Release all managed and unmanaged resources.
        ''' </remarks>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)

            ' Within this class only Dispose() calls this, always passing True, since the class
            ' declares no finalizer.
            If Not Me.disposedValue Then
                If disposing Then

                    ' Usually you dispose managed objects before you dispose unmanaged 
                    ' objects.
                    If mobjProvider IsNot Nothing Then
                        ' After disposal the field is cleared, so Provider returns Nothing from
                        ' then on.
                        mobjProvider.Dispose()
                        mobjProvider = Nothing
                    End If

                End If ' disposing

            End If ' not disposed already.
            ' Set this flag so that redundant calls to dispose are ignored.
            Me.disposedValue = True
        End Sub

        ''' <summary>
        ''' Implementation of the IDisposable.Dispose method (using the Dispose 
        ''' pattern).
        ''' </summary>
        ''' <remarks>
        ''' This method calls the method that contains the code to release all
        ''' managed and unmanaged resources.
        ''' </remarks>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' This code added by Visual Basic to correctly implement the dispose method.

            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean)
            ' above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Private disposedValue As Boolean ' To detect redundant calls

#End Region


    End Class 'clsVersionInfo
End Namespace
