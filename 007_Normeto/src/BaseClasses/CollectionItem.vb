' Defines the abstract base for objects that stand for one database row: a numeric ID with a
' matching string form, a position index, locked and deleted flags, creation and modification
' times, and a dirty flag. Every setter marks the object dirty, even when the value is unchanged.
' Subclasses supply Load from a DataRow and Save, and only subclass code can clear the dirty flag.
Namespace BaseClasses

#Region "Item Classes"

    Public MustInherit Class CollectionItem

        ''' <summary>
        ''' piID and psID are kept in step; psID is the string form, read through sID.
        ''' </summary>
        Protected piID As Integer = 0
        Protected psID As String = "0"
        Protected piIndex As Integer = -1
        Protected pbDirty As Boolean = False
        Protected pbLocked As Boolean = False
        Protected pbDeleted As Boolean = False
        Protected pdtCreated As DateTime = DateTime.MinValue
        Protected pdtModified As DateTime = DateTime.MinValue


        Public Property ID() As Integer
            <DebuggerStepThrough>
            Get
                Return Me.piID
            End Get

            <DebuggerStepThrough>
            Set(ByVal Value As Integer)
                ' The ID can be set while it is 0, or replaced by another value of 0 or less while
                ' it is already 0 or less. Example: -2 may become -5, but neither -2 nor 12 may
                ' become 7 through this setter; such writes are silently ignored and leave the
                ' dirty flag alone.
                If piID = 0 OrElse (Value < 1 AndAlso piID < 1) Then
                    piID = Value
                    psID = Value.ToString
                    pbDirty = True
                End If
            End Set
        End Property


        Public ReadOnly Property sID() As String
            Get
                Return Me.psID
            End Get
        End Property


        Public Property Index() As Integer
            <DebuggerStepThrough>
            Get
                Return Me.piIndex
            End Get

            <DebuggerStepThrough>
            Set(ByVal Value As Integer)
                piIndex = Value
                pbDirty = True
            End Set
        End Property


        Public Property Locked() As Boolean
            <DebuggerStepThrough>
            Get
                Return Me.pbLocked
            End Get

            <DebuggerStepThrough>
            Set(ByVal Value As Boolean)
                pbLocked = Value
                pbDirty = True
            End Set
        End Property

        Public Property Deleted() As Boolean
            <DebuggerStepThrough>
            Get
                Return Me.pbDeleted
            End Get

            <DebuggerStepThrough>
            Set(ByVal Value As Boolean)
                pbDeleted = Value
                pbDirty = True
            End Set
        End Property

        Public Property Created() As DateTime
            <DebuggerStepThrough>
            Get
                Return Me.pdtCreated
            End Get

            <DebuggerStepThrough>
            Set(ByVal Value As DateTime)
                pdtCreated = Value
                pbDirty = True
            End Set
        End Property
        Public Property Modified() As DateTime
            <DebuggerStepThrough>
            Get
                Return Me.pdtModified
            End Get

            <DebuggerStepThrough>
            Set(ByVal Value As DateTime)
                pdtModified = Value
                pbDirty = True
            End Set
        End Property

        Public ReadOnly Property Dirty() As Boolean
            <DebuggerStepThrough>
            Get
                Return Me.pbDirty
            End Get
        End Property

        ''' <summary>
        ''' Subclasses fill their fields from the row and report success; the collection's Save
        ''' counts on Save returning False on failure.
        ''' </summary>
        Public MustOverride Function Load(ByVal drRow As DataRow) As Boolean
        Public MustOverride Function Save() As Boolean

    End Class

#End Region

End Namespace
