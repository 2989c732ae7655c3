' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' DirectoryContext only records what it was given: the program constructs one and never uses it.

Namespace System.DirectoryServices.ActiveDirectory

    Public Class DirectoryContext
        Private ReadOnly _contextType As DirectoryContextType
        Private ReadOnly _name As String
        Private ReadOnly _userName As String
        Private ReadOnly _password As String

        ''' <summary>
        ''' Accepts any valid context type, unlike .NET, which throws ArgumentException here and in
        ''' the username/password overload unless the type is Domain or Forest.
        ''' </summary>
        Public Sub New(ByVal contextType As DirectoryContextType)
            Me.New(contextType, Nothing, Nothing, Nothing)
        End Sub

        Public Sub New(ByVal contextType As DirectoryContextType, ByVal name As String)
            Me.New(contextType, name, Nothing, Nothing)
        End Sub

        Public Sub New(ByVal contextType As DirectoryContextType, ByVal username As String, ByVal password As String)
            Me.New(contextType, Nothing, username, password)
        End Sub

        Public Sub New(ByVal contextType As DirectoryContextType, ByVal name As String, ByVal username As String, ByVal password As String)
            If contextType < DirectoryContextType.Domain OrElse contextType > DirectoryContextType.ApplicationPartition Then
                Throw New ComponentModel.InvalidEnumArgumentException("contextType", CInt(contextType), GetType(DirectoryContextType))
            End If
            _contextType = contextType
            _name = name
            _userName = username
            _password = password
        End Sub

        Public ReadOnly Property ContextType() As DirectoryContextType
            Get
                Return _contextType
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property UserName() As String
            Get
                Return _userName
            End Get
        End Property
    End Class

End Namespace
