' Holds one pair of RIS codes, stored in trimmed upper case. Both sides of the pair offer the same
' choice list: the RISes held by the parent's ReferenceLookup.
Imports LSBase
Imports CyviLioHandler
Imports RalraLor.TeltaLia

Namespace RISPairs
    Public NotInheritable Class Obj
        Inherits TeltaLia.Obj

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub

#Region " Properties "
        ''' <summary>
        ''' " ab1 " is stored as "AB1"; assigning Nothing throws, because Trim is called on it. The
        ''' getter returns "" for Nothing or DBNull.
        ''' </summary>
        Public Property RIS1() As String
            Get
                Return Convert.ToString(GetValue("RIS1"))
            End Get
            Set(ByVal Value As String)
                SetValue("RIS1", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property RIS2() As String
            Get
                Return Convert.ToString(GetValue("RIS2"))
            End Get
            Set(ByVal Value As String)
                SetValue("RIS2", Value.Trim.ToUpper)
            End Set
        End Property
#End Region

#Region "Objects, Collections, and enumerators"
#Region "Collections"

#Region "Code Collections"

#End Region

#Region "Other Object Collections"

        ''' <summary>
        ''' RIS1List and RIS2List return the same source, so nothing here stops both sides of a pair
        ''' from naming the same RIS.
        ''' </summary>
        Public ReadOnly Property RIS1List() As RalraLor.RIS.Collection
            Get
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property

        Public ReadOnly Property RIS2List() As RalraLor.RIS.Collection
            Get
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property

#End Region

#Region "Other Objects"

#End Region

#End Region
#End Region

    End Class
End Namespace
